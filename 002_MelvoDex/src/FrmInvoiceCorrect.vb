' Shows the detail rows selected by payer code, ship location and a from/to range, lets the user
' edit them, and writes the edits back in one database transaction. GetDetailData loads the rows
' into detailDataRowAry and rewrites them for display: amounts take their sign from the CLAIMSING
' column, the txtColL codes become text, and the checkbox column becomes TRUE or FALSE text. A key
' or mouse press on a detail control sets isChange, and the next DetailChanged call copies the
' edited value into its row. All three handler sets are detached around any code that refills the
' controls. Saving runs UpdateDetail, which reverses those conversions, adds a tax amount and
' matches each row by the configured primary key columns.
Option Strict Off
Option Explicit On 


Public Class FrmInvoiceCorrect
    Inherits IT2ScreenCtl.FrmBaseDetailsIP

#Region "変数"
    ''' <summary>
    ''' tmpCheck, tmpCmb and tmpTxt serve as type-name references: the handler methods and
    ''' DetailChanged compare each control's GetType().ToString with theirs, so a control of a
    ''' derived type matches none of them.
    ''' </summary>
    Private tmpCheck As New System.Windows.Forms.CheckBox
    Private tmpCmb As New IT2CommonLib.IT2EXCcmbBox
    Private tmpTxt As New IT2CommonLib.IT2EXCtextBox

    ''' <summary>
    ''' Keyed by control name and filled by SetControlCollection with the fifteen chkColA
    ''' checkboxes; setCheckBoxChecked walks it to tick or untick them in one pass.
    ''' </summary>
    Private checkList As Collection

    ''' <summary>
    ''' Set to True by DetailKeyDown or DetailMouseDown and cleared at the end of every
    ''' DetailChanged call, so a change event is copied into the data only when a press on a detail
    ''' control came first.
    ''' </summary>
    Private isChange As Boolean = False

    ''' <summary>
    ''' Filled by scr.getGroupDBDataSet in GetDetailData; detailDataRowAry holds the rows of its
    ''' first table, so edits made through that array change the table's rows themselves.
    ''' </summary>
    Private DetailsDataSet As DataSet

    ''' <summary>
    ''' Set from the constructor argument; when False, OnLoad disables the toolbar buttons and the
    ''' three group boxes so the screen only displays data.
    ''' </summary>
    Private frmEnabled As Boolean = True

    ''' <summary>
    ''' CONLINE and CEDI replace the txtColL codes "0" and "1" for display, CTRUE and CFALSE are the
    ''' text states of the checkbox column, and CPLUS and CMINUS are what is written to the
    ''' CLAIMSING column on save.
    ''' </summary>
    Private Const CONLINE_TYPE_STRING As String = "ONLINE_TYPE_STRING"
    Private Const CONLINE As String = "オンライン"
    Private Const CEDI As String = "EDI外"
    Private Const CTRUE As String = "TRUE"
    Private Const CFALSE As String = "FALSE"
    Private Const CPLUS As String = "+"
    Private Const CMINUS As String = "-"

    ''' <summary>
    ''' Recreated on each RoundMath call, which then uses its Round, RoundDown or RoundUp.
    ''' </summary>
    Private FuncMath As IT2CommonLib.ClsFuncMathematics
#End Region
#Region "コンストラクタ"
    Public Sub New()
        MyBase.New()

        'この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()

        'InitializeComponent() 呼び出しの後で初期化を追加します。
    End Sub

    'オーバーロードされた起動フォーム用コンストラクタを追加
    Public Sub New(ByRef info As IT2ShareInfo.clsShareInfo, _
                    ByVal strPayerCd As String, _
                    ByVal strShiploc As String, _
                    ByVal strStart As String, _
                    ByVal strEnd As String, _
                    ByVal frmEnabled As Boolean, _
                    ByVal listDataRow() As DataRow _
                    )
        ' Passes the shared info and the four search values to the base detail screen before the
        ' designer controls are created.
        MyBase.New(info, strPayerCd, strShiploc, strStart, strEnd)

        'この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()

        DISPLAY_ID = "DISP_FrmInvoiceCorrect"
        DISPLAY_NAME = "FrmInvoiceCorrect"
        Me.frmEnabled = frmEnabled

        ' Kept in keyListDataRow so that ToolBar2 can hand the same rows to FrmInvoiceEDIEdit.
        keyListDataRow = listDataRow

        'InitializeComponent() 呼び出しの後で初期化を追加します。
    End Sub
#End Region
#Region "メソッド"

