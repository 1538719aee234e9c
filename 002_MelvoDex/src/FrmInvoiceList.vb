' Lists billing rows for a payer and a start/end range, lets the user tick which rows to print,
' opens a correction dialog for a single row, and prints the ticked rows. GetListData loads
' listDataSet and listDataRowAry, and it marks every row PRINT = TRUE with a DISP caption. Fifteen
' checkboxes per page write the PRINT flag back into listDataRowAry, but only after a key or mouse
' press on a box has set MyisChange. Printing rebuilds the same search conditions, narrows them to
' the flagged key values, fetches a separate printDataSet and passes it to the print procedure.
Imports IT2ScreenCtl.clsScreenCtl
Imports IT2CommonLib.clsCommon
Imports IT2CommonLib.IT2EXHashTable
Imports IT2CommonLib.IT2EXCcmbBox
Imports IT2CommonLib.IT2EXCdpsBox
Imports IT2ShareInfo.clsShareinfo

Public Class FrmInvoiceList
    Inherits IT2ScreenCtl.FrmBaseListIP
#Region "内部変数"
    ''' <summary>
    ''' The fifteen row checkboxes of one page, keyed by control name; SetControlCollection fills it
    ''' before any handler setter loops over it.
    ''' </summary>
    Dim checkBoxList As Collection
    ''' <summary>
    ''' Rows fetched for printing, kept apart from listDataSet and refilled on each print.
    ''' </summary>
    Dim printDataSet As DataSet
    ''' <summary>
    ''' Set by a key or mouse press on a row checkbox and cleared after each CheckedChanged, so only
    ''' user-driven check changes reach the PRINT column.
    ''' </summary>
    Private MyisChange As Boolean = False
    ''' <summary>
    ''' Name of the per-row print flag column; its values are the strings CTRUE and CFALSE, not
    ''' Booleans.
    ''' </summary>
    Private Const CPRINT As String = "PRINT"
    ''' <summary>
    ''' Column added to every print row, carrying the selected end value.
    ''' </summary>
    Private Const CCUTOFFDAY As String = "CUTOFF_DAY"
    Private Const CTRUE As String = "TRUE"
    Private Const CFALSE As String = "FALSE"
#End Region
#Region "Constructor"
    Public Sub New()
        MyBase.New()

        'この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()

        'InitializeComponent() 呼び出しの後で初期化を追加します。

    End Sub

    Public Sub New(ByRef paraInfo As IT2ShareInfo.clsShareInfo)
        MyBase.New(paraInfo)

        'この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()

        'InitializeComponent() 呼び出しの後で初期化を追加します。
        Me.DISPLAY_ID = "DISP_FrmInvoiceList" '画面ＩＤ
        Me.DISPLAY_NAME = "FrmInvoiceList"    '画面名

    End Sub
#End Region

#Region "初期処理"
    ''' <summary>
    ''' Order matters: checkBoxList must be filled before the three handler setters loop over it,
    ''' and the print button stays disabled until a search returns rows.
    ''' </summary>
    Protected Overrides Sub OnLoad(ByVal e As System.EventArgs)
        Try
            MyBase.MakeInitDisplay()

            '印刷ボタンの設定：入力した検索条件によりデータあり（true)、なし（false）
            SetEnabled(ToolBarButton1, False)   '請求予定明細リスト印刷ボタン

            'コントロールの格納
            SetControlCollection()

            'チェックボックスの制御
            SetCheckedChangedHandle(True)
            SetKeyDownHandle(True)
            SetMouseDownHandle(True)
        Catch oExcept As Exception
            MsgBox("画面の作成に失敗しました" & vbCrLf & oExcept.Message & vbCrLf & oExcept.StackTrace, MsgBoxStyle.Exclamation, Me.Text)
        End Try
    End Sub
#End Region

