' Shows a grid of pack quantities grouped by two key columns, built from the flagged rows of a
' DataSet the caller passes in, and lets the user edit one quantity per group. The key and
' quantity column names are read from the screen's extra values. getListData builds the groups,
' ListDataShow sorts them and binds them to the grid, and the cell-edit handler validates each
' entry into dsDispData and recomputes the total. SaveProc writes each group's quantity back into
' the caller's rows, and ListDataClear restores the snapshot held in dsDefList. The Load handler
' must create scr before any other method, because all of them read extra values through it.
Imports IT2ShareInfo

Public Class FrmV7PackQuantInput

    Private DISPLAY_ID As String = "DISP_FrmV7PackQuantInput"
    Private DISPLAY_NAME As String = "FrmV7PackQuantInput"

    '一覧定数
    Private Const MRDataGridName As String = "MrTmpl_List1"
    ''' <summary>
    ''' Only source rows where this column is not null are taken into the grouping.
    ''' </summary>
    Private Const COL_CHK_FLAG As String = "CHECK_FLAG"

    '画面クラス
    Private scr As IT2ScreenCtl.clsScreenCtl
    '共通クラス
    Private info As clsShareInfo
    'MultiRow
    Private MyDefaultTemplate As GrapeCity.Win.MultiRow.Template

    ''' <summary>
    ''' Filter expression from the caller. When it is empty, only the flag condition applies;
    ''' otherwise it is ANDed with that condition.
    ''' </summary>
    Private strWhere As String = String.Empty

    '表示モード
    Private viewMode As Integer
    '一覧ﾃﾞｰﾀ
    Private dsList As DataSet
    ''' <summary>
    ''' Working copy of the groups; the grid edits change it, and SaveProc reads from it.
    ''' </summary>
    Private dsDispData As DataSet
    ''' <summary>
    ''' Snapshot of the groups taken right after loading, used by cancel to undo the edits.
    ''' </summary>
    Private dsDefList As DataSet

    '参照テーブル列名
    Private Const colName1 As String = "OL_FINL_DELV"
    ''' <summary>
    ''' PACK_QUANT holds the single editable quantity of a group.
    ''' </summary>
    Private Const colName2 As String = "PACK_QUANT"
    ''' <summary>
    ''' LIST_COUNT counts how many source rows fell into the group.
    ''' </summary>
    Private Const colName3 As String = "LIST_COUNT"

    '初期処理
    Public Sub New(ByRef paraInfo As clsShareInfo, ByRef paraDs As DataSet, ByVal editWhere As String, ByVal paraMode As Integer)

        ' These fields are stored before InitializeComponent. dsList keeps the reference to the
        ' caller's DataSet, so the writes in SaveProc are visible to the caller.
        info = paraInfo
        strWhere = editWhere
        viewMode = paraMode
        dsList = paraDs
        InitializeComponent()

    End Sub
    '初期処理
    Private Sub FrmV7PackQuantInput_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' Any failure during setup shows the error and disposes the form.
        Try
            'クラス生成
            scr = New IT2ScreenCtl.clsScreenCtl(info.DBECTL, info.CHAIN_CODE, info.USER_CODE)

            'コントロール等の初期設定
            scr.initScreen(IO.Path.Combine(info.DIR_CHAIN_XML, DISPLAY_ID & ".xml"))

            'タイトル
            Me.Text = scr.getMyTitle()
            'コントロールの初期化
            scr.setSimpleObjectProperty(lblTotal1.Name, lblTotal1)                      'ラベル①
            scr.setSimpleObjectProperty(lblTotal2.Name, lblTotal2)                      'ラベル②
            scr.setSimpleObjectProperty(txtTotal1.Name, txtTotal1)                      'テキストボックス①
            scr.setSimpleObjectProperty(txtTotal2.Name, txtTotal2)                      'テキストボックス②

            ' The template designed on the grid is handed to setMultiRow together with the view
            ' mode as a string.
            MyDefaultTemplate = GcMultiRow1.Template

            '明細の表示設定(MultiRowの設定)
            scr.setMultiRow(GcMultiRow1, MyDefaultTemplate, DataSet1.Tables(0), MRDataGridName, viewMode.ToString)

            Call ListDataShow()

            ' View mode 1 is display only: saving and cancelling are hidden here, and F4 is
            ' ignored in ProcessCmdKey.
            If viewMode = 1 Then
                ToolBar1.Visible = False    '保存
                ToolBar2.Visible = False    '取消
            End If

            info.setProcHistory(Me.Text, "画面開始", 0)

        Catch ex As Exception
            MsgBox("画面の作成に失敗しました" & vbCrLf & ex.Message & vbCrLf & ex.StackTrace, MsgBoxStyle.Critical, Me.Text)
            Me.Dispose()
        End Try

    End Sub

    ''' <summary>
    ''' 一覧表示
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub ListDataShow()
        Dim DrResult() As DataRow = Nothing
        Dim varColName1 As String
        Dim varColName2 As String
        Try
            varColName1 = scr.getExtraValue("FINL_DELV_CD")
            varColName2 = scr.getExtraValue("SECTION_CD")
            dsDispData = getListData()
            ' Copy duplicates both structure and data, so later edits to dsDispData leave this
            ' snapshot unchanged.
            dsDefList = dsDispData.Copy

            ' When there are no groups, the grid is cleared and binding is skipped; the totals
            ' were already set to 0 by getListData.
            If dsDispData.Tables(0).Rows.Count = 0 Then
                DataSet1.Tables("Table1").Clear()
                MsgBox("該当データがありません", MsgBoxStyle.Information, Me.Text)
                Exit Sub
            End If

            'ソート
            DrResult = dsDispData.Tables(0).Select(String.Empty, varColName1 & ", " & varColName2)

            '明細の表示
            scr.setGirdDataBind(MRDataGridName, DataSet1.Tables("Table1"), DrResult, viewMode.ToString)

        Catch ex As Exception
            ' The wrapped exception propagates to the caller's handler, which shows it and
            ' disposes the form.
            Throw New Exception("一覧表示に失敗しました：ListDataShow" & vbCrLf & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' 一覧データ取得
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function getListData() As DataSet

        Try
            Dim dsResult As New DataSet
            Dim drResult() As DataRow = Nothing

            Dim varColName1 As String
            Dim varColName2 As String
            Dim varColName3 As String

            Dim varTotal As Integer = 0
            Dim varListCount As Integer = 0

            varColName1 = scr.getExtraValue("FINL_DELV_CD")
            varColName2 = scr.getExtraValue("SECTION_CD")
            varColName3 = scr.getExtraValue("PACK_QUANT_COL")

            'ﾃｰﾌﾞﾙ追加
            dsResult.Tables.Add("Table1")

            'ﾃｰﾌﾞﾙにｶﾗﾑ追加
            With dsResult.Tables(0).Columns
                ' Column layout of a group row: the first key, OL_FINL_DELV, the second key, the
                ' quantity and the source-row count.
                .Add(New DataColumn(varColName1, GetType(String)))
                .Add(New DataColumn(colName1, GetType(String)))
                .Add(New DataColumn(varColName2, GetType(String)))
                .Add(New DataColumn(colName2, GetType(Integer)))
                .Add(New DataColumn(colName3, GetType(Integer)))
            End With

            'データの取得
            If strWhere = String.Empty Then
                ' Source rows are sorted by the first key only; the display order is set again
                ' later in ListDataShow.
                drResult = dsList.Tables(0).Select(COL_CHK_FLAG & " IS NOT NULL", varColName1)
            Else
                drResult = dsList.Tables(0).Select(strWhere & " AND (" & COL_CHK_FLAG & " IS NOT NULL" & ")", varColName1)
            End If

            ' Groups the rows by the key pair, and only the first row of each pair supplies its
            ' quantity. For example, rows A/1 qty 5, A/1 qty 7 and A/2 null give A/1 = 5 with
            ' count 2 and A/2 = null with count 1, so total 5 and rows 3.
            For Each dr As DataRow In drResult
                With dsResult.Tables(0)
                    Dim drList() As DataRow = Nothing
                    ' Looks for an existing group with the same two key values in the table being
                    ' built.
                    drList = .Select(varColName1 & " = '" & GetStringItem(dr(varColName1)) & _
                                     "' AND " & varColName2 & " = '" & GetStringItem(dr(varColName2)) & "'")
                    If drList.Length = 0 Then
                        Dim drSet As DataRow = .NewRow
                        drSet(varColName1) = GetStringItem(dr(varColName1))
                        drSet(colName1) = GetStringItem(dr(colName1))
                        drSet(varColName2) = GetStringItem(dr(varColName2))
                        If IsDBNull(dr(varColName3)) Then
                            drSet(colName2) = DBNull.Value
                        Else
                            drSet(colName2) = GetIntegerItem(dr(varColName3))
                            varTotal += GetIntegerItem(dr(varColName3))
                        End If
                        drSet(colName3) = 1
                        .Rows.Add(drSet)
                    Else
                        ' For a repeated key pair, only the count grows; that row's quantity is
                        ' neither stored nor added to the total.
                        drList(0)(colName3) = GetIntegerItem(drList(0)(colName3)) + 1
                    End If
                    ' Counts every source row, not every group, so txtTotal2 shows rows and not
                    ' grid lines.
                    varListCount += 1
                End With
            Next

            'Total表示
            txtTotal1.Text = varTotal.ToString
            txtTotal2.Text = varListCount.ToString

            'リスト戻し
            Return dsResult

        Catch ex As Exception
            Throw New Exception("一覧データ取得に失敗しました：getListData" & vbCrLf & ex.Message)
        End Try

    End Function

    ''' <summary>
    ''' IT2ossBase.ToolBar ClickEvent
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub ToolBar_ButtonClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles ToolBar3.ButtonClick, ToolBar1.ButtonClick, ToolBar2.ButtonClick

        Try
            'ボタン別処理
            Select Case CType(sender, ToolBar).Name
                Case ToolBar1.Name
                    SaveProc()
                Case ToolBar2.Name
                    ListDataClear()
                Case ToolBar3.Name
                    Me.Close()
            End Select

        Catch ex As Exception
            ' If saving or cancelling throws, the message is shown and the form is disposed.
            MsgBox("画面の作成に失敗しました" & vbCrLf & ex.Message & vbCrLf & ex.StackTrace, MsgBoxStyle.Critical, Me.Text)
            Me.Dispose()
        End Try

    End Sub

    ''' <summary>
    ''' IT2ossMultiRow.FormattedValueChanged Event
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub MultiRow_FormattedValueChanged(ByVal sender As Object, ByVal e As GrapeCity.Win.MultiRow.CellEventArgs) Handles GcMultiRow1.CellEditedFormattedValueChanged
        Dim intIndex As Integer
        Dim drDisp() As DataRow
        Dim varColName1 As String
        Dim varColName2 As String
        Dim varValue1 As String
        Dim varValue2 As String

        Try
            intIndex = 0
            varColName1 = scr.getExtraValue("FINL_DELV_CD")
            varColName2 = scr.getExtraValue("SECTION_CD")
            ' The key pair of the edited grid row is read from its bound columns ColKey1 and
            ' Column2 and used to find the matching working row.
            varValue1 = GetStringItem(DataSet1.Tables(0).Rows(e.RowIndex)("ColKey1"))
            varValue2 = GetStringItem(DataSet1.Tables(0).Rows(e.RowIndex)("Column2"))

            drDisp = dsDispData.Tables(0).Select(varColName1 & "='" & varValue1 & "' AND " & varColName2 & "='" & varValue2 & "'")
            If drDisp.Length > 0 Then
                intIndex = dsDispData.Tables(0).Rows.IndexOf(drDisp(0))
            End If

            'カレント行の処理
            If TypeOf GcMultiRow1.CurrentCell Is GrapeCity.Win.MultiRow.TextBoxCell Then
                Dim strValue As String = ""
                Dim intValue As Integer = 0
                Dim intTotal As Integer = 0

                If IsNothing(GcMultiRow1.CurrentCell.EditedFormattedValue) = False Then
                    strValue = CType(GcMultiRow1.CurrentCell.EditedFormattedValue, String)
                End If

                If strValue <> String.Empty Then

                    '小数点チェック
                    If Mid(strValue, Len(strValue), 1) = "." Then
                        MsgBox("小数は入力できません", MsgBoxStyle.Exclamation, Text)
                        Call GcMultiRow1.CancelEdit()
                        Exit Sub
                    End If

                    'マイナスチェック
                    If InStr(strValue, "-", CompareMethod.Text) > 0 Then
                        MsgBox("マイナスは入力できません", MsgBoxStyle.Exclamation, Text)
                        Call GcMultiRow1.CancelEdit()
                        Exit Sub
                    End If

                    ' TryParse rejects non-numeric text and values beyond the Integer range, and
                    ' the edit is cancelled.
                    If Not Integer.TryParse(strValue, intValue) Then
                        MsgBox("許可されていない文字列が入力されました" & vbCrLf & _
                               "この項目は数値のみ入力できます", MsgBoxStyle.Exclamation, Text)
                        Call GcMultiRow1.CancelEdit()
                        Exit Sub
                    End If
                End If

                ' Clearing the cell stores DBNull, which then counts as 0 in the total.
                If strValue = String.Empty Then
                    intValue = 0
                    dsDispData.Tables(0).Rows(intIndex)(colName2) = DBNull.Value
                Else
                    intValue = GetIntegerItem(strValue)
                    dsDispData.Tables(0).Rows(intIndex)(colName2) = intValue
                End If
                ' Marks the row unchanged so the stored value becomes its current and original
                ' state.
                dsDispData.Tables(0).Rows(intIndex).AcceptChanges()

                'Total算出
                intTotal = 0
                ' The total is recomputed over all groups, with null read as 0; for example, 5,
                ' null and 3 give 8.
                For Each dr As DataRow In dsDispData.Tables(0).Rows
                    intTotal += GetIntegerItem(dr(colName2))
                Next
                txtTotal1.Text = intTotal

            End If

        Catch ex As Exception
            ' Unlike the toolbar handlers, an error here leaves the form open.
            MsgBox("画面の作成に失敗しました" & vbCrLf & ex.Message & vbCrLf & ex.StackTrace, MsgBoxStyle.Critical, Me.Text)
        End Try

    End Sub

    ''' <summary>
    ''' 保存処理
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub SaveProc()
        Dim varColName1 As String
        Dim varColName2 As String
        Dim varPackQty As String
        Try
            varColName1 = scr.getExtraValue("FINL_DELV_CD")
            varColName2 = scr.getExtraValue("SECTION_CD")
            varPackQty = scr.getExtraValue("PACK_QUANT_COL")

            'MultiRow End Edit
            Call GcMultiRow1.EndEdit()

            'MultiRowの入力エラー状態を取得
            If GcMultiRow1.ValidateError = True Then
                MsgBox("入力エラーが存在します" & vbCrLf & _
                       "エラー箇所を修正してください", MsgBoxStyle.Exclamation, Text)
                Exit Sub
            End If

            '項目セット
            With dsDispData.Tables(0)
                ' Each group's quantity is written to every matching source row, so a group with
                ' count 2 and quantity 9 sets both of its rows to 9.
                For Each dr As DataRow In .Rows
                    Dim varValue1 As String = GetStringItem(dr(varColName1))
                    Dim varValue2 As String = GetStringItem(dr(varColName2))
                    Dim intIndex As Integer = 0
                    Dim drList() As DataRow = Nothing

                    ' The match uses the key pair alone, without the flag column or strWhere.
                    drList = dsList.Tables(0).Select(varColName1 & "='" & varValue1 & "' AND " & varColName2 & "='" & varValue2 & "'")
                    If drList.Length > 0 Then
                        For Each drLine As DataRow In drList
                            intIndex = dsList.Tables(0).Rows.IndexOf(drLine)
                            If IsDBNull(dr(colName2)) Then
                                dsList.Tables(0).Rows(intIndex)(varPackQty) = DBNull.Value
                            Else
                                dsList.Tables(0).Rows(intIndex)(varPackQty) = GetIntegerItem(dr(colName2))
                            End If
                        Next
                    End If
                Next
            End With

            ' The form closes only after every row has been written; on an exception it stays open
            ' for the caller's handler.
            Me.Close()
        Catch ex As Exception
            Throw New Exception("保存処理に失敗しました：SaveProc" & vbCrLf & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' 取消処理
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub ListDataClear()
        Dim varColName1 As String
        Dim varColName2 As String

        Try
            varColName1 = scr.getExtraValue("FINL_DELV_CD")
            varColName2 = scr.getExtraValue("SECTION_CD")

            ' With an empty snapshot, the grid is left as it is.
            If dsDefList.Tables(0).Rows.Count > 0 Then
                'ソート
                Dim drResult() As DataRow = dsDefList.Tables(0).Select(String.Empty, varColName1 & ", " & varColName2)
                '明細の表示
                scr.setGirdDataBind(MRDataGridName, DataSet1.Tables("Table1"), drResult, viewMode.ToString)
            End If

            ' The working copy is replaced with a new copy of the snapshot, so dsDefList stays
            ' intact for repeated cancels.
            dsDispData = New DataSet
            dsDispData = dsDefList.Copy

            Dim intTotal As Integer = 0
            For Each dr As DataRow In dsDispData.Tables(0).Rows
                intTotal += GetIntegerItem(dr(colName2))
            Next
            ' Only the quantity total is refreshed; the row count in txtTotal2 does not change
            ' with edits.
            txtTotal1.Text = intTotal

        Catch ex As Exception
            Throw New Exception("取消処理に失敗しました：ListDataClear" & vbCrLf & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' 文字列取得
    ''' </summary>
    ''' <param name="obj"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function GetStringItem(ByVal obj As Object) As String
        ' Returns an empty string for DBNull or when ToString throws.
        GetStringItem = String.Empty

        Try
            If (IsDBNull(obj) = True) Then
                Return String.Empty
            End If

            GetStringItem = obj.ToString

        Catch ex As Exception
            GetStringItem = String.Empty
        End Try

    End Function

    ''' <summary>
    ''' 整数取得
    ''' </summary>
    ''' <param name="obj"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function GetIntegerItem(ByVal obj As Object) As Integer
        ' Returns 0 for DBNull, text that is not an integer, or any failure; for example "12"
        ' gives 12 and "abc" gives 0.
        GetIntegerItem = 0

        Try
            Dim intValue As Integer = 0
            If (IsDBNull(obj) = True) Then
                Return 0
            End If

            If Integer.TryParse(obj, intValue) = True Then
                Return intValue
            Else
                Return 0
            End If

        Catch ex As Exception
            GetIntegerItem = 0
        End Try

    End Function

    ''' <summary>
    ''' ProcessCmdKey Override
    ''' </summary>
    ''' <param name="msg"></param>
    ''' <param name="keyData"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Protected Overrides Function ProcessCmdKey(ByRef msg As System.Windows.Forms.Message, ByVal keyData As System.Windows.Forms.Keys) As Boolean
        Try
            ' Key preview is turned off while a key is handled and turned back on in Finally.
            Me.KeyPreview = False
            Select Case keyData
                Case Keys.F4
                    ' F4 is consumed even in view mode 1, but it saves only in other modes.
                    If viewMode <> 1 Then KEY_F4_Press()
                    Return True
                Case Keys.F9
                    ' F9 restores the snapshot in every mode, including view mode 1.
                    KEY_F9_Press()
                    Return True
                Case Keys.F12
                    Me.Close()
                    Return True
                Case Else
                    ' Other keys get the form's standard handling.
                    Return MyBase.ProcessCmdKey(msg, keyData)
            End Select

        Catch ex As Exception
            ' After an error the function returns the default False, so the key is passed on to
            ' normal processing.
            MsgBox("画面処理に失敗しました" & vbCrLf & ex.Message & vbCrLf & ex.StackTrace, MsgBoxStyle.Critical, Me.Text)
        Finally
            Me.KeyPreview = True
        End Try
    End Function

    ''' <summary>
    ''' F4Key
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub KEY_F4_Press()
        Try
            ' SaveProc rethrows its failures, so they are shown here and the form is disposed.
            SaveProc()
        Catch ex As Exception
            MsgBox("画面の作成に失敗しました" & vbCrLf & ex.Message & vbCrLf & ex.StackTrace, MsgBoxStyle.Critical, Me.Text)
            Me.Dispose()
        End Try
    End Sub
    ''' <summary>
    ''' F9Key
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub KEY_F9_Press()
        Try
            ' Cancel failures are handled the same way as save failures.
            ListDataClear()
        Catch ex As Exception
            MsgBox("画面の作成に失敗しました" & vbCrLf & ex.Message & vbCrLf & ex.StackTrace, MsgBoxStyle.Critical, Me.Text)
            Me.Dispose()
        End Try
    End Sub

End Class