#Region "Form制御"
    ''' <summary>
    ''' 起動処理
    ''' </summary>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Protected Overrides Sub OnLoad(ByVal e As System.EventArgs)

        'コントロールコレクション設定
        SetControlCollection()

        '初期表示情報設定
        MakeInitDisplay()

        ' When the constructor was given False, toolbar buttons 1 to 5 and the seller, search and
        ' detail groups are disabled, leaving a screen that can be viewed but not edited.
        If frmEnabled = False Then
            Me.ToolBarButton1.Enabled = False
            Me.ToolBarButton2.Enabled = False
            Me.ToolBarButton3.Enabled = False
            Me.ToolBarButton4.Enabled = False
            Me.ToolBarButton5.Enabled = False
            Me.grpSellerInfo.Enabled = False
            Me.grpSearch.Enabled = False
            Me.grpDetail.Enabled = False
        End If

        '日付コンボをSort
        Me.cmbOwnerShipDate.MySorted(1)

        'コントロールイベント設定
        setKeyDownHandle(True)
        ' The key-down, mouse-down and change handlers are attached only after MakeInitDisplay and
        ' the date-combo sort, so those steps cannot write into the rows.
        setMouseDownHandle(True)
        setUpdateHandle(True)

        'ボタン制御
        setPaging()

    End Sub

    ''' <summary>
    ''' コントロールコレクション設定
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub SetControlCollection()
        ' Each checkbox is stored under its own Name, so adding the same control twice would fail
        ' on the duplicate key; the order here is the order setCheckBoxChecked visits them.
        Me.checkList = New Collection
        Me.checkList.Add(Me.chkColA1, Me.chkColA1.Name)
        Me.checkList.Add(Me.chkColA2, Me.chkColA2.Name)
        Me.checkList.Add(Me.chkColA3, Me.chkColA3.Name)
        Me.checkList.Add(Me.chkColA4, Me.chkColA4.Name)
        Me.checkList.Add(Me.chkColA5, Me.chkColA5.Name)
        Me.checkList.Add(Me.chkColA6, Me.chkColA6.Name)
        Me.checkList.Add(Me.chkColA7, Me.chkColA7.Name)
        Me.checkList.Add(Me.chkColA8, Me.chkColA8.Name)
        Me.checkList.Add(Me.chkColA9, Me.chkColA9.Name)
        Me.checkList.Add(Me.chkColA10, Me.chkColA10.Name)
        Me.checkList.Add(Me.chkColA11, Me.chkColA11.Name)
        Me.checkList.Add(Me.chkColA12, Me.chkColA12.Name)
        Me.checkList.Add(Me.chkColA13, Me.chkColA13.Name)
        Me.checkList.Add(Me.chkColA14, Me.chkColA14.Name)
        Me.checkList.Add(Me.chkColA15, Me.chkColA15.Name)
    End Sub

#End Region
#Region "検索コンボ選択後フィルター処理"
    ''' <summary>
    ''' 検索コンボ選択後フィルター処理
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks>各コンボにて選択された後フィルター項目の絞込み処理を行う</remarks>
    Public Overrides Sub SearchComboChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        Try
            ' The handlers are detached while the base class narrows the search combos and
            ' refreshes the controls, so the refresh is not taken for user edits; if the base call
            ' throws, the handlers stay detached after the message box.
            setAllHandle(False)
            MyBase.SearchComboChanged(sender, e)
            setAllHandle(True)
        Catch ex As Exception
            MsgBox("画面の作成に失敗しました(Detail表示失敗)" + vbCrLf + ex.Message + vbCrLf + ex.StackTrace, MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, Me.Text)
        End Try
    End Sub

#End Region
#Region "詳細データ取得"
    ''' <summary>
    ''' 詳細データ取得
    ''' </summary>
    ''' <remarks>モードと検索条件にあった詳細データを取得する</remarks>
    Public Overrides Sub GetDetailData()
        ' Builds the detail WHERE conditions from the on-screen payer code, ship location and
        ' range, hands them to the group, loads the data set, then rewrites the rows in place for
        ' display. Any exception is rethrown wrapped with a load-failure message, so callers see
        ' only the original's message text.
        Try

            '検索条件の再設定
            Dim DetailWhere As New IT2CommonLib.IT2EXHashTable

            '親画面で指定した条件を再設定
            scr.setDBWhereHashWithTextBox(Me.txtPayerCd, DetailWhere, "")
            scr.setDBWhereHashWithTextBox(Me.txtShipLoc, DetailWhere, "")
            scr.setDBWhereHashWithTextBoxFromTo(Me.txtStart, Me.txtEnd, DetailWhere)

            If info.CREDITSALE_MODE = 0 Then
                ' Only when CREDITSALE_MODE is 0 must the column named by ACCEPT_ADD_WHERE_COLUMN
                ' differ from "0"; in any other mode, rows are read regardless of that column.
                DetailWhere.Add(scr.getExtraValue("ACCEPT_ADD_WHERE_COLUMN"), "0", " <> ")
            End If

            ' setGroupDBData receives the full condition set for grpDetail before DetailWhere is
            ' cleared and refilled below with the payer code alone.
            scr.setGroupDBData(Me.grpDetail.Name, DetailWhere)

            detailWHash = DetailWhere

            '重複で使用するため、Clearして再設定
            DetailWhere.Clear()

            '納入先コードにてグルーピングされるため、グルーピングKEY項目のみWhere条件に
            scr.setDBWhereHashWithTextBox(Me.txtPayerCd, DetailWhere, "")

            'データセット取得
            scr.getGroupDBDataSet(DetailsDataSet, Me.grpDetail.Name)

            '表示用の項目追加設定
            DetailsDataSet.Tables(0).Columns.Add(CONLINE_TYPE_STRING, Type.GetType("System.String"))

            'DataRowに変換
            detailDataRowAry = DetailsDataSet.Tables(0).Select()

            '金額列名取得
            Dim amountColumn As String = scr.getGroupBindDBColumnName("txtColF")

            '符号判定用項目名称取得
            Dim positiveColumn As String = scr.getExtraValue("CLAIMSING")

            'データ数ループで金額にプラスマイナス付与
            For iCount As Integer = 0 To detailDataRowAry.Length - 1
                'マイナス判定項目が"-"の場合は符号変換
                If detailDataRowAry(iCount).Item(positiveColumn) = "-" Then
                    ' Where the CLAIMSING column holds "-", the amount in the txtColF column is
                    ' negated, so a stored 500 with "-" becomes -500 in the row; UpdateDetail
                    ' reverses this on save by writing "-" and 500 again, and rows with any other
                    ' sign value keep their amount.
                    detailDataRowAry(iCount).Item(amountColumn) = detailDataRowAry(iCount).Item(amountColumn) * (-1)
                End If
            Next

            'ラジオボタン制御項目名の取得
            Dim radioColumn As String = scr.getGroupBindDBColumnName("txtColL")

            ' The txtColL code "0" is replaced by the CONLINE text and "1" by the CEDI text, and
            ' other values are left alone; UpdateDetail never sends txtColL back, since it writes
            ' only chkColA, txtColF, cmbCol and txtColK controls.
            Dim radioString As Object
            For iCount As Integer = 0 To detailDataRowAry.Length - 1
                radioString = detailDataRowAry(iCount).Item(radioColumn)
                If radioString = "0" Then
                    detailDataRowAry(iCount).Item(radioColumn) = CONLINE
                ElseIf radioString = "1" Then
                    detailDataRowAry(iCount).Item(radioColumn) = CEDI
                End If
            Next

            ' An empty argument makes CheckBoxDataConvert derive each row's checkbox state from
            ' the loaded value instead of forcing one.
            CheckBoxDataConvert(String.Empty)

        Catch ex As Exception
            Throw New Exception("明細データ取得失敗" + vbCrLf + ex.Message)
        End Try
    End Sub


    ''' <summary>
    ''' チェックボックスデータ値変換
    ''' </summary>
    ''' <param name="isChecked"></param>
    ''' <remarks></remarks>
    Private Sub CheckBoxDataConvert(ByVal isChecked As String)
        ' Works on the chkColA column of every row in detailDataRowAry. A non-empty isChecked is
        ' written to every row (ToolBar3 passes CTRUE or CFALSE). With an empty one, a DBNull
        ' value becomes CTRUE and any other value CFALSE, so a row loaded with NULL shows ticked.
        ' UpdateDetail maps CTRUE back to DBNull and anything else to 9.
        Dim colName As String = scr.getGroupBindDBColumnName("chkColA")

        '指定値があればその値に変換
        'チェック項目の対応するデータがDBNULLの場合TRUE、それ以外はFALSEに
        For Each data As DataRow In detailDataRowAry
            ' isChecked.Length is used as a Boolean under Option Strict Off: zero is False and any
            ' other length True.
            If isChecked.Length Then
                data.Item(colName) = isChecked
            ElseIf IsDBNull(data.Item(colName)) Then
                data.Item(colName) = CTRUE
            Else
                data.Item(colName) = CFALSE
            End If
        Next
    End Sub