#Region "請求予定明細編集Lｋ"
    ''' <summary>
    ''' Opens the correction dialog for the row whose detail button was pressed, then searches
    ''' again. The group is disabled and isDetailes cleared while the dialog is open, so a second
    ''' press cannot start another dialog.
    ''' </summary>
    Public Overrides Sub btnColA_Click(sender As Object, e As EventArgs)
        '詳細ボタン押下

        Try
            grpClaimList.Enabled = False

            If isDetailes = True Then

                '他に起動していない場合のみ

                isDetailes = False

                Dim btn As Button = CType(sender, Button)
                ' Removing the button's Tag from its Name leaves the row suffix, for example "3",
                ' which locates the key textbox txtColB3 on the same line.
                Dim btnIndexStr As String = btn.Name.Replace(btn.Tag, "")


                Dim str As Object = scr.getGroupObject(grpClaimList.Name, "txtColB" & btnIndexStr)
                ' Builds a DataTable filter of the form column = 'value' on the column bound to
                ' txtColB, so retDataRow receives every list row with that key.
                Dim WHash_str As String = scr.getGroupBindDBColumnName("txtColB") & " = '" & str.text & "'"

                Dim retDataRow As DataRow() = listDataSet.Tables(0).Select(WHash_str)

                Dim endFLG As Boolean

                ' endFLG tells the dialog whether the chosen end value equals endDate.
                If cmbEnd.SelectedItem = endDate Then
                    endFLG = True
                Else
                    endFLG = False
                End If

                Dim oFrmInvoiceCorrect As New FrmInvoiceCorrect(info, cmbPayerCd.Text, str.text, cmbStart.Text, cmbEnd.Text, endFLG, retDataRow)
                ' ShowDialog blocks until the dialog closes, and only then is the form re-enabled
                ' and the dialog disposed.
                oFrmInvoiceCorrect.ShowDialog() : Me.Enabled = True
                oFrmInvoiceCorrect.Dispose()

                isDetailes = True
                grpClaimList.Enabled = True

                ' Runs the search again so that changes made in the dialog appear in the list.
                SearchButtonClick()

            End If
        Catch oExcept As Exception
            MsgBox("画面の作成に失敗しました" & vbCrLf & oExcept.Message & vbCrLf & oExcept.StackTrace, MsgBoxStyle.Exclamation, Me.Text)
        End Try

    End Sub
#End Region
#Region "初期処理"
    ''' <summary>
    ''' Runs the base reset, then disables the print button again, because a cleared screen has no
    ''' rows to print.
    ''' </summary>
    Public Overrides Sub FormInitialize()
        Try
            MyBase.FormInitialize()

            '印刷ボタンの設定：入力した検索条件によりデータあり（true)、なし（false）
            SetEnabled(ToolBarButton1, False)   '請求予定明細リスト印刷ボタン

        Catch oExcept As Exception
            '例外が発生した時の処理
            Throw New Exception(oExcept.Message)
        End Try
    End Sub
#End Region

#Region "コントロールの格納"
    Private Sub SetControlCollection()
        Try
            '請求予定明細のコントロールを格納
            Me.checkBoxList = New Collection
            checkBoxList.Add(Me.chkColI1, Me.chkColI1.Name)
            checkBoxList.Add(Me.chkColI2, Me.chkColI2.Name)
            checkBoxList.Add(Me.chkColI3, Me.chkColI3.Name)
            checkBoxList.Add(Me.chkColI4, Me.chkColI4.Name)
            checkBoxList.Add(Me.chkColI5, Me.chkColI5.Name)
            checkBoxList.Add(Me.chkColI6, Me.chkColI6.Name)
            checkBoxList.Add(Me.chkColI7, Me.chkColI7.Name)
            checkBoxList.Add(Me.chkColI8, Me.chkColI8.Name)
            checkBoxList.Add(Me.chkColI9, Me.chkColI9.Name)
            checkBoxList.Add(Me.chkColI10, Me.chkColI10.Name)
            checkBoxList.Add(Me.chkColI11, Me.chkColI11.Name)
            checkBoxList.Add(Me.chkColI12, Me.chkColI12.Name)
            checkBoxList.Add(Me.chkColI13, Me.chkColI13.Name)
            checkBoxList.Add(Me.chkColI14, Me.chkColI14.Name)
            checkBoxList.Add(Me.chkColI15, Me.chkColI15.Name)
        Catch oExcept As Exception
            '例外が発生した時の処理
            Throw New Exception(oExcept.Message)
        End Try
    End Sub
#End Region

#Region "検索ボタン押下時処理"
    ''' <summary>
    ''' Runs the base search, then enables the print button when listDataRowAry holds one or more
    ''' rows; any failure shows the message and disposes the form.
    ''' </summary>
    Public Overrides Sub SearchButtonClick()
        Try
            MyBase.SearchButtonClick()

            '検索結果を元に印刷ボタンの使用可否を確認
            If listDataRowAry.Length >= 1 Then
                'リスト印刷ボタンを使用可
                SetEnabled(ToolBarButton1, True)   '請求予定明細リスト印刷ボタン
            End If

        Catch oExcept As Exception
            MsgBox("画面の作成に失敗しました" & vbCrLf & oExcept.Message & vbCrLf & oExcept.StackTrace, MsgBoxStyle.Exclamation, Me.Text)
            Me.Dispose()
        End Try
    End Sub
#End Region

#Region "データの照会"
    ''' <summary>
    ''' Builds WHERE conditions from the payer combo and the start/end range, loads listDataSet, and
    ''' adds two string columns: DISP holds the detail button caption and PRINT the print flag, set
    ''' to CTRUE on every row so that all rows are printed unless the user unticks them.
    ''' </summary>
    Public Overrides Sub GetListData()
        Try
            ' WHEREハッシュと表示用コード・名称のテーブル作る
            Dim ListDataHash As New IT2CommonLib.IT2EXHashTable
            listHash = New IT2CommonLib.IT2EXHashTable
            scr.setDBWhereHashWithComboBox(cmbPayerCd, listHash, "")
            scr.setDBWhereHashWithComboBoxFromTo(cmbStart, cmbEnd, listHash)
            If info.CREDITSALE_MODE = 0 Then
                ' When CREDITSALE_MODE is 0, rows whose configured column equals "0" are excluded;
                ' the column name comes from the screen's extra settings.
                listHash.Add(scr.getExtraValue("ACCEPT_ADD_WHERE_COLUMN"), "0", " <> ")    ' 前受け等は表示しない
            End If
            scr.setGroupDBData(grpClaimList.Name, listHash)

            '表示用内容確保
            scr.setDBWhereHashWithComboBox(cmbPayerCd, ListDataHash, "")

            'DB参照でDataSet取得
            scr.getGroupDBDataSet(listDataSet, grpClaimList.Name)
            'DataSetに空カラムを追加

            listDataSet.Tables(0).Columns.Add("DISP", Type.GetType("System.String"))

            '印刷対象区分列追加
            listDataSet.Tables(0).Columns.Add(CPRINT, Type.GetType("System.String"))

            ' The checkbox index arithmetic in CheckBox_CheckedChanged relies on this row order.
            listDataRowAry = listDataSet.Tables(0).Select()
            '中身を詰める
            For Each row As DataRow In listDataRowAry
                row("DISP") = "詳細"
                row(CPRINT) = CTRUE
            Next
        Catch oExcept As Exception
            '例外が発生した時の処理
            Throw New Exception("LISTデータ取得失敗" & vbCrLf & oExcept.Message)
        End Try

    End Sub
