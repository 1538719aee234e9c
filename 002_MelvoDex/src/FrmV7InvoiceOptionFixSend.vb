' Lists invoice option records, marks the ones already sent, and sends one record's data as a
' comma-separated file that is then recorded in the database. On load, the screen controller reads
' the screen XML and the full list goes into dsInvoiceOption. Rows found in the already-sent list
' are flagged, and a filtered, sorted subset is shown, with its rows kept in tmpListDataDataRowAry
' in grid order. Clicking a row's button asks for confirmation; SendProc then queries the send
' data, writes INVO_TRANS.dat under the work directory, transmits it, and inserts or replaces
' INVOICE_OPTION rows in one transaction. The strSendDate field is set once per send and stamps
' the file and every inserted row, while the account number in txtInput1 is loaded from and saved
' to a per-user settings XML.
Imports System.IO

Public Class FrmV7InvoiceOptionFixSend

    ''' <summary>
    ''' Logger created in the constructor under the base class name; here it writes only the
    ''' end-of-send debug line.
    ''' </summary>
    Private log As IT2logger.clsLogger
    ''' <summary>
    ''' Shared session data from the caller: directories, chain and user codes, sender and receiver
    ''' identifiers, the test flag, history objects and the database controller.
    ''' </summary>
    Private info As IT2ShareInfo.clsShareInfo
    ''' <summary>
    ''' Screen controller created in MakeInitDisplay; every query, column name and extra value this
    ''' form reads comes through it, so nothing that uses it may run before it exists.
    ''' </summary>
    Private scr As IT2ScreenCtl.clsScreenCtl
    ''' <summary>
    ''' Settings file that remembers the payer account number per user; loaded in MakeInitDisplay
    ''' and written back when the form closes.
    ''' </summary>
    Private GnXml As IT2CommonLib.clsGeneralXml

    Private Const c_DISPLAY_NAME As String = "InvoiceOptionFixSend" '画面名
    Private Const c_DISPLAY_ID As String = "DISP_FrmV7InvoiceOptionFixSend"
    Private Const c_CLASS_ID As String = "MelvoDex" '基底クラス名
    ''' <summary>
    ''' Field separator used for every column written to the send file.
    ''' </summary>
    Private Const c_C As String = ","
    Private Const c_GN_ID As String = "GN_InvoiceOptionFixSend"
    ''' <summary>
    ''' Grid template captured once at startup and reapplied by setMultiRow when the list is
    ''' rebound.
    ''' </summary>
    Private MyInvoiceOptionListTemplate As GrapeCity.Win.MultiRow.Template
    Private Const c_GRID_NAME As String = "mrTmpl_InvoiceOptionList"
    ''' <summary>
    ''' Full list, loaded once by getData; its rows are updated in place after a send, and
    ''' checkAllSend inspects them.
    ''' </summary>
    Dim dsInvoiceOption As New DataSet
    ''' <summary>
    ''' Already-sent list, used only to mark the matching rows in dsInvoiceOption as sent.
    ''' </summary>
    Dim dsOptionList As New DataSet

    ''' <summary>
    ''' Rows currently shown, in grid order. The click handler indexes this array by grid row
    ''' number, so it must always be the array last passed to dataShow.
    ''' </summary>
    Private tmpListDataDataRowAry() As System.Data.DataRow
    ''' <summary>
    ''' Search conditions. getData's single startup query uses the field's freshly created table;
    ''' ListSearch later replaces it with the conditions built from the combo boxes.
    ''' </summary>
    Dim AddWHash As New IT2CommonLib.IT2EXHashTable
    ''' <summary>
    ''' Never filled here, so the already-sent query runs with no added conditions.
    ''' </summary>
    Dim AddWHash2 As New IT2CommonLib.IT2EXHashTable

    ''' <summary>
    ''' Time of the send in progress, set at the start of SendProc. It is reused for the file
    ''' header, the IO_INDEX prefix, every inserted row and the grid's send date column.
    ''' </summary>
    Dim strSendDate As Date
    ''' <summary>
    ''' Send file name, written under the work directory and passed to both history and the
    ''' communication layer.
    ''' </summary>
    Const c_OutFileName As String = "INVO_TRANS.dat"
    ''' <summary>
    ''' Number of data rows in the last file written; passed to the send history.
    ''' </summary>
    Dim SendRecordCount As Long = 0
    ''' <summary>
    ''' Rows returned by the GetSendData query for the record being sent; both the file writer and
    ''' the insert read them.
    ''' </summary>
    Dim dsInvoiceOptionSendData As New DataSet
    ''' <summary>
    ''' Database engine fetched in SendProc and shared with the insert and update methods, which
    ''' must only run after its transaction has started.
    ''' </summary>
    Dim engine As IT2DBEngine.clsBaseEngine

    ''' <summary>
    ''' Send time cut to whole seconds; written to the trans, update and add date columns.
    ''' </summary>
    Dim updateDate As Date
    ''' <summary>
    ''' Name under which SendProc asks the database controller for the engine.
    ''' </summary>
    Private Const c_ENGINE_NAME As String = "INVOICEOPTION"
    Private Const c_TABLE_NAME As String = "INVOICE_OPTION"

    ''' <summary>
    ''' Settings file name, combined with the chain XML directory in MakeInitDisplay.
    ''' </summary>
    Private GnSetFile As String = "GN_INVOICE_OPTION_SEND.xml"
    Private Const c_ACCOUNT_NO As String = "ACCOUNT_NO"


    ''' <summary>
    ''' Keeps the shared info object and creates the logger; the screen controller and the data are
    ''' not built until OnLoad.
    ''' </summary>
    Public Sub New(ByRef paraInfo As IT2ShareInfo.clsShareInfo)

        ' この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()

        ' InitializeComponent() 呼び出しの後で初期化を追加します。
        info = paraInfo
        log = New IT2logger.clsLogger(c_CLASS_ID)
    End Sub

    ''' <summary>
    ''' Builds the whole screen. Any failure is shown with its stack trace, logged to process
    ''' history at level 9, and the form is disposed instead of being shown half built.
    ''' </summary>
    Protected Overrides Sub OnLoad(ByVal e As System.EventArgs)
        Try
            MakeInitDisplay()
        Catch oExcept As Exception
            MsgBox("画面の作成に失敗しました" & vbCrLf & oExcept.Message & vbCrLf & oExcept.StackTrace, MsgBoxStyle.Critical, Me.Text)
            info.setProcHistory(Me.Text, "画面開始に失敗：" & oExcept.Message, 9)
            Me.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' 画面の初期表示処理
    ''' </summary>
    ''' <remarks>sub</remarks>
    Private Sub MakeInitDisplay()
        Dim strGN_Account_no As String

        ' Order matters here. getData must fill the list and tmpListDataDataRowAry before dataShow
        ' and makeWhereAddCombo use them, and the combo boxes must be filled before ListSearch
        ' reads their conditions.
        Try
            ' The controller gets the database control, chain code and user code. initScreen then
            ' reads the screen definition XML from the chain directory, which supplies the title,
            ' the queries and the extra values looked up throughout this form.
            scr = New IT2ScreenCtl.clsScreenCtl(info.DBECTL, info.CHAIN_CODE, info.USER_CODE)
            scr.initScreen(IO.Path.Combine(info.DIR_CHAIN_XML, c_DISPLAY_ID & ".xml"))
            Me.Text = scr.getMyTitle()

            ' The test label is shown only when the claim test flag is exactly "1".
            If info.TEST_FLG_CLAIM.Equals("1") Then
                lblTest.Visible = True
            Else
                lblTest.Visible = False
            End If
            '画面デザイン関連
            scr.setSimpleObjectProperty(grpWhere)
            scr.setSimpleObjectProperty(lblWhere1)
            scr.setSimpleObjectProperty(lblWhere2)
            scr.setSimpleObjectProperty(lblWhere3)
            scr.setSimpleObjectProperty(cboWhere1)
            scr.setSimpleObjectProperty(cboWhere2)
            scr.setSimpleObjectProperty(cboWhere3)
            scr.setSimpleObjectProperty(btnWhere)
            scr.setSimpleObjectProperty(grpList)
            scr.setSimpleObjectProperty(grpInput)
            scr.setSimpleObjectProperty(lblInput1)
            scr.setSimpleObjectProperty(txtInput1)

            '見出し設定
            MyInvoiceOptionListTemplate = GcMRInvoiceList.Template

            '検索条件設定
            setComboWhereGroup()

            'データ一覧取得
            getData()

            '一覧表示
            dataShow()

            '検索条件
            scr.setComboBoxItem(cboWhere1, Nothing)

            ' Adds the codes present in the loaded rows to the search combo boxes. This relies on
            ' getData having set tmpListDataDataRowAry to every row.
            makeWhereAddCombo()

            '検索する
            cboWhere1.SelectedIndex = 1
            ' Selects the second status item, so the first list shown is already filtered by that
            ' status when ListSearch reads cboWhere1.Text.
            ListSearch()

            '各初期値設定
            GnXml = New IT2CommonLib.clsGeneralXml(IO.Path.Combine(info.DIR_CHAIN_XML, GnSetFile))
            GnXml.initWriteXml()

            ' Reads the number saved for this user, keyed by the text box name and ACCOUNT_NO; an
            ' empty result leaves the box empty.
            strGN_Account_no = GnXml.getValue(Me.txtInput1.Name, c_ACCOUNT_NO, info.USER_CODE)
            If strGN_Account_no.Equals(String.Empty) Then
                txtInput1.Text = String.Empty
            Else
                txtInput1.Text = strGN_Account_no
            End If
        Catch oExcept As Exception
            Throw oExcept
        End Try
    End Sub

    ''' <summary>
    ''' Loads the full list and the already-sent list, then copies each sent record's status and
    ''' send date onto its matching list row. The match uses the MATCHING_KEY rows from the screen
    ''' definition: each names a list column and the sent-list column that holds its value.
    ''' </summary>
    Private Sub getData()
        Dim TableRowAry() As System.Data.DataRow = Nothing
        Dim tmpTableRowAry() As System.Data.DataRow = Nothing

        Dim strSQL As String = String.Empty

        Dim strStatus As String = String.Empty
        ' Local string that shadows the strSendDate field; here it holds a column name, not a
        ' time.
        Dim strSendDate As String = String.Empty
        Dim strSendOptionDate As String = String.Empty

        Try
            '一覧データ
            scr.setGridDBData(c_GRID_NAME, AddWHash) 'クエリをセット
            scr.getGridDBDataSet(dsInvoiceOption, c_GRID_NAME, True) 'データセットにデータをセット
            '一覧No選定済データデータ
            scr.setSingleDBData("OptionListData", AddWHash2)
            scr.getSingleDBDataSet(dsOptionList, "OptionListData")

            'キー取得
            scr.getObjectPropertyAry(tmpTableRowAry, "MATCHING_KEY", "")

            'キー選定
            strStatus = scr.getExtraValueNonErr("STATUS_COL_NAME")
            ' Names of the list's status and send-date columns and of the sent list's send-date
            ' column, all taken from the screen definition.
            strSendDate = scr.getExtraValueNonErr("SEND_DATE_COL_NAME")
            strSendOptionDate = scr.getExtraValueNonErr("OPTION_SEND_DATE_COL_NAME")

            'OptionListからキーを取得してTableRowAryから該当の行を探し、送信済みとしてマークする
            For Each liRow As DataRow In dsOptionList.Tables(0).Rows
                ' The filter is rebuilt for each sent record. For example, two key rows naming
                ' list columns K1 and K2 give "K1 = 'v1'  AND K2 = 'v2' ", where v1 and v2 are
                ' read from this record's columns named by each key row's value.
                strSQL = String.Empty
                For Each item As DataRow In tmpTableRowAry
                    If strSQL.Equals(String.Empty) = False Then
                        strSQL = strSQL & " AND "
                    End If
                    strSQL = strSQL & scr.getObjectPropertyName(item) & " = '" & liRow.Item(scr.getObjectPropertyValue(item)) & "' "
                Next
                TableRowAry = dsInvoiceOption.Tables(0).Select(strSQL)

                ' Only the first matching row is marked; a sent record with no match is ignored.
                If TableRowAry.Length > 0 Then
                    TableRowAry(0).Item(strStatus) = "1"
                    TableRowAry(0).Item(strSendDate) = liRow.Item(strSendOptionDate)
                End If

                dsOptionList.AcceptChanges()
            Next

            tmpListDataDataRowAry = Nothing
            GcMRInvoiceList.DataSource = Nothing
            ' The grid is detached and then bound to the display table DataSet1.Tables(0), which
            ' dataShow later fills from the chosen rows.
            GcMRInvoiceList.DataSource = DataSet1.Tables(0)

            GcMRInvoiceList.ValidateErrorCells.Clear()

            scr.setMultiRow(GcMRInvoiceList, MyInvoiceOptionListTemplate, DataSet1.Tables(0), c_GRID_NAME, "")

            ' An empty filter selects every row, so until the first search the shown set is the
            ' whole list.
            tmpListDataDataRowAry = dsInvoiceOption.Tables(0).Select(String.Empty)

        Catch oExcept As Exception
            Throw oExcept
        End Try
    End Sub

    ''' <summary>
    ''' Copies the rows in tmpListDataDataRowAry into the grid's display table through the screen
    ''' controller, then restyles them. It is called after every change to the shown set, so the
    ''' colours follow the data.
    ''' </summary>
    Private Sub dataShow()
        Try
            scr.setGirdDataBind(c_GRID_NAME, DataSet1.Tables(0), tmpListDataDataRowAry, "")

            Call setMRDataGridStyle()
        Catch oExcept As Exception
            Throw oExcept
        End Try
    End Sub

    ''' <summary>
    ''' Gives each shown grid row a blue dot-dash top and bottom border, and paints it sky blue when
    ''' its status is sent. Table1 rows and grid rows are walked by the same index, so the two must
    ''' hold the same rows in the same order.
    ''' </summary>
    Private Sub setMRDataGridStyle()
        Dim NoCount As Integer = 0
        Dim strSendFlag As String = String.Empty
        Dim Border As GrapeCity.Win.MultiRow.Border

        Try

            NoCount = 0
            strSendFlag = String.Empty

            'MultiRowエフェクト付与用Border情報生成
            Border = New GrapeCity.Win.MultiRow.Border
            Border.Top = New GrapeCity.Win.MultiRow.Line(GrapeCity.Win.MultiRow.LineStyle.DotDash, Color.Blue)
            Border.Bottom = New GrapeCity.Win.MultiRow.Line(GrapeCity.Win.MultiRow.LineStyle.DotDash, Color.Blue)

            '連番付与＆ステータスにより色分け
            NoCount = 0
            For Each mrRec As DataRow In DataSet1.Tables("Table1").Rows  '「DataSet1.Tables(0).Rows」ではフォーカスを当てた時にエフェクトが表示されてしまう
                Me.GcMRInvoiceList.Rows(NoCount).Border = Border

                ' Column 1 of the display row is read as the status with any text from the colon
                ' on dropped, so both "1" and "1:label" count as sent.
                CodeListValue(mrRec.Item(1).ToString, strSendFlag)

                If strSendFlag = "1" Then
                    Me.GcMRInvoiceList.Rows(NoCount).BackColor = Color.SkyBlue '送信済の色
                End If

                NoCount = NoCount + 1
            Next
        Catch oExcept As Exception
            Throw oExcept
        End Try
    End Sub

    ''' <summary>
    ''' Fills the two condition combo boxes from the where-group definition for grpWhere in the
    ''' screen XML.
    ''' </summary>
    Private Sub setComboWhereGroup()
        Try
            '検索条件グループのコンボボックスに中身をセット
            scr.setComboSQLWhereGroup(grpWhere.Name, cboWhere2)
            scr.setComboSQLWhereGroup(grpWhere.Name, cboWhere3)
        Catch oExcept As Exception
            Throw oExcept
        End Try
    End Sub

    Private Sub makeWhereAddCombo()
        Try
            ' Errors are shown but not rethrown, so a failure here leaves the combo boxes
            ' incomplete but lets loading continue.
            scr.setComboBoxItemFromDataRowGroup(grpWhere.Name, tmpListDataDataRowAry) '顧客コード等のコンボボックスに対象者を追加
        Catch oExcept As Exception
            MsgBox("画面の作成に失敗しました" & vbCrLf & oExcept.Message & vbCrLf & oExcept.StackTrace, MsgBoxStyle.Critical, Me.Text)
        End Try
    End Sub

    Private Sub btnWhere_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnWhere.Click
        Try
            ListSearch()
        Catch oExcept As Exception
            MsgBox("検索ボタン処理にて例外エラー発生" & vbCrLf & oExcept.Message & vbCrLf & oExcept.StackTrace, MsgBoxStyle.Critical, Me.Text)
            Exit Sub
        End Try
    End Sub

    ''' <summary>
    ''' Rebuilds the shown set from the full list. The grpWhere combo conditions plus the chosen
    ''' send status become a DataTable filter; the result is sorted by LIST_SORT, stored in
    ''' tmpListDataDataRowAry, and redrawn.
    ''' </summary>
    Private Sub ListSearch()
        Try
            Dim strStatus As String = String.Empty
            Dim TableRowAry() As System.Data.DataRow = Nothing

            Dim StrSelectWhere As String = String.Empty
            'SQLクラス生成
            Dim SQL As IT2DBEngine.clsSQLEdit = New IT2DBEngine.clsSQLEdit

            grpWhere.Focus()
            '検索条件を取得
            AddWHash = scr.getComboSQLWhere(grpWhere.Name)
            '送信状態を取得
            If Not cboWhere1.Text.Equals(String.Empty) Then
                ' The status text is cut at its colon, so an item such as "0:label" filters the
                ' status column on "0". An empty combo adds no status condition.
                CodeListValue(cboWhere1.Text.ToString, strStatus)
                AddWHash.Add(scr.getExtraValue("STATUS_COL_NAME"), strStatus)
            End If

            'sql文生成
            StrSelectWhere = SQL.makeSQLWhere(AddWHash, "")
            ' makeSQLWhere produces SQL text, but DataTable.Select takes a bare filter, so the
            ' keyword is removed. With no conditions the filter is empty and every row is
            ' returned.
            If StrSelectWhere.IndexOf("WHERE") >= 0 Then
                StrSelectWhere = StrSelectWhere.Replace("WHERE", "")
            End If
            ' Selects from dsInvoiceOption rather than the display table, so rows marked sent
            ' after a send are found with their new status.
            TableRowAry = dsInvoiceOption.Tables(0).Select(StrSelectWhere, scr.getExtraValue("LIST_SORT"))

            tmpListDataDataRowAry = Nothing
            tmpListDataDataRowAry = TableRowAry

            dataShow()

        Catch oExcept As Exception
            Throw oExcept
        End Try
    End Sub

    ''' <summary>
    ''' Runs a send for one row when an enabled button cell in a data row is clicked; clicks
    ''' anywhere else are ignored.
    ''' </summary>
    Private Sub GcMultiRow1_CellContentClick(ByVal sender As Object, ByVal e As GrapeCity.Win.MultiRow.CellEventArgs) Handles GcMRInvoiceList.CellContentClick
        Try
            Dim dgv As GrapeCity.Win.MultiRow.GcMultiRow = CType(sender, GrapeCity.Win.MultiRow.GcMultiRow)

            Dim strMessage As String = String.Empty

            If e.Scope = GrapeCity.Win.MultiRow.CellScope.Row Then
                'ボタンセルのクリック
                If TypeOf dgv(e.RowIndex, e.CellIndex) Is GrapeCity.Win.MultiRow.ButtonCell Then
                    If dgv(e.RowIndex, e.CellIndex).Enabled Then
                        'クリックされた行のデータを取得する
                        Dim DataRow As System.Data.DataRow = CType(Me.tmpListDataDataRowAry(e.RowIndex), System.Data.DataRow)

                        Dim strSendStatus As String = CType(DataRow(scr.getExtraValue("STATUS_COL_NAME")), String)
                        Dim strPayer As String = CType(DataRow(scr.getExtraValue("PAYER_COL_NAME")), String)
                        Dim strBuyer As String = CType(DataRow(scr.getExtraValue("BUYER_COL_NAME")), String)
                        Dim strEndDate As String = CType(DataRow(scr.getExtraValue("END_DATE_COL_NAME")), String)
                        Dim strLastSendDate As String = CType(DataRow(scr.getExtraValue("SEND_DATE_COL_NAME")), String)
                        ' A null claim price becomes 0 through GetDecimalItem.
                        Dim decTotalClaimPrice As Decimal = GetDecimalItem(DataRow(scr.getExtraValue("CLAIM_PRICE_COL_NAME")))

                        '送信前確認メッセージ
                        If strSendStatus = "1" Then
                            If info.TEST_FLG_CLAIM = 1 Then
                                strMessage = "選択された情報は既に請求鑑データ送信済のデータです。" & vbCrLf & _
                                             "【テストデータ】として再度請求鑑データの送信を行いますか？" & vbCrLf & vbCrLf
                            Else
                                strMessage = "選択された情報は既に請求鑑データ送信済のデータです。" & vbCrLf & _
                                             "再度請求鑑データの送信を行いますか？" & vbCrLf & vbCrLf
                            End If
                            strMessage = strMessage & _
                                         "【送信対象】" & vbCrLf & _
                                         scr.getExtraValue("PAYER_TITLE_NAME") & "：" & strPayer & vbCrLf & _
                                         scr.getExtraValue("BUYER_TITLE_NAME") & "：" & strBuyer & vbCrLf & _
                                         scr.getExtraValue("END_DATE_TITLE_NAME") & "：" & Mid(strEndDate, 1, 4) & "/" & Mid(strEndDate, 5, 2) & "/" & Mid(strEndDate, 7, 2) & vbCrLf & _
                                         "前回送信日時：" & strLastSendDate & vbCrLf
                            If MsgBox(strMessage, MsgBoxStyle.YesNo + MsgBoxStyle.Critical + MsgBoxStyle.Question, "送信確認") = MsgBoxResult.No Then
                                Exit Sub
                            End If
                        Else
                            If info.TEST_FLG_CLAIM = 1 Then
                                strMessage = "選択された情報の請求鑑データを【テストデータ】として送信します。" & vbCrLf & _
                                             "よろしいですか？" & vbCrLf & vbCrLf
                            Else
                                strMessage = "選択された情報の請求鑑データを送信します。" & vbCrLf & _
                                             "よろしいですか？" & vbCrLf & vbCrLf
                            End If
                            strMessage = strMessage & _
                                         "【送信対象】" & vbCrLf & _
                                         scr.getExtraValue("PAYER_TITLE_NAME") & "：" & strPayer & vbCrLf & _
                                         scr.getExtraValue("BUYER_TITLE_NAME") & "：" & strBuyer & vbCrLf & _
                                         scr.getExtraValue("END_DATE_TITLE_NAME") & "：" & Mid(strEndDate, 1, 4) & "/" & Mid(strEndDate, 5, 2) & "/" & Mid(strEndDate, 7, 2) & vbCrLf
                            If MsgBox(strMessage, MsgBoxStyle.YesNo + MsgBoxStyle.Information, "送信確認") = MsgBoxResult.No Then
                                Exit Sub
                            End If
                        End If

                        ' The form stays disabled with a wait cursor until SendProc's Finally
                        ' restores it, including when SendProc fails or throws.
                        Me.Enabled = False
                        Me.Cursor = Cursors.WaitCursor

                        '送信処理
                        If SendProc(strSendStatus, strPayer, strBuyer, strEndDate, decTotalClaimPrice, strLastSendDate) = False Then
                            Exit Sub
                        Else
                            ' The row belongs to dsInvoiceOption, so marking it here is what lets
                            ' checkAllSend and the next ListSearch see it as sent. The send date
                            ' is the field that SendProc set.
                            DataRow(scr.getExtraValue("STATUS_COL_NAME")) = "1"
                            DataRow(scr.getExtraValue("SEND_DATE_COL_NAME")) = strSendDate
                            dsOptionList.AcceptChanges()

                            '再検索
                            Call ListSearch()
                        End If
                    End If
                End If
            End If
        Catch oExcept As Exception
            MsgBox("画面処理に失敗しました" & vbCrLf & oExcept.Message & vbCrLf & oExcept.StackTrace, MsgBoxStyle.Critical, Me.Text)
            Exit Sub
        End Try
    End Sub

    ''' <summary>
    ''' Runs one send in a fixed order: fetch the data, write the file, log history, transmit, then
    ''' write the database in one transaction. For a handled failure it shows a message and returns
    ''' False; an exception rolls back any open transaction and is rethrown to the click handler.
    ''' </summary>
    Private Function SendProc(ByVal sendStatus As String, ByVal strPayer As String, ByVal strBuyer As String, ByVal strEndDate As String, ByVal totalClaimPrice As Decimal, ByVal strLastSendDate As String) As Boolean
        Dim blnInTrans As Boolean = False
        Try
            Dim HISTORY_PG_ID As String = "INVO"
            Dim HISTORY_REGIST As IT2History.clsRegistHistory

            '初期処理
            HISTORY_REGIST = info.HISTORY_OBJECT
            ' Taken once here; the file writer and the insert read the field instead of calling
            ' Now again, so all of them carry the same instant.
            strSendDate = Now()

            '送信データ取得
            If getSencData(strPayer, strBuyer, strEndDate) = False Then
                MsgBox("送信ファイル作成処理にてエラーが発生しました", MsgBoxStyle.Exclamation, Me.Text)
                Return False
            End If

            '外部ファイル作成
            If getOutData_InvoiceOption_Base(dsInvoiceOptionSendData, info.DIR_WK & c_OutFileName, totalClaimPrice) = False Then
                MsgBox("送信ファイル出力処理にてエラーが発生しました", MsgBoxStyle.Exclamation, Me.Text)
                Return False
            End If
            'Client送信ヒストリ登録
            HISTORY_REGIST.registInOutHistoryNotDBE(0, 1, HISTORY_PG_ID, SendRecordCount, info.DIR_WK & c_OutFileName, "正常：送信ファイル出力", 0)

            '送信処理
            If SendCommunication(HISTORY_PG_ID, info.DIR_WK & c_OutFileName) = False Then
                Return False
            End If

            ' The engine is started only when its status shows it is not running.
            engine = info.DBECTL.getEngine(c_ENGINE_NAME)

            If engine IsNot Nothing Then
                If engine.engineStatus = False Then
                    engine.engineStart(True)
                End If
            End If

            engine.engineTransStart()
            blnInTrans = True

            '更新処理
            If sendStatus = "0" Then
                '挿入
                If InsertInvoiceOption_Base(totalClaimPrice, "") = False Then
                    ' Handled failures roll back here and return; only exceptions reach the
                    ' rollback in Catch.
                    engine.engineTransRollBack()
                    Return False
                End If
            ElseIf sendStatus = "1" Then
                '更新
                If UpdateInvoiceOption_Base(strPayer, strBuyer, strEndDate, totalClaimPrice, strLastSendDate) = False Then
                    engine.engineTransRollBack()
                    Return False
                End If
            End If

            engine.engineTransCommit()
            blnInTrans = False

            Me.Activate()
            System.Windows.Forms.Application.DoEvents()

            '正常終了メッセージ
            MsgBox("請求鑑データ送信が完了しました", MsgBoxStyle.Information, Me.Text)

            Return True

        Catch oExcept As Exception
            ' blnInTrans tells the Catch whether a transaction is open, so an exception before
            ' engineTransStart or after the commit triggers no rollback.
            If blnInTrans Then
                blnInTrans = False
                engine.engineTransRollBack()
            End If
            Throw oExcept
        Finally
            ' Runs on every exit path (success, handled failure or exception), so the form is
            ' always re-enabled and the cursor reset.
            log.DEBUG("***** 送信処理(送信処理)を終了します *******")
            info.setProcHistory(Me.Text, "送信処理終了", 0)
            Me.Cursor = Cursors.Default
            Me.Enabled = True
        End Try
    End Function

    ''' <summary>
    ''' Transmits the file through the communication library. initComm prepares a send ("SND") for
    ''' the given data ID, then SendCommunication sends the file. In each step a False
    ''' R_PROC_ERR_FLG counts as failure: its message is shown and False is returned.
    ''' </summary>
    Private Function SendCommunication(ByVal strDataID As String, ByVal strDataFile As String) As Boolean
        Try
            Dim resInfo As IT2Communication.clsCommunicationInfo = New IT2Communication.clsCommunicationInfo
            Dim oComm As IT2Communication.clsCommunicationProcMain

            '通信用オブジェクト生成
            oComm = New IT2Communication.clsCommunicationProcMain(info.DIR_CHAIN_XML, info.CHAIN_CODE, info.CHAIN_NAME, info.USER_CODE, info.USER_NAME, info.HISTORY_DBCTL_OBJECT)

            '通信初期処理
            resInfo = oComm.initComm("SND", strDataID)
            If resInfo.R_PROC_ERR_FLG = False Then
                'エラーの場合
                MsgBox(resInfo.R_PROC_ERR_MSG, MsgBoxStyle.Exclamation, Me.Text)
                Return False
            End If

            '通信処理実行
            '第２引き数はヒストリー登録フラグTrue：する False：しない
            resInfo = oComm.SendCommunication(strDataFile, False)
            If resInfo.R_PROC_ERR_FLG = False Then
                'エラーの場合
                MsgBox(resInfo.R_PROC_ERR_MSG, MsgBoxStyle.Exclamation, Me.Text)
                Return False
            End If

            Return True
        Catch oExcept As Exception
            Throw oExcept
        End Try
    End Function

    ''' <summary>
    ''' Queries the rows to send for one payer, buyer and end date into dsInvoiceOptionSendData. It
    ''' returns True unless the query throws, in which case the exception propagates instead of
    ''' producing False.
    ''' </summary>
    Private Function getSencData(ByVal strPayer As String, ByVal strBuyer As String, ByVal strEndDate As String) As Boolean
        Try
            Dim objHash As IT2CommonLib.IT2EXHashTable = New IT2CommonLib.IT2EXHashTable

            objHash.Add("IL_PAYER_CD", strPayer)
            objHash.Add("IL_BUYER_CD", strBuyer)
            objHash.Add("IL_END_DATE", strEndDate)

            scr.setSingleDBData("GetSendData", objHash) 'クエリをセット

            scr.getSingleDBDataSet(dsInvoiceOptionSendData, "GetSendData") 'データセットにデータをセット

            Return True
        Catch oExcept As Exception
            Throw oExcept
        End Try
    End Function

    ''' <summary>
    ''' Writes the send file as Shift_JIS text, replacing any existing file. The file holds one H
    ''' header line, then one A payer/buyer line and one B option header line built from the first
    ''' data row, then one C line per data row. Finally closes the writer whether or not writing
    ''' succeeded.
    ''' </summary>
    Private Function getOutData_InvoiceOption_Base(ByRef outDs As DataSet, ByVal strCSVFilePath As String, ByVal totalClaimPrice As Decimal) As Boolean
        Dim sw As StreamWriter = Nothing

        Try
            ' Checks the field while the rest of the method reads outDs; SendProc passes the same
            ' data set for both.
            If Me.dsInvoiceOptionSendData Is Nothing Then
                Return False
            End If

            Dim tmpDR() As DataRow
            Dim oFunc As IT2CommonLib.ClsFuncDataSet = New IT2CommonLib.ClsFuncDataSet
            sw = New StreamWriter(strCSVFilePath, False, System.Text.Encoding.GetEncoding("Shift_JIS"))
            tmpDR = outDs.Tables(0).Select

            '送信レコード数の取得
            SendRecordCount = tmpDR.Length

            Dim sb As System.Text.StringBuilder = New System.Text.StringBuilder

            'ヘッダー情報
            sb.Append(makeCSVColumn("H", 0))                              'レコード識別
            sb.Append(makeCSVColumn(info.USER_SBDH_ID, 0))                'Sender Identifier
            sb.Append(makeCSVColumn(info.USER_SBDH_ID_PUBLISHER, 0))      'Sender Identifier Publisher
            sb.Append(makeCSVColumn(info.CHAIN_SBDH_ID, 0))               'Receiver Identifier
            sb.Append(makeCSVColumn(info.CHAIN_SBDH_ID_PUBLISHER, 0))     'Receiver Identifier Publisher
            sb.Append(makeCSVColumn(info.CHAIN_SBDH_TYPE_VERSION, 0))     'Type Version
            ' The instance and unique identifiers both use the send time to the millisecond,
            ' matching IO_INSTANCE_ID and IO_UNIQUE_ID written by the insert.
            sb.Append(Format(strSendDate, "yyyyMMddHHmmssfff") & c_C)     'Instance Identifier
            sb.Append("Invoice Option" & c_C)                             'Doc Type
            sb.Append(Format(strSendDate, "yyyy-MM-ddTHH:mm:ss") & c_C)   'Instance creation datetime
            ' The test flag column holds "1" in test mode and is empty otherwise.
            If info.TEST_FLG_CLAIM = 1 Then                               'Testflg
                sb.Append("1" & c_C)
            Else
                sb.Append(c_C)
            End If
            sb.Append(c_C)                                                'Final recipient
            sb.Append("MSG-" & Format(strSendDate, "yyyyMMddHHmmssfff") & c_C)    'Unique creation identification
            sb.Append(c_C)                                                'sender station address
            sb.Append(c_C)                                                'final receiver station address
            sb.Append(c_C)                                                'direct receiver station address
            sb.Append(SendRecordCount & c_C)                              'number of records in the message
            '↑配送ﾚｺｰﾄﾞ(1件)とﾌｯﾀｰｲﾒｰｼﾞ(1件)が追加されるので+2(1件のレコード数は2)だが
            '　システムバリデーションチェックによりエラーになるので一時的に対応
            sw.WriteLine(sb.ToString)
            ' The header line was written with its trailing comma, because unlike the A, B and C
            ' lines it does not pass through removeC. Clearing the length reuses the builder for
            ' the next line.
            sb.Length = 0

            'ヘッダー請求金額情報
            'レコード識別
            sb.Append(makeCSVColumn("A", 0))
            'payer
            sb.Append(makeCSVColumn(oFunc.DB2String(tmpDR(0).Item("IL_PAYER_CD")), 0))
            sb.Append(makeCSVColumn(oFunc.DB2String(tmpDR(0).Item("IL_PAYER_GLN")), 0))
            'END BUYER/CUSTOMER
            sb.Append(makeCSVColumn(oFunc.DB2String(tmpDR(0).Item("IL_BUYER_CD")), 0))
            sb.Append(makeCSVColumn(oFunc.DB2String(tmpDR(0).Item("IL_BUYER_GLN")), 0))
            sb.Append(makeCSVColumn(oFunc.DB2String(tmpDR(0).Item("IL_BUYER_NAME")), 0))
            sb.Append(makeCSVColumn(oFunc.DB2String(tmpDR(0).Item("IL_BUYER_KANA")), 0))
            sw.WriteLine(removeC(sb.ToString))
            sb.Length = 0

            'ヘッダー情報(オプション)
            'レコード識別
            sb.Append(makeCSVColumn("B", 0))
            sb.Append(makeCSVColumn(oFunc.DB2String(tmpDR(0).Item("IL_CLAIM_NO")), 0))
            ' The account number comes straight from the text box at send time, not from the saved
            ' settings.
            sb.Append(makeCSVColumn(oFunc.DB2String(txtInput1.Text.ToString), 0))
            sb.Append(makeCSVColumn(oFunc.DB2String(info.USER_CLAIM_CD), 0))
            sb.Append(makeCSVColumn(oFunc.DB2String(info.USER_CLAIM_GLN), 0))
            sb.Append(makeCSVColumn(oFunc.DB2String(info.USER_NAME), 0))
            sb.Append(makeCSVColumn(oFunc.DB2String(info.USER_NAME_KANA), 0))
            sb.Append(makeCSVColumn(oFunc.DB2String(tmpDR(0).Item("IL_START_DATE")), 0))
            sb.Append(makeCSVColumn(oFunc.DB2String(tmpDR(0).Item("IL_END_DATE")), 0))
            ' The amount is written unquoted. The sign column after it is "+" when the amount is
            ' greater than -1, so 0 and -0.5 both give "+" while -1 gives "-".
            sb.Append(makeCSVColumn(totalClaimPrice, 1))
            If totalClaimPrice > -1 Then
                sb.Append(makeCSVColumn("+", 0))
            Else
                sb.Append(makeCSVColumn("-", 0))
            End If
            sw.WriteLine(removeC(sb.ToString))
            sb.Length = 0

            For intCount As Integer = 0 To tmpDR.Length - 1
                'データ情報
                'レコード識別
                sb.Append(makeCSVColumn("C", 0))
                sb.Append(makeCSVColumn(oFunc.DB2String(tmpDR(intCount).Item("IL_TAXTYPE_CD")), 0))
                sb.Append(makeCSVColumn(oFunc.DB2String(tmpDR(intCount).Item("IL_TAX_RATE")), 1))
                ' Tax rate class: a rate equal to 8 gives "02"; any other rate, including 10, or a
                ' null that GetDecimalItem turns into 0, gives "01".
                If GetDecimalItem(tmpDR(intCount).Item("IL_TAX_RATE")) = 8 Then
                    sb.Append(makeCSVColumn("02", 0))
                Else
                    sb.Append(makeCSVColumn("01", 0))
                End If
                'total price
                sb.Append(makeCSVColumn(oFunc.DB2String(tmpDR(intCount).Item("CLAIM_PRICE_TOTAL")), 1))
                'total price
                If GetDecimalItem(tmpDR(intCount).Item("CLAIM_PRICE_TOTAL")) > -1 Then
                    sb.Append(makeCSVColumn("+", 0))
                Else
                    sb.Append(makeCSVColumn("-", 0))
                End If
                'pricetax
                sb.Append(makeCSVColumn(oFunc.DB2String(tmpDR(intCount).Item("CLAIM_PRICE_TAX_TOTAL")), 1))
                'pricetax
                If GetDecimalItem(tmpDR(intCount).Item("CLAIM_PRICE_TAX_TOTAL")) > -1 Then
                    sb.Append(makeCSVColumn("+", 0))
                Else
                    sb.Append(makeCSVColumn("-", 0))
                End If
                sw.WriteLine(removeC(sb.ToString))
                sb.Length = 0
            Next intCount

            Return True
        Catch oExcept As Exception
            Throw oExcept
        Finally
            If sw IsNot Nothing Then
                sw.Close()
            End If
        End Try
    End Function

    ''' <summary>
    ''' Inserts one INVOICE_OPTION row per send-data row through the engine, each stamped with the
    ''' send time and the shared header values. If an insert fails, it shows the engine message and
    ''' returns False, leaving rows already inserted to the caller's rollback. strLastSendDate is
    ''' given only on a resend and fills EXTRA_DATE1 and ADD_DATE.
    ''' </summary>
    Private Function InsertInvoiceOption_Base(ByVal totalClaimPrice As Decimal _
                                              , Optional ByVal strLastSendDate As String = "") As Boolean

        Dim insertDR As System.Data.DataRow = Nothing

        Try
            Dim objSql As IT2DBEngine.clsSQLEdit = New IT2DBEngine.clsSQLEdit
            Dim objHash As IT2CommonLib.IT2EXHashTable = New IT2CommonLib.IT2EXHashTable
            Dim strSql As String = String.Empty
            Dim strIO_INDEX As String = String.Empty
            ' Fifteen-digit IO_INDEX prefix running from the two-digit year down to milliseconds.
            Dim strDate As String = Format(strSendDate, "yyMMddHHmmssfff")

            ' Formatting and parsing back drops the milliseconds, so a send at 12:34:56.789 is
            ' stored as 12:34:56.
            updateDate = CDate(Format(strSendDate, "yyyy/MM/dd HH:mm:ss"))

            For index As Integer = 0 To Me.dsInvoiceOptionSendData.Tables(0).Rows.Count - 1
                Const num As String = "0000"
                Dim tempDR As DataRow = dsInvoiceOptionSendData.Tables(0).Rows(index)

                ' The row number is padded to five digits (index 3 gives "00003", index 12 gives
                ' "00012"), and appending it to the prefix makes a twenty-character IO_INDEX. Only
                ' the last five digits are kept, so index 100000 would repeat index 0's suffix.
                strIO_INDEX = num & index
                strIO_INDEX = strIO_INDEX.Substring(strIO_INDEX.Length - 5)
                strIO_INDEX = strDate & strIO_INDEX
                'IO_INDEX
                objHash.Add("IO_INDEX", strIO_INDEX)

                'IO_CHAIN_CD,
                objHash.Add("IO_CHAIN_CD", info.CHAIN_CODE)
                'IO_USER_CD,
                objHash.Add("IO_USER_CD", info.USER_CODE)
                'IO_TRANS_ID,
                objHash.Add("IO_TRANS_ID", info.USER_SBDH_ID)
                'IO_TRANS_PUBLISHER,
                objHash.Add("IO_TRANS_PUBLISHER", info.USER_SBDH_ID_PUBLISHER)
                'IO_RECEIVE_ID,
                objHash.Add("IO_RECEIVE_ID", info.CHAIN_SBDH_ID)
                'IO_RECEIVE_PUBLISHER,
                objHash.Add("IO_RECEIVE_PUBLISHER", info.CHAIN_SBDH_ID_PUBLISHER)
                'IO_VERSION,
                objHash.Add("IO_VERSION", info.CHAIN_SBDH_TYPE_VERSION)
                'IO_INSTANCE_ID,
                objHash.Add("IO_INSTANCE_ID", Format(strSendDate, "yyyyMMddHHmmssfff"))
                'IO_DOC_TYPE,
                objHash.Add("IO_DOC_TYPE", "Invoice Option")
                'IO_DATA_CREATE_DATE,
                objHash.Add("IO_DATA_CREATE_DATE", Format(strSendDate, "yyyy-MM-ddTHH:mm:ss"))
                'IO_TESTFLG,
                If info.TEST_FLG_CLAIM = 1 Then
                    ' Stored as "1" or as a database null, matching the file's filled or empty
                    ' test column.
                    objHash.Add("IO_TESTFLG", "1")
                Else
                    objHash.Add("IO_TESTFLG", DBNull.Value)
                End If
                'IO_FINL_TRANS_ID,
                objHash.Add("IO_FINL_TRANS_ID", DBNull.Value)
                'IO_UNIQUE_ID,
                objHash.Add("IO_UNIQUE_ID", "MSG-" & Format(strSendDate, "yyyyMMddHHmmssfff"))
                'IO_SENDER_STATION_AD,
                objHash.Add("IO_SENDER_STATION_AD", DBNull.Value)
                'IO_FINAL_RECEIVER_STATION_AD,
                objHash.Add("IO_FINAL_RECEIVER_STATION_AD", DBNull.Value)
                'IO_DIRECT_RECEIVER_STATION_AD,
                objHash.Add("IO_DIRECT_RECEIVER_STATION_AD", DBNull.Value)
                'IO_NUMBER_OF_TRADE,
                objHash.Add("IO_NUMBER_OF_TRADE", dsInvoiceOptionSendData.Tables(0).Rows.Count)
                'IO_COMMON_VERSION_ID,
                objHash.Add("IO_COMMON_VERSION_ID", DBNull.Value)
                'IO_MESSAGE_VERSION_ID,
                objHash.Add("IO_MESSAGE_VERSION_ID", DBNull.Value)
                'IO_NAME_SPACE,
                objHash.Add("IO_NAME_SPACE", DBNull.Value)
                'IO_EXTRA_VERSION_ID,
                objHash.Add("IO_EXTRA_VERSION_ID", DBNull.Value)
                'IO_PAYER_CD,
                objHash.Add("IO_PAYER_CD", tempDR("IL_PAYER_CD"))
                'IO_PAYER_GLN,
                objHash.Add("IO_PAYER_GLN", tempDR("IL_PAYER_GLN"))
                'IO_PAYER_NAME,
                objHash.Add("IO_PAYER_NAME", DBNull.Value)
                'IO_PAYER_KANA,
                objHash.Add("IO_PAYER_KANA", DBNull.Value)
                'IO_BUYER_CD,
                objHash.Add("IO_BUYER_CD", tempDR("IL_BUYER_CD"))
                'IO_BUYER_GLN,
                objHash.Add("IO_BUYER_GLN", tempDR("IL_BUYER_GLN"))
                'IO_BUYER_NAME,
                objHash.Add("IO_BUYER_NAME", tempDR("IL_BUYER_NAME"))
                'IO_BUYER_KANA,
                objHash.Add("IO_BUYER_KANA", tempDR("IL_BUYER_KANA"))
                'IO_PAY_ID,
                objHash.Add("IO_PAY_ID", tempDR("IL_CLAIM_NO"))
                'IO_PAYER_ACCOUNT_NO ,
                objHash.Add("IO_PAYER_ACCOUNT_NO", txtInput1.Text.ToString)
                'IO_CLAIM_CD,
                objHash.Add("IO_CLAIM_CD", info.USER_CLAIM_CD)
                'IO_CLAIM_GLN,
                objHash.Add("IO_CLAIM_GLN", info.USER_CLAIM_GLN)
                'IO_CLAIM_NAME,
                objHash.Add("IO_CLAIM_NAME", info.USER_NAME)
                'IO_CLAIM_KANA,
                objHash.Add("IO_CLAIM_KANA", info.USER_NAME_KANA)
                'IO_START_DATE,
                objHash.Add("IO_START_DATE", tempDR("IL_START_DATE"))
                'IO_END_DATE,
                objHash.Add("IO_END_DATE", tempDR("IL_END_DATE"))
                '総額符号
                If totalClaimPrice > -1 Then
                    ' Same rule as the file: an amount greater than -1 is "+".
                    objHash.Add("IO_REQUESTED_SIGN", "+")
                Else
                    objHash.Add("IO_REQUESTED_SIGN", "-")
                End If

                'IO_REQUESTED_AMOUNT,
                objHash.Add("IO_REQUESTED_AMOUNT", totalClaimPrice)
                'IO_TAXTYPE_CD,
                objHash.Add("IO_TAXTYPE_CD", tempDR("IL_TAXTYPE_CD"))
                'IO_TAX_RATE,
                objHash.Add("IO_TAX_RATE", tempDR("IL_TAX_RATE"))
                'IO_TAX_RATE_CLASS,
                If GetDecimalItem(tempDR("IL_TAX_RATE")) = 8 Then
                    ' Same rule as the C line: a rate of 8 is "02", anything else "01".
                    objHash.Add("IO_TAX_RATE_CLASS", "02")
                Else
                    objHash.Add("IO_TAX_RATE_CLASS", "01")
                End If
                'IO_OPTION_SIGN,
                If GetDecimalItem(tempDR("CLAIM_PRICE_TOTAL")) > -1 Then
                    ' The per-row sign uses the same greater-than -1 rule on the row's own amount.
                    objHash.Add("IO_OPTION_SIGN", "+")
                Else
                    objHash.Add("IO_OPTION_SIGN", "-")
                End If
                'IO_OPTION_AMOUNT,
                objHash.Add("IO_OPTION_AMOUNT", tempDR("CLAIM_PRICE_TOTAL"))
                'IO_OPTION_TAX_SIGN,
                If GetDecimalItem(tempDR("CLAIM_PRICE_TAX_TOTAL")) > -1 Then
                    objHash.Add("IO_OPTION_TAX_SIGN", "+")
                Else
                    objHash.Add("IO_OPTION_TAX_SIGN", "-")
                End If
                'IO_OPTION_TAX_AMOUNT,
                objHash.Add("IO_OPTION_TAX_AMOUNT", tempDR("CLAIM_PRICE_TAX_TOTAL"))
                'IO_EXTRA_TEXT1,
                objHash.Add("IO_EXTRA_TEXT1", DBNull.Value)
                'IO_EXTRA_TEXT2,
                objHash.Add("IO_EXTRA_TEXT2", DBNull.Value)
                'IO_EXTRA_TEXT3,
                objHash.Add("IO_EXTRA_TEXT3", DBNull.Value)
                'IO_EXTRA_TEXT4,
                objHash.Add("IO_EXTRA_TEXT4", DBNull.Value)
                'IO_EXTRA_TEXT5,
                objHash.Add("IO_EXTRA_TEXT5", DBNull.Value)
                'IO_EXTRA_NUM1,
                objHash.Add("IO_EXTRA_NUM1", DBNull.Value)
                'IO_EXTRA_NUM2,
                objHash.Add("IO_EXTRA_NUM2", DBNull.Value)
                'IO_EXTRA_NUM3,
                objHash.Add("IO_EXTRA_NUM3", DBNull.Value)
                'IO_EXTRA_NUM4,
                objHash.Add("IO_EXTRA_NUM4", DBNull.Value)
                'IO_EXTRA_NUM5,
                objHash.Add("IO_EXTRA_NUM5", DBNull.Value)

                ' On a first send, all three date columns get the truncated send time. On a
                ' resend, EXTRA_DATE1 and ADD_DATE take the previous send date, while TRANS_DATE
                ' and UP_DATE take the new time.
                If strLastSendDate.Equals(String.Empty) Then
                    'IO_EXTRA_DATE1,
                    objHash.Add("IO_EXTRA_DATE1", DBNull.Value)
                    'IO_EXTRA_DATE2,
                    objHash.Add("IO_EXTRA_DATE2", DBNull.Value)
                    'IO_PRINT_INVOICE_OPTION_LIST_DATE,
                    objHash.Add("IO_PRINT_INVOICE_OPTION_LIST_DATE", DBNull.Value)
                    'IO_TRANS_DATE,
                    objHash.Add("IO_TRANS_DATE", updateDate)
                    'IO_UP_DATE,
                    objHash.Add("IO_UP_DATE", updateDate)
                    'IO_ADD_DATE
                    objHash.Add("IO_ADD_DATE", updateDate)
                Else
                    'IO_EXTRA_DATE1,
                    objHash.Add("IO_EXTRA_DATE1", strLastSendDate)
                    'IO_EXTRA_DATE2,
                    objHash.Add("IO_EXTRA_DATE2", DBNull.Value)
                    'IO_PRINT_INVOICE_OPTION_LIST_DATE,
                    objHash.Add("IO_PRINT_INVOICE_OPTION_LIST_DATE", DBNull.Value)
                    'IO_TRANS_DATE,
                    objHash.Add("IO_TRANS_DATE", updateDate)
                    'IO_UP_DATE,
                    objHash.Add("IO_UP_DATE", updateDate)
                    'IO_ADD_DATE
                    objHash.Add("IO_ADD_DATE", strLastSendDate)
                End If

                tempDR = Nothing

                ' The insert row layout comes from SQL_INSERT_INVOICE_OPTION in the screen
                ' definition; makeSQLInsert then fills it from the hash to build the statement.
                engine.makeDataRowInsert(insertDR, scr.getExtraValue("SQL_INSERT_INVOICE_OPTION"))

                strSql = objSql.makeSQLInsert(insertDR, objHash)

                ' A result above zero is treated as failure: the engine's message is shown and
                ' False is returned for the caller to roll back.
                If engine.executeSQL(strSql) > 0 Then
                    MsgBox(engine.ERR_MSG, MsgBoxStyle.Exclamation, Me.Text)
                    Return False
                End If

                ' The same hash is reused for every row, so it is emptied before the next row's
                ' values are added.
                objHash.Clear()
            Next

            Return True

        Catch oExcept As Exception
            Throw oExcept
        End Try
    End Function

    ''' <summary>
    ''' Replaces a sent record by deleting every INVOICE_OPTION row for this chain, user, payer,
    ''' buyer and end date, then inserting the current send data again with the last send date. Both
    ''' steps run inside SendProc's transaction, so a failed insert also rolls back the delete.
    ''' </summary>
    Private Function UpdateInvoiceOption_Base(ByVal strPayer As String, ByVal strBuyer As String, ByVal strEndDate As String, ByVal totalClaimPrice As Decimal, ByVal strLastSendDate As String) As Boolean
        Try
            Dim objSql As New IT2DBEngine.clsSQLEdit
            Dim objHash As New IT2CommonLib.IT2EXHashTable
            Dim objHashW As New IT2CommonLib.IT2EXHashTable
            Dim hash As New IT2CommonLib.IT2EXHashTable
            Dim strSql As String = String.Empty
            Dim strIO_INDEX As String = String.Empty

            updateDate = CDate(Format(strSendDate, "yyyy/MM/dd HH:mm:ss"))

            '一度削除
            strSql = "DELETE FROM INVOICE_OPTION WHERE "
            ' Each value has its single quotes doubled before going into the literal, so a code
            ' a'b becomes 'a''b'.
            strSql = strSql & "IO_CHAIN_CD = '" & Replace(info.CHAIN_CODE, "'", "''") & "' AND "
            strSql = strSql & "IO_USER_CD = '" & Replace(info.USER_CODE, "'", "''") & "' AND "
            strSql = strSql & "IO_PAYER_CD = '" & Replace(strPayer, "'", "''") & "' AND "
            strSql = strSql & "IO_BUYER_CD = '" & Replace(strBuyer, "'", "''") & "' AND "
            strSql = strSql & "IO_END_DATE = '" & Replace(strEndDate, "'", "''") & "'"

            ' Same result rule as the insert: above zero means failure.
            If engine.executeSQL(strSql) > 0 Then
                MsgBox(engine.ERR_MSG, MsgBoxStyle.Exclamation, Me.Text)
                Return False
            End If

            '対象請求鑑データ情報をセット
            If InsertInvoiceOption_Base(totalClaimPrice, strLastSendDate) = False Then
                Return False
            End If

            Return True
        Catch oExcept As Exception
            Throw oExcept
        End Try
    End Function

    ''' <summary>
    ''' Formats one value as a field followed by the separator. Types 0 and any unknown type quote
    ''' it, 1 leaves it bare, 2 is bare but turns "0" into an empty field, and 3 is quoted but turns
    ''' "0" into an empty quoted field. For example, AB with type 0 gives "AB", and 0 with type 2
    ''' gives only a comma. This form uses only types 0 and 1.
    ''' </summary>
    Private Function makeCSVColumn(ByVal strValue As String, Optional ByVal strType As Integer = 0) As String
        Try
            Select Case strType
                Case 0
                    Return Chr(34) & strValue & Chr(34) & c_C
                Case 1
                    Return strValue & c_C
                Case 2
                    If strValue.Equals("0") Then
                        Return c_C
                    Else
                        Return strValue & c_C
                    End If
                Case 3
                    If strValue.Equals("0") Then
                        Return Chr(34) & Chr(34) & c_C
                    Else
                        Return Chr(34) & strValue & Chr(34) & c_C
                    End If
                Case Else
                    Return Chr(34) & strValue & Chr(34) & c_C
            End Select

        Catch oExcept As Exception
            Throw oExcept
        End Try
    End Function

    '末尾のコンマを削除
    Private Function removeC(strValue As String) As String
        Try
            Dim outValue As String = String.Empty

            ' Callers pass lines built by makeCSVColumn, which always end in the separator. Input
            ' that is empty or does not end in a comma returns an empty string, not the input.
            If strValue.Length > 0 AndAlso strValue.Substring(strValue.Length - 1, 1).Equals(",") Then
                outValue = strValue.Substring(0, strValue.Length - 1)
            End If

            Return outValue

        Catch oExcept As Exception
            Throw oExcept
        End Try
    End Function

    ''' <summary>
    ''' Any toolbar button closes the form.
    ''' </summary>
    Private Sub ToolBar1_ButtonClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles ToolBar1.ButtonClick
        Try
            KEY_F12_Press()
        Catch oExcept As Exception
            MsgBox("画面の終了に失敗しました" & vbCrLf & oExcept.Message & vbCrLf & oExcept.StackTrace, MsgBoxStyle.Critical, Me.Text)
        End Try
    End Sub

    ''' <summary>
    ''' F4 and F10 are consumed with no action, F12 closes the form, and every other key takes the
    ''' normal path. KeyPreview is off while a key is handled and is restored in Finally.
    ''' </summary>
    Protected Overrides Function ProcessCmdKey(ByRef msg As System.Windows.Forms.Message, ByVal keyData As System.Windows.Forms.Keys) As Boolean
        Try
            Me.KeyPreview = False
            Select Case keyData
                Case Keys.F4
                    Return True
                Case Keys.F10
                    Return True
                Case Keys.F12    '終了
                    KEY_F12_Press()
                    Return True
                Case Else
                    Return MyBase.ProcessCmdKey(msg, keyData)
            End Select
        Catch oExcept As Exception
            MsgBox("画面処理に失敗しました" & vbCrLf & oExcept.Message & vbCrLf & oExcept.StackTrace, MsgBoxStyle.Critical, Me.Text)
        Finally
            Me.KeyPreview = True
        End Try
    End Function

    Private Sub KEY_F12_Press()
        Try
            Me.Close()  '閉じる
        Catch oExcept As Exception
            Throw oExcept
        End Try
    End Sub

    ''' <summary>
    ''' Before closing, warns when any list row is still unsent and lets the user cancel. Otherwise
    ''' it saves the account number and logs the close; exceptions are shown but do not cancel the
    ''' close.
    ''' </summary>
    Protected Overrides Sub OnClosing(ByVal e As System.ComponentModel.CancelEventArgs)
        Dim rtn As MsgBoxResult
        Dim outMSG As String = String.Empty

        Try
            If checkAllSend() = False Then
                outMSG = "未送信の請求鑑データが存在します。" & vbCrLf & _
                         "このまま画面を閉じてもよろしいでしょうか？"

                rtn = MsgBox(outMSG, MsgBoxStyle.YesNo + MsgBoxStyle.Critical + MsgBoxStyle.Question, "未送信データ存在")
                If rtn = MsgBoxResult.No Then
                    e.Cancel = True
                    Exit Sub
                End If
            End If

            ' Reached only when the close goes ahead.
            setAccountNoRec()

            info.setProcHistory(Me.Text, "画面終了", 0)
        Catch oExcept As Exception
            MsgBox("画面終了処理にて例外エラー発生" & vbCrLf & oExcept.Message, MsgBoxStyle.Critical, Me.Text)
        End Try
    End Sub

    ''' <summary>
    ''' 全部送信済か？
    ''' </summary>
    ''' <remarks></remarks>
    Private Function checkAllSend() As Boolean
        ' Only a status of exactly "0" counts as unsent, so a null or any other value counts as
        ' sent, and an empty list returns True. The whole list is checked, not just the rows
        ' shown.
        Dim IsAllSend As Boolean
        Dim strStatus As String
        Dim liRow As DataRow
        Try
            IsAllSend = True
            strStatus = scr.getExtraValueNonErr("STATUS_COL_NAME")

            For Each liRow In dsInvoiceOption.Tables(0).Rows
                If liRow(strStatus).ToString = "0" Then
                    IsAllSend = False
                    Exit For
                End If
            Next

            Return IsAllSend
        Catch oExcept As Exception
            Throw oExcept
        End Try
    End Function

    'コンボのValueを取得する。(:以下を取得)
    Private Function CodeListValue(ByVal objString As Object, ByRef objValue As Object) As Boolean

        Dim lngindex As Integer
        Dim strValue As String

        Try
            ' Returns the part before the first colon, because the colon and everything after it
            ' are removed: "1:label" gives "1". Text without a colon comes back whole. On an
            ' exception it shows the error, leaves objValue unchanged and returns False.
            lngindex = objString.ToString.IndexOf(":")

            If lngindex <> -1 Then
                strValue = objString.Substring(lngindex + 1)
                objValue = objString.Replace(":" & strValue, "")
            Else
                objValue = objString
            End If

            CodeListValue = True
        Catch oExcept As Exception
            MsgBox(oExcept.Message & vbCrLf & oExcept.StackTrace, MsgBoxStyle.Critical, Me.Text)
            CodeListValue = False
        End Try
    End Function

    Private Sub setAccountNoRec()
        Try
            ' An empty box is not saved, so the previously stored number remains. The file is
            ' rewritten either way, and any error is swallowed so closing continues.
            If Not txtInput1.Text.Equals(String.Empty) Then
                GnXml.setEditValue(Me.txtInput1.Name, c_ACCOUNT_NO, info.USER_CODE, txtInput1.Text.ToString)
            End If

            GnXml.xmlFileMake()

        Catch oExcept As Exception
        End Try
    End Sub

    Private Function GetDecimalItem(obj As Object) As Decimal
        Dim TmpDec As Decimal = 0

        Try
            ' A null gives 0, and text TryParse cannot read also leaves 0; for example "8" gives 8
            ' and "abc" gives 0.
            If IsDBNull(obj) = False Then
                Decimal.TryParse(obj, TmpDec)
            End If

            Return TmpDec
        Catch ex As Exception
            Return 0
        End Try
    End Function

End Class