#End Region
#Region "ToolBar処理"

    ''' <summary>
    ''' 右上ToolBar処理
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub ToolBar4_ButtonClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles ToolBar4.ButtonClick
        ' Button index 0 saves and index 1 runs DataNextEditCheck and then reloads the screen,
        ' while other indexes do nothing; any exception is shown and the form is disposed.
        Try
            Select Case Me.ToolBar4.Buttons.IndexOf(e.Button)
                Case Is = 0
                    ' Answering No leaves both the rows and blnDataChange untouched.
                    If MsgBox("保存してもよろしいですか？", MsgBoxStyle.Question + MsgBoxStyle.YesNo, Me.Text) = MsgBoxResult.No Then
                        Exit Sub
                    End If

                    'DB制御の確認
                    If IsNothing(info.DBECTL) = True Then
                        MsgBox("更新処理にてDBエラーが発生しました.", MsgBoxStyle.Exclamation, Me.Text)
                        Exit Sub
                    End If

                    ' The engine is looked up under the main engine name configured for
                    ' UPDATE_CREDITSALE_LIST, the same key UpdateDetail passes to
                    ' makeDataRowUpdate.
                    Dim DBEngine As IT2DBEngine.clsBaseEngine = info.DBECTL.getEngine(scr.getMainDBEngineName_S("UPDATE_CREDITSALE_LIST"))

                    If IsNothing(DBEngine) = True Then
                        MsgBox("更新処理にてDBエラーが発生しました", MsgBoxStyle.Exclamation, Me.Text)
                        Exit Sub
                    End If

                    ' All rows are written in one transaction: if UpdateDetail returns False, the
                    ' whole batch is rolled back, and only a complete pass over the rows is
                    ' committed.
                    DBEngine.engineTransStart()

                    If UpdateDetail(DBEngine) = False Then
                        DBEngine.engineTransRollBack()
                        MsgBox("明細更新失敗")
                        Exit Sub
                    End If
                    DBEngine.engineTransCommit()

                    ' blnDataChange is cleared only after the commit, then InitDisplay reloads the
                    ' screen with the handlers detached, so the reload is not recorded as edits.
                    Me.blnDataChange = False

                    MsgBox("保存が完了しました", MsgBoxStyle.Information, Me.Text)

                    setAllHandle(False)
                    InitDisplay()
                    setAllHandle(True)

                ' The displayed data is cleared and reloaded only when DataNextEditCheck returns
                ' True, and the change flag is reset with it.
                Case Is = 1
                    '所有権移転日付、請求No.が連続する前後のデータをチェック
                    If DataNextEditCheck() Then
                        '現在表示データクリア
                        setAllHandle(False)
                        InitDisplay()
                        Me.blnDataChange = False
                        setAllHandle(True)
                    End If
            End Select
        Catch ex As Exception
            ' After the message the form disposes itself, so a failure here ends the screen.
            MsgBox("更新処理に失敗しました" + vbCrLf + ex.Message + vbCrLf + ex.StackTrace, MsgBoxStyle.Exclamation, Me.Text)
            Me.Dispose()
        End Try
    End Sub
    ''' <summary>
    ''' データ更新処理
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks>現在表示中の検収データを更新する。Detailに対して処理を行う</remarks>
    Private Function UpdateDetail(ByRef MyEngine As IT2DBEngine.clsBaseEngine) As Boolean

        ' Builds one UPDATE per row of detailDataRowAry and runs it on MyEngine, which the caller
        ' has already placed in a transaction. Values come from the rows, not from the controls:
        ' each visible chkColA, txtColF, cmbCol or txtColK control in grpDetail only names a
        ' column through its Tag. If detailDataRowAry is Nothing, a message is shown and the
        ' function returns its default False.
        Try
            Dim updateSQL As IT2DBEngine.clsSQLEdit
            Dim updateSendValueHash As IT2CommonLib.IT2EXHashTable
            Dim whereHash As IT2CommonLib.IT2EXHashTable
            Dim whereSendHash As IT2CommonLib.IT2EXHashTable
            Dim DBRow As DataRow

            updateSQL = New IT2DBEngine.clsSQLEdit
            updateSendValueHash = New IT2CommonLib.IT2EXHashTable
            whereHash = New IT2CommonLib.IT2EXHashTable
            whereSendHash = New IT2CommonLib.IT2EXHashTable

            If IsNothing(detailDataRowAry) = True Then
                MsgBox("データが正しく取得できていません", MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, Me.Text)
                Exit Function
            End If

            Dim sql As String
            For iCount As Integer = 0 To detailDataRowAry.Length - 1

                'SQL初期化
                sql = Nothing

                Dim DBColumn As String
                Dim dataValue As Object

                '明細数分ループ
                '符号項目の中身"+","-"なら値変換を行う
                Dim positiveColumn As String
                ' CLAIMSING names the column that holds the sign; the amount column itself is
                ' written without its sign.
                positiveColumn = scr.getExtraValue("CLAIMSING")
                For Each iControl As Object In grpDetail.Controls
                    If iControl.visible = True Then

                        ' Controls are matched by a substring of their Name, so every numbered
                        ' copy such as chkColA1 to chkColA15 passes; the Tag, not the Name, gives
                        ' the bound column.
                        If iControl.name.ToString.IndexOf("chkColA") >= 0 _
                            Or iControl.name.ToString.IndexOf("txtColF") >= 0 _
                                Or iControl.name.ToString.IndexOf("cmbCol") >= 0 _
                                    Or iControl.name.ToString.IndexOf("txtColK") >= 0 Then

                            'DB項目取得
                            DBColumn = scr.getGroupBindDBColumnName(iControl.tag.ToString)

                            '明細の値を取得
                            dataValue = detailDataRowAry(iCount)(scr.getGroupBindDBColumnName(iControl.tag.ToString))

                            '値がチェックボックスの場合はDBに合わせて値を返還
                            Dim ctlName As String = iControl.name.ToString

                            'Panelのコントロール名を確認して処理を分岐
                            'チェックであればフラグを参照してTrue(オンライン)であれば条件設定
                            '数字であればその金額をSQLのセット値とする。
                            If iControl.name.ToString.IndexOf("txtColF") >= 0 Then
                                '対象が数字であれば
                                '符号がプラスとマイナスの場合は項目とは逆
                                If dataValue >= 0 Then
                                    ' A non-negative amount is sent with CPLUS, and a negative one
                                    ' is sent as its absolute value with CMINUS; for example -500
                                    ' becomes "-" and 500.
                                    updateSendValueHash.Add(positiveColumn, CPLUS, True, "")
                                Else
                                    '負符号の場合文字//数字共に金額値反転
                                    dataValue = dataValue * (-1)
                                    updateSendValueHash.Add(positiveColumn, CMINUS, True, "")
                                End If

                                ' getTaxCal computes the tax from the non-negative amount and this
                                ' row's tax code and rate, and the result is sent under the column
                                ' named by TAX_TOTAL_INVOICE.
                                If dataValue >= 0 Then
                                    updateSendValueHash.Add(scr.getExtraValue("TAX_TOTAL_INVOICE"), getTaxCal(dataValue, iCount), True, "")
                                Else
                                    updateSendValueHash.Add(scr.getExtraValue("TAX_TOTAL_INVOICE"), getTaxCal(dataValue * (-1), iCount), True, "")
                                End If

                            End If

                            ' Checkbox text is mapped back for storage: CTRUE becomes DBNull and
                            ' anything else the number 9, the reverse of the load rule in
                            ' CheckBoxDataConvert.
                            If iControl.name.ToString.IndexOf("chkColA") >= 0 Then
                                If DBColumn IsNot Nothing Then
                                    If dataValue = CTRUE Then
                                        dataValue = DBNull.Value
                                    Else
                                        dataValue = 9
                                    End If
                                End If
                            End If
                            If IsDBNull(dataValue) = True Then
                                dataValue = DBNull.Value
                            End If

                            updateSendValueHash.Add(DBColumn, dataValue, True, "")

                        End If
                    End If
                Next

                '更新処理実行時刻
                updateSendValueHash.Add(scr.getExtraValue("UPDATE"), Now(), True, "")

                'PrimaryKey情報取得
                Dim PrimaryColumns As String
                ' PRIMARYKEY gives comma-separated column names, and each name's value in the
                ' current row becomes a condition in whereSendHash, so "A,B" yields conditions on
                ' A and B; characters are copied one by one, so spaces around commas stay part of
                ' the names.
                PrimaryColumns = scr.getExtraValue("PRIMARYKEY")

                Dim WhereColumn As String
                WhereColumn = String.Empty

                'PrimaryKeyをカンマで区切り、各項目の値をWHERE条件に設定する
                For iColumnCount As Integer = 0 To PrimaryColumns.Length - 1
                    If PrimaryColumns.Substring(iColumnCount, 1) = "," Then
                        '現在抜き出し中の項目名の値を取得
                        dataValue = detailDataRowAry(iCount)(WhereColumn)
                        whereSendHash.Add(WhereColumn, dataValue, True, "")
                        WhereColumn = String.Empty
                    Else
                        WhereColumn = WhereColumn + PrimaryColumns.Substring(iColumnCount, 1)

                        '最後の項目はカンマがないためここでWHERE句に追加
                        If iColumnCount = PrimaryColumns.Length - 1 Then
                            '現在抜き出し中の項目名の値を取得
                            dataValue = detailDataRowAry(iCount)(WhereColumn)
                            ' The last name has no trailing comma and is added when the final
                            ' character is reached; a key string ending in a comma adds its last
                            ' name at that comma instead.
                            whereSendHash.Add(WhereColumn, dataValue, True, "")
                        End If
                    End If
                Next

                'DataRowの取得
                MyEngine.makeDataRowUpdate(DBRow, "UPDATE_CREDITSALE_LIST")

                ' makeSQLUpdate combines DBRow from makeDataRowUpdate with the values in
                ' updateSendValueHash and the conditions in whereSendHash; whereHash is passed
                ' without entries.
                sql = updateSQL.makeSQLUpdate(DBRow, updateSendValueHash, whereSendHash, whereHash, "")

                ' A result greater than zero from executeSQL is taken as failure: the function
                ' returns False at once and the caller rolls back.
                If MyEngine.executeSQL(sql) > 0 Then
                    UpdateDetail = False
                    Exit Function
                End If
            Next iCount


            UpdateDetail = True

        Catch ex As Exception
            ' On an exception the message is shown here and False is returned, so the caller also
            ' rolls back and shows its own failure message.
            MsgBox("Detail更新処理に失敗しました" + vbCrLf + ex.Message + vbCrLf + ex.StackTrace)
            UpdateDetail = False
        End Try
    End Function

    ''' <summary>
    ''' 税額計算
    ''' </summary>
    ''' <param name="tax"></param>
    ''' <returns></returns>
    ''' <remarks>税区分から割り出した税率をもとに内税の請求額を計算する</remarks>
    Private Function getTaxCal(ByVal tax As Double, ByVal i As Integer) As Double

        ' Reads row i's tax code from the cmbColJ column and its rate from the txtColK column; a
        ' DBNull or empty code counts as "00" and a DBNull rate as 0. Codes "00", "03", "04" and
        ' unknown codes give 0. "01" gives tax * rate / (100 + rate), so 1100 at rate 10 gives
        ' 100. "02" and "05" give tax * rate / 100, so 1000 at rate 10 gives 100.
        Try
            Dim calTaxValue As Double

            '税区分により計算
            '数値の方に%が入っているため税区分のみで計算可能
            Dim sTax_code As String
            If detailDataRowAry(i)(scr.getGroupBindDBColumnName("cmbColJ")) Is System.DBNull.Value Then
                sTax_code = "00"
            Else
                If detailDataRowAry(i)(scr.getGroupBindDBColumnName("cmbColJ")) = String.Empty Then
                    sTax_code = "00"
                Else
                    sTax_code = detailDataRowAry(i)(scr.getGroupBindDBColumnName("cmbColJ"))
                End If
            End If

            '税率
            Dim iTax_Rate As Double
            If detailDataRowAry(i)(scr.getGroupBindDBColumnName("txtColK")) Is System.DBNull.Value Then
                iTax_Rate = 0
            Else
                iTax_Rate = detailDataRowAry(i)(scr.getGroupBindDBColumnName("txtColK"))
            End If


            Select Case sTax_code
                Case "00", "03", "04"
                    calTaxValue = 0
                Case "01"
                    '外税
                    calTaxValue = tax * iTax_Rate / (100 + iTax_Rate)
                Case "02", "05"
                    '内税
                    calTaxValue = tax * iTax_Rate / 100
                Case Else
                    calTaxValue = 0
            End Select

            '小数点以下計算区分にて動作指定
            '0:四捨五入、1:切り捨て、2:切り上げ
            Select Case info.CHAIN_DECIMAL_TAX_CALC_IP
                ' The result is rounded to whole units; a setting other than 0, 1 or 2 leaves it
                ' unrounded, so 90.9 stays 90.9 there, while setting 1 gives 90 and setting 2
                ' gives 91.
                Case Is = 0
                    calTaxValue = RoundMath(calTaxValue, 0, 1)
                Case Is = 1
                    calTaxValue = RoundMath(calTaxValue, 0, 2)
                Case Is = 2
                    calTaxValue = RoundMath(calTaxValue, 0, 3)
            End Select

            Return calTaxValue

        Catch ex As Exception
            Throw ex
        End Try
    End Function
    ''' <summary>
    ''' RoundMath
    ''' </summary>
    ''' <param name="value"></param>
    ''' <param name="s"></param>
    ''' <param name="CalCD"></param>
    ''' <returns></returns>
    ''' <remarks>指定した小数点で丸めたデータを返す</remarks>
    Private Function RoundMath(ByVal value As Double, ByVal s As Integer, ByVal CalCD As Integer) As Double
        ' Converts value to Decimal, rounds it to s decimal places with the chosen
        ' ClsFuncMathematics method and converts back; CalCD 1 rounds, 2 rounds down, 3 rounds up,
        ' and any other CalCD returns 0 because ReturnValue keeps its default.
        FuncMath = New IT2CommonLib.ClsFuncMathematics
        Dim ReturnValue As Double
        Select Case CalCD
            Case Is = 1
                ReturnValue = Convert.ToDouble(FuncMath.Round(New Decimal(value), s))
            Case Is = 2
                ReturnValue = Convert.ToDouble(FuncMath.RoundDown(New Decimal(value), s))
            Case Is = 3
                ReturnValue = Convert.ToDouble(FuncMath.RoundUp(New Decimal(value), s))
        End Select
        Return ReturnValue
    End Function
    ''' <summary>
    ''' 全件チェック制御ToolBar上
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub ToolBar3_ButtonClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles ToolBar3.ButtonClick
        ' Button 0 ticks and button 1 unticks every visible checkbox, then forces the checkbox
        ' column of every row in detailDataRowAry to CTRUE or CFALSE, not only the rows the
        ' visible checkboxes show.
        Try
            If IsNothing(detailDataRowAry) = True Then
                MsgBox("データが正しく取得できていません", MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, Me.Text)
                Exit Sub
            End If

            Select Case Me.ToolBar3.Buttons.IndexOf(e.Button)
                Case Is = 0
                    '全選択ON
                    setCheckBoxChecked(True)
                    CheckBoxDataConvert(CTRUE)
                Case Is = 1
                    '全選択OFF
                    setCheckBoxChecked(False)
                    CheckBoxDataConvert(CFALSE)
            End Select
            ' Set for any button index, so a click on another button of this toolbar also marks
            ' the data as changed.
            Me.blnDataChange = True

        Catch ex As Exception
            MsgBox("画面の作成に失敗しました" + vbCrLf + ex.Message + vbCrLf + ex.StackTrace, MsgBoxStyle.Exclamation, Me.Text)
            Me.Dispose()
        End Try
    End Sub
    ''' <summary>
    ''' チェック全解除制御
    ''' </summary>
    ''' <param name="CheckedFlg"></param>
    ''' <remarks></remarks>
    Private Sub setCheckBoxChecked(ByVal CheckedFlg As Boolean)
        ' Only visible checkboxes in checkList are changed; the change handlers stay attached, so
        ' each CheckedChanged reaches DetailChanged, which writes into the row only if isChange
        ' was set.
        Try
            For Each iControl As Object In Me.checkList
                If iControl.visible = True Then
                    iControl.checked = CheckedFlg
                End If
            Next

        Catch ex As Exception
            MsgBox("画面の作成に失敗しました" + vbCrLf + ex.Message + vbCrLf + ex.StackTrace, MsgBoxStyle.Exclamation, Me.Text)
            Me.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' EDI外作成制御ToolBar上
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub ToolBar2_ButtonClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles ToolBar2.ButtonClick
        ' Runs only when DataNextEditCheck passes. The edit form is shown modally with the shared
        ' info, the row list from the constructor and the base keyStart and keyEnd. After it
        ' closes, the list is reread with the handlers detached, and if no rows remain the screen
        ' closes itself.
        Try

            '所有権移転日付、請求No.が連続する前後のデータをチェック
            If DataNextEditCheck() Then
                Dim myFormo As New FrmInvoiceEDIEdit(info, keyListDataRow, keyStart, keyEnd)

                myFormo.ShowDialog()
                myFormo.Dispose()
                '変更後にリストの再取得
                setAllHandle(False)
                SetDisplayShow()
                setPaging()
                Me.blnDataChange = False
                setAllHandle(True)

                'データがもう存在しない場合は終了
                If detailDataRowAry.Length = 0 Then
                    MsgBox("一覧に表示するデータがすべて削除されました", MsgBoxStyle.Information, Me.Text)
                    Me.Close()
                End If
            End If
        Catch ex As Exception
            MsgBox("画面の作成に失敗しました" + vbCrLf + ex.Message + vbCrLf + ex.StackTrace, MsgBoxStyle.Exclamation, Me.Text)
        End Try
    End Sub
#End Region
#Region "コントロールイベント設定"

    ''' <summary>
    ''' Detaches (False) or attaches (True) all three handler sets; each caller pairs False before
    ''' code that refills the detail controls with True after it, so that filling never counts as an
    ''' edit.
    ''' </summary>
    Private Sub setAllHandle(ByVal setMode As Boolean)
        setUpdateHandle(setMode)
        setKeyDownHandle(setMode)
        setMouseDownHandle(setMode)
    End Sub

    ''' <summary>
    ''' Walks the visible controls of grpDetail and adds or removes DetailChanged: CheckedChanged
    ''' for checkboxes, both SelectedIndexChanged and TextChanged for combos, and TextChanged only
    ''' for the txtColF and txtColK text boxes. Adding a handler twice makes DetailChanged run twice
    ''' per event, so each True call must follow a False call or be the first attach.
    ''' </summary>
    Private Sub setUpdateHandle(ByVal setMode As Boolean)
        Try
            For Each iControl As Object In Me.grpDetail.Controls
                If iControl.visible = True Then
                    If setMode Then
                        Select Case iControl.GetType().ToString
                            Case Is = Me.tmpCheck.GetType().ToString
                                'Checkはチェックで
                                AddHandler CType(iControl, System.Windows.Forms.CheckBox).CheckedChanged, AddressOf DetailChanged
                            Case Is = Me.tmpCmb.GetType().ToString
                                AddHandler CType(iControl, IT2CommonLib.IT2EXCcmbBox).SelectedIndexChanged, AddressOf DetailChanged
                                AddHandler CType(iControl, IT2CommonLib.IT2EXCcmbBox).TextChanged, AddressOf DetailChanged
                            Case Is = Me.tmpTxt.GetType().ToString
                                If (iControl.Name.IndexOf("txtColF") >= 0) Or (iControl.Name.IndexOf("txtColK") >= 0) Then
                                    AddHandler CType(iControl, IT2CommonLib.IT2EXCtextBox).TextChanged, AddressOf DetailChanged
                                End If
                        End Select
                    Else
                        Select Case iControl.GetType().ToString
                            Case Is = Me.tmpCheck.GetType().ToString
                                'Checkはチェックで
                                RemoveHandler CType(iControl, System.Windows.Forms.CheckBox).CheckedChanged, AddressOf DetailChanged
                            Case Is = Me.tmpCmb.GetType().ToString
                                RemoveHandler CType(iControl, IT2CommonLib.IT2EXCcmbBox).SelectedIndexChanged, AddressOf DetailChanged
                                RemoveHandler CType(iControl, IT2CommonLib.IT2EXCcmbBox).TextChanged, AddressOf DetailChanged
                            Case Is = Me.tmpTxt.GetType().ToString
                                If (iControl.Name.IndexOf("txtColF") >= 0) Or (iControl.Name.IndexOf("txtColK") >= 0) Then
                                    RemoveHandler CType(iControl, IT2CommonLib.IT2EXCtextBox).TextChanged, AddressOf DetailChanged
                                End If
                        End Select
                    End If
                End If
            Next
        Catch ex As Exception
            MsgBox("画面の作成に失敗しました" + vbCrLf + ex.Message + vbCrLf + ex.StackTrace, MsgBoxStyle.Exclamation, Me.Text)
        End Try
    End Sub

    ''' <summary>
    ''' Same walk as setUpdateHandle, wiring KeyDown to DetailKeyDown for checkboxes, combos and the
    ''' txtColF and txtColK text boxes, so a key press on an editable control sets isChange before
    ''' its change event fires.
    ''' </summary>
    Private Sub setKeyDownHandle(ByVal setMode As Boolean)
        Try
            For Each iControl As Object In Me.grpDetail.Controls
                If iControl.visible = True Then
                    If setMode Then
                        Select Case iControl.GetType().ToString
                            Case Is = Me.tmpCheck.GetType().ToString
                                'Checkはチェックで
                                AddHandler CType(iControl, System.Windows.Forms.CheckBox).KeyDown, AddressOf DetailKeyDown
                            Case Is = Me.tmpCmb.GetType().ToString
                                AddHandler CType(iControl, IT2CommonLib.IT2EXCcmbBox).KeyDown, AddressOf DetailKeyDown
                            Case Is = Me.tmpTxt.GetType().ToString
                                If (iControl.Name.IndexOf("txtColF") >= 0) Or (iControl.Name.IndexOf("txtColK") >= 0) Then
                                    AddHandler CType(iControl, IT2CommonLib.IT2EXCtextBox).KeyDown, AddressOf DetailKeyDown
                                End If
                        End Select
                    Else
                        Select Case iControl.GetType().ToString
                            Case Is = Me.tmpCheck.GetType().ToString
                                'Checkはチェックで
                                RemoveHandler CType(iControl, System.Windows.Forms.CheckBox).KeyDown, AddressOf DetailKeyDown
                            Case Is = Me.tmpCmb.GetType().ToString
                                RemoveHandler CType(iControl, IT2CommonLib.IT2EXCcmbBox).KeyDown, AddressOf DetailKeyDown
                            Case Is = Me.tmpTxt.GetType().ToString
                                If (iControl.Name.IndexOf("txtColF") >= 0) Or (iControl.Name.IndexOf("txtColK") >= 0) Then
                                    RemoveHandler CType(iControl, IT2CommonLib.IT2EXCtextBox).KeyDown, AddressOf DetailKeyDown
                                End If
                        End Select
                    End If
                End If
            Next
        Catch ex As Exception
            MsgBox("画面の作成に失敗しました" + vbCrLf + ex.Message + vbCrLf + ex.StackTrace, MsgBoxStyle.Exclamation, Me.Text)
        End Try
    End Sub

    ''' <summary>
    ''' Wires MouseDown to DetailMouseDown on the same set of controls, setting isChange for edits
    ''' made with the mouse, such as ticking a checkbox or picking a combo item.
    ''' </summary>
    Private Sub setMouseDownHandle(ByVal setMode As Boolean)
        Try
            For Each iControl As Object In Me.grpDetail.Controls
                If iControl.visible = True Then
                    If setMode Then
                        Select Case iControl.GetType().ToString
                            Case Is = Me.tmpCheck.GetType().ToString
                                'Checkはチェックで
                                AddHandler CType(iControl, System.Windows.Forms.CheckBox).MouseDown, AddressOf DetailMouseDown
                            Case Is = Me.tmpCmb.GetType().ToString
                                AddHandler CType(iControl, IT2CommonLib.IT2EXCcmbBox).MouseDown, AddressOf DetailMouseDown
                            Case Is = Me.tmpTxt.GetType().ToString
                                If (iControl.Name.IndexOf("txtColF") >= 0) Or (iControl.Name.IndexOf("txtColK") >= 0) Then
                                    AddHandler CType(iControl, IT2CommonLib.IT2EXCtextBox).MouseDown, AddressOf DetailMouseDown
                                End If
                        End Select
                    Else
                        Select Case iControl.GetType().ToString
                            Case Is = Me.tmpCheck.GetType().ToString
                                'Checkはチェックで
                                RemoveHandler CType(iControl, System.Windows.Forms.CheckBox).MouseDown, AddressOf DetailMouseDown
                            Case Is = Me.tmpCmb.GetType().ToString
                                RemoveHandler CType(iControl, IT2CommonLib.IT2EXCcmbBox).MouseDown, AddressOf DetailMouseDown
                            Case Is = Me.tmpTxt.GetType().ToString
                                If (iControl.Name.IndexOf("txtColF") >= 0) Or (iControl.Name.IndexOf("txtColK") >= 0) Then
                                    RemoveHandler CType(iControl, IT2CommonLib.IT2EXCtextBox).MouseDown, AddressOf DetailMouseDown
                                End If
                        End Select
                    End If
                End If
            Next
        Catch ex As Exception
            MsgBox("画面の作成に失敗しました" + vbCrLf + ex.Message + vbCrLf + ex.StackTrace, MsgBoxStyle.Exclamation, Me.Text)
        End Try
    End Sub
#End Region
#Region "Detailコントロールイベント制御"

    ''' <summary>
    ''' Detailコントロールイベント制御
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub DetailChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' Copies one user edit from a detail control into detailDataRowAry and refreshes the
        ' totals. The control's Tag names the bound column, and its Name minus the Tag gives its
        ' 1-based position on the page. Adding detailRowNo - 1 gives the row index, so txtColF3
        ' with detailRowNo 11 maps to row 13.
        Dim sourceName As String
        Dim sendValue As Object

        Try
            '初回表示中は制御をパスする
            If isChange Then
                sourceName = sender.tag

                'DB項目の取得
                Dim DBColumn As String
                DBColumn = scr.getGroupBindDBColumnName(sourceName)

                Dim ColumnType As Integer
                ColumnType = scr.getGroupBindDBColumnType(sourceName)

                'detailrowの取り出し
                'コントロール名からtagを除いた番号を行番号とする。
                Dim rowInt As Integer
                Dim rowValue As Integer

                ' A Name whose remainder is not numeric stops the update with a message and leaves
                ' the row unchanged.
                If IsNumeric(sender.Name.Replace(sender.tag, String.Empty)) Then
                    rowValue = CInt(sender.Name.Replace(sender.tag, String.Empty))
                    rowInt = detailRowNo + rowValue - 1
                Else
                    MsgBox("データの取得に失敗しました", MsgBoxStyle.Exclamation, Me.Text)
                    Exit Sub
                End If

                '配列の数値と項目名(tag)にてデータセット情報取得
                Select Case sender.GetType().ToString
                    Case Is = Me.tmpCmb.GetType().ToString
                        With CType(sender, IT2CommonLib.IT2EXCcmbBox)
                            ' An empty combo stores DBNull; otherwise its text is stored, later
                            ' cut at the first colon by CodeListValue.
                            If .Text = String.Empty Then
                                sendValue = DBNull.Value
                            Else
                                sendValue = .Text
                            End If
                        End With
                    Case Is = Me.tmpCheck.GetType().ToString
                        With CType(sender, System.Windows.Forms.CheckBox)
                            ' A ticked box stores CTRUE and an unticked one the number 9.
                            If CType(sender, System.Windows.Forms.CheckBox).Checked = True Then
                                sendValue = CTRUE
                            Else
                                sendValue = 9
                            End If

                        End With
                    Case Is = Me.tmpTxt.GetType().ToString
                        With CType(sender, IT2CommonLib.IT2EXCtextBox)
                            ' Empty text, a lone "-" or a lone "." counts as 0, so a half-typed
                            ' number does not reach CDec; any other text goes through CDec, and an
                            ' unparsable value ends in the catch with a message.
                            If (sender.text = String.Empty Or sender.text = "-") Then
                                sendValue = 0
                            ElseIf sender.text = "." Then
                                sendValue = 0
                            Else
                                sendValue = CDec(sender.text)
                            End If
                        End With
                End Select

                ' CodeListValue runs for every control type; when the control text has a colon,
                ' sendValue is replaced by the text before the first colon, so "01:Name" stores
                ' "01".
                If CodeListValue(sender, sendValue) = False Then
                    MsgBox("コードリスト値を取得できませんでした", MsgBoxStyle.Exclamation, Me.Text)
                    Exit Sub
                End If

                ' The row is written before SetTotalShow runs, so the totals it shows include this
                ' edit.
                detailDataRowAry(rowInt).Item(DBColumn) = sendValue

                SetTotalShow()

                '修正フラグON
                Me.blnDataChange = True
            End If
            ' isChange is cleared on every call, so each key or mouse press lets only the next
            ' change event through; a combo raising both SelectedIndexChanged and TextChanged for
            ' one pick writes only on the first.
            isChange = False
        Catch ex As Exception
            MsgBox("画面の作成に失敗しました" + vbCrLf + ex.Message + vbCrLf + ex.StackTrace, MsgBoxStyle.Exclamation, Me.Text)
        End Try
    End Sub

    ''' <summary>
    ''' Sets isChange for the next DetailChanged; the key itself is not examined.
    ''' </summary>
    Private Sub DetailKeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        isChange = True
    End Sub
    ''' <summary>
    ''' Sets isChange for the next DetailChanged; the button and position are not examined.
    ''' </summary>
    Private Sub DetailMouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        isChange = True
    End Sub
#End Region
#Region "コードリスト値取得"
    ''' <summary>
    ''' Cuts the sender's text at its first colon and stores the part before it in objValue; with no
    ''' colon, objValue is left as given. Returns False only if this throws, after showing the
    ''' message.
    ''' </summary>
    Private Function CodeListValue(ByVal sender As System.Object, ByRef objValue As Object) As Boolean
        Try
            Dim ColumnCodeVal As String
            Dim num As Integer
            num = sender.Text.ToString.IndexOf(":")
            If num <> -1 Then
                ColumnCodeVal = sender.Text.Substring(num + 1)
                '貰ったindexに間違いがない場合（：が取れたら）表示文のコード:文字列から文字列部分を消す。
                objValue = sender.Text.Replace(":" & ColumnCodeVal, "")
            End If
            CodeListValue = True
        Catch ex As Exception
            MsgBox(ex.Message + vbCrLf + ex.StackTrace)
            CodeListValue = False
        End Try
    End Function
    ''' <summary>
    ''' Returns the part of strText before its first colon, or the whole text when there is none, so
    ''' "05:Name" gives "05"; on an exception it shows the message and returns Nothing.
    ''' </summary>
    Private Function CodeListValue(ByVal strText As String) As String
        Try
            Dim ColumnCodeVal As String
            Dim num As Integer
            Dim tmp As String = String.Empty
            '入ってきた文字列からコードの値Indexを探す
            num = strText.IndexOf(":")
            'あったらそのあとの文字列を取り出す
            If num <> -1 Then
                ColumnCodeVal = strText.Substring(num + 1)
                '貰ったindexに間違いがない場合（：が取れたら）表示文のコード:文字列から文字列部分を消す。
                tmp = strText.Replace(":" & ColumnCodeVal, "")
            Else
                tmp = strText
            End If
            CodeListValue = tmp
        Catch ex As Exception
            MsgBox(ex.Message + vbCrLf + ex.StackTrace)
        End Try
    End Function