#End Region

#Region "CheckedChangedハンドルの設定"
    ''' <summary>
    ''' setMode True attaches the handler to every box in checkBoxList and False detaches it;
    ''' SetKeyDownHandle and SetMouseDownHandle follow the same pattern.
    ''' </summary>
    Private Sub SetCheckedChangedHandle(ByVal setMode As Boolean)
        Try
            For Each obAmount As CheckBox In checkBoxList
                If setMode = True Then
                    AddHandler obAmount.CheckedChanged, AddressOf Me.CheckBox_CheckedChanged
                Else
                    RemoveHandler obAmount.CheckedChanged, AddressOf Me.CheckBox_CheckedChanged
                End If
            Next
        Catch oExcept As Exception
            '例外が発生した時の処理
            Throw New Exception(oExcept.Message)
        End Try
    End Sub
#End Region
#Region "ChechBoxのCheckedChanged時処理"
    ''' <summary>
    ''' Copies a checkbox's state into the PRINT column of its row, but only when MyisChange marks
    ''' the change as user-driven.
    ''' </summary>
    Private Sub CheckBox_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs)
        Try
            If MyisChange = True Then

                Dim index As Integer
                If IsNumeric(sender.Name.Replace(sender.tag, String.Empty)) Then
                    ' Row index = box number + (current page - 1) * 15 - 1; for example, box 3 on
                    ' page 2 gives 3 + 15 - 1 = 17, the eighteenth row of listDataRowAry.
                    index = Convert.ToInt32((System.Decimal.Subtract(System.Decimal.Add(CInt(sender.Name.Replace(sender.tag, String.Empty)), System.Decimal.Multiply(txtPageNow.ValueText - 1, 15)), 1)))
                Else
                    MsgBox("データの取得に失敗しました", MsgBoxStyle.Exclamation, Me.Text)
                    Exit Sub
                End If

                If CType(sender, CheckBox).Checked = True Then
                    listDataRowAry(index).Item(CPRINT) = CTRUE
                Else
                    listDataRowAry(index).Item(CPRINT) = CFALSE
                End If

            End If

            ' Cleared even when nothing was updated, so the next change is ignored unless another
            ' key or mouse press comes first.
            MyisChange = False

        Catch oExcept As Exception
            '例外が発生した時の処理
            Throw New Exception(oExcept.Message)
        End Try
    End Sub