#End Region
#Region "閉じる処理"
    ''' <summary>
    ''' Calls setLeaveEvent(False) on every text box and combo in grpDetail, visible or not,
    ''' matching by exact type name; any exception is swallowed so closing goes on.
    ''' </summary>
    Public Overrides Sub closingFunc()
        Try
            'イベントの復活
            Dim tmpText As New IT2CommonLib.IT2EXCtextBox
            Dim tmpComb As New IT2CommonLib.IT2EXCcmbBox
            For Each iControl As Object In Me.grpDetail.Controls
                Select Case iControl.GetType().ToString
                    Case tmpText.GetType().ToString
                        CType(iControl, IT2CommonLib.IT2EXCtextBox).setLeaveEvent(False)
                    Case tmpComb.GetType().ToString
                        CType(iControl, IT2CommonLib.IT2EXCcmbBox).setLeaveEvent(False)
                End Select
            Next
        Catch ex As Exception

        End Try
    End Sub
#End Region
    ''' <summary>
    ''' The handlers are detached while the base class moves to the previous page and refills the
    ''' controls, then attached again; an exception goes to the caller with the handlers still
    ''' detached.
    ''' </summary>
    Public Overrides Sub PageBefore()
        Try
            setAllHandle(False)
            MyBase.PageBefore()
            setAllHandle(True)
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' Same pattern as PageBefore for the next page: the handlers are detached around the base
    ''' refill and stay detached if it throws.
    ''' </summary>
    Public Overrides Sub PageNext()
        Try
            setAllHandle(False)
            MyBase.PageNext()
            setAllHandle(True)
        Catch ex As Exception
            Throw ex
        End Try
    End Sub
#End Region

End Class