#End Region

#Region "キーダウンハンドルの設定"
    Private Sub SetKeyDownHandle(ByVal setMode As Boolean)
        Try
            For Each obAmount As CheckBox In checkBoxList
                If setMode = True Then
                    AddHandler obAmount.KeyDown, AddressOf Me.DetailKeyDown
                Else
                    RemoveHandler obAmount.KeyDown, AddressOf Me.DetailKeyDown
                End If
            Next
        Catch oExcept As Exception
            '例外が発生した時の処理
            Throw New Exception(oExcept.Message)
        End Try
    End Sub
#End Region
#Region "マウスクリックハンドルの設定"
    Private Sub SetMouseDownHandle(ByVal setMode As Boolean)
        Try
            For Each obAmount As CheckBox In checkBoxList
                If setMode = True Then
                    AddHandler obAmount.MouseDown, AddressOf Me.DetailMouseDown
                Else
                    RemoveHandler obAmount.MouseDown, AddressOf Me.DetailMouseDown
                End If
            Next
        Catch oExcept As Exception
            '例外が発生した時の処理
            Throw New Exception(oExcept.Message)
        End Try
    End Sub
#End Region

    ''' <summary>
    ''' A key press on a row checkbox marks the CheckedChanged that follows as user-driven.
    ''' </summary>
    Private Sub DetailKeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        MyisChange = True
    End Sub

    ''' <summary>
    ''' A mouse press on a row checkbox does the same.
    ''' </summary>
    Private Sub DetailMouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        MyisChange = True
    End Sub

    ''' <summary>
    ''' Print flow: confirm that flagged rows exist, pick the template, fetch printDataSet, load it
    ''' into the print procedure, then start output; each step stops the flow on failure.
    ''' </summary>
    Private Sub ToolBar2_ButtonClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles ToolBar2.ButtonClick
        Dim printProc As SelsaRex.clsPrintOutProc
        Try
            '印刷対象件数の確認
            If listDataSet.Tables(0).Select("PRINT = " & CTRUE).Length = 0 Then
                MsgBox("印刷対象データが選択されていません", MsgBoxStyle.Information, Me.Text)
            Else
                '印刷Proc生成
                printProc = New SelsaRex.clsPrintOutProc(info)

                '雛形選択("INVOICE_PLAN_DETAILS")
                If printProc.initPrint("INVOICE_PLAN_DETAILS") = False Then
                    MsgBox("印刷処理に失敗しました" & vbCrLf & printProc.ERR_MSG, MsgBoxStyle.OkOnly, Nothing)
                Else
                    'DataSetの作成
                    If makeListDataSet(printProc) = False Then
                        Exit Sub
                    End If

                    ' An empty fetch is reported as no data instead of being printed.
                    If printDataSet.Tables(0).Rows.Count = 0 Then
                        MsgBox("該当データは存在しません", MsgBoxStyle.Information, Me.Text)
                    Else
                        If makeXsdDs(printProc) = False Then
                            Exit Sub
                        End If
                        ' Output runs only after makeXsdDs has succeeded.
                        If printProc.startPrintOut(True, True) = False Then
                            MsgBox(printProc.ERR_MSG, MsgBoxStyle.OkOnly, Nothing)
                            Exit Sub
                        End If
                    End If
                End If
            End If
        Catch oExcept As Exception
            MsgBox("印刷処理に失敗しました" & vbCrLf & oExcept.Message & vbCrLf & oExcept.StackTrace, MsgBoxStyle.Exclamation, DISPLAY_NAME)
        End Try
    End Sub

    ''' <summary>
    ''' Fetches printDataSet through the print procedure using the conditions from makeSQLWhere,
    ''' then stamps each row with the cutoff value.
    ''' </summary>
    Public Overridable Function makeListDataSet(ByRef printProc As SelsaRex.clsPrintOutProc) As Boolean
        Try
            Dim WHash As IT2CommonLib.IT2EXHashTable = New IT2CommonLib.IT2EXHashTable
            Dim whereShipLoc As String
            If makeSQLWhere(WHash, whereShipLoc) = False Then
                Return False
            End If

            If printProc.getDBdata(printDataSet, True, True, WHash, whereShipLoc) = False Then
                MsgBox("印刷処理に失敗しました" & vbCrLf & printProc.ERR_MSG, MsgBoxStyle.OkOnly, Nothing)
                Return False
            End If

            ' Every printed row gets the same CUTOFF_DAY, taken from the currently selected end
            ' value.
            printDataSet.Tables(0).Columns.Add(CCUTOFFDAY, Type.GetType("System.String"))
            For Each row As DataRow In printDataSet.Tables(0).Rows
                row(CCUTOFFDAY) = cmbEnd.SelectedItem
            Next
            Return True
        Catch oExcept As Exception
            MsgBox("印刷処理に失敗しました" & vbCrLf & oExcept.Message & vbCrLf & oExcept.StackTrace, MsgBoxStyle.Exclamation, Me.DISPLAY_NAME)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Fills WHash with the same payer, range and mode conditions as GetListData and returns,
    ''' through whereShipLoc, an extra clause limited to the flagged rows.
    ''' </summary>
    Public Overridable Function makeSQLWhere(ByRef WHash As IT2CommonLib.IT2EXHashTable, ByRef whereShipLoc As String) As Boolean
        Try
            Dim columnName As String = scr.getGroupBindDBColumnName("txtColB")    '売上番号
            Dim strTemp As String       ' 一時領域

            scr.setDBWhereHashWithComboBox(cmbPayerCd, WHash, "")
            scr.setDBWhereHashWithComboBoxFromTo(cmbStart, cmbEnd, WHash)

            If info.CREDITSALE_MODE = 0 Then
                WHash.Add(scr.getExtraValue("ACCEPT_ADD_WHERE_COLUMN"), "0", " <> ")    ' 前受け等は表示しない
            End If

            ' Collects the key of each flagged row into an OR list with single quotes doubled;
            ' keys A1 and B'2 give " WHERE (col='A1' OR col='B''2'". whereShipLoc arrives
            ' unassigned, and VB compares Nothing as equal to String.Empty, so the first flagged
            ' key opens the clause.
            For Each row As DataRow In Me.listDataRowAry
                If row(CPRINT) = CTRUE Then
                    strTemp = Replace(CStr(row(columnName)), "'", "''")

                    If whereShipLoc = String.Empty Then
                        whereShipLoc = " WHERE (" & columnName & "='" & strTemp & "'"
                    Else
                        whereShipLoc &= " OR " & columnName & "='" & strTemp & "'"
                    End If
                End If
            Next
            ' With no flagged row, the result would be only ")", a case ToolBar2_ButtonClick
            ' prevents by checking for flagged rows first.
            whereShipLoc &= ")"

            Return True
        Catch oExcept As Exception
            MsgBox("印刷処理に失敗しました" & vbCrLf & oExcept.Message & vbCrLf & oExcept.StackTrace, MsgBoxStyle.Exclamation, Me.DISPLAY_NAME)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Passes printDataSet to setXsdDsFromSimgleDs; it must run after makeListDataSet and before
    ''' startPrintOut, and a False result shows the procedure's ERR_MSG and stops printing.
    ''' </summary>
    Public Overridable Function makeXsdDs(ByRef printProc As SelsaRex.clsPrintOutProc) As Boolean
        Try
            If printProc.setXsdDsFromSimgleDs(printDataSet) = False Then
                MsgBox("印刷処理に失敗しました" & vbCrLf & printProc.ERR_MSG, MsgBoxStyle.OkOnly, Nothing)
                Return False
            End If
            Return True
        Catch oExcept As Exception
            MsgBox("印刷処理に失敗しました" & vbCrLf & oExcept.Message & vbCrLf & oExcept.StackTrace, MsgBoxStyle.Exclamation, Me.DISPLAY_NAME)
            Return False
        End Try
    End Function

End Class
