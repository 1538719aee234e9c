''' <summary>
''' Lists order shipments for a date range, loading grid rows through the shared scr helper and
''' narrowing them with five filter combos. SearchButtonClick either stores the typed dates and
''' rebuilds the combos, or, on a re-search, writes the stored dates back and reapplies the current
''' combo choices through whereComboSearch. Any combo change also runs whereComboSearch, which
''' combines the combo conditions, a status condition picked from cboWhere5 and the date range into
''' AddWHash, then reloads the rows. After each load, SetStatus rewrites every row's bound status
''' column as "code:name", the text that CodeListValue later splits back into a code. Returning from
''' a detail form triggers a re-search and restores the grid's scroll position.
''' </summary>
Public Class FrmV7OrderShipList
    Inherits IT2ScreenCtl.frmBaseListMR
#Region "プロパティ定義"
    ''' <summary>
    ''' Holds the dates from the last normal search, so a re-search after editing a detail repeats
    ''' the same period even if the boxes were changed in between.
    ''' </summary>
    Private strSearchFrom As String = String.Empty '検索した日付From
    Private strSearchTo As String = String.Empty '検索した日付To
#End Region

#Region "Public Methods"
    Public Sub New(ByRef paraInfo As IT2ShareInfo.clsShareInfo)
        MyBase.New(paraInfo)
        InitializeComponent()
        ' ディスプレイＩＤ
        DISPLAY_ID = "DISP_FrmV7OrderShipList"
        DISPLAY_NAME = "OrderShipList"
    End Sub

    Protected Overrides Sub OnLoad(ByVal e As EventArgs)
        ''必要処理
        MyBase.MakeInitDisplay()

        ' Defaults the start date to today as eight digits in yyyyMMdd form, set after the base
        ' class has built the screen.
        txtDateFrom.Text = Now.ToString("yyyyMMdd")
    End Sub

    ''' <summary>
    ''' 詳細画面を開く
    ''' </summary>
    ''' <param name="strDetailKeyNo"></param>
    ''' <remarks></remarks>
    Public Overrides Sub gotoDetailsForm(ByVal strDetailKeyNo As String)
        Try
            ' A value of "1" opens the order data correction form; any other value opens the trade
            ' correction form.
            Dim strType As String = scr.getExtraValueNonErr("DETAIL_SCREEN_SELECT")

            If strType = "1" Then
                Dim frm As New FrmV7OrderDataCorrect(Info, strDetailKeyNo)
                ' ShowDialog blocks until the detail form closes, and this form is then enabled
                ' again before the list is refreshed.
                frm.ShowDialog() : Me.Enabled = True
                frm.Dispose()
            Else
                Dim frm As New FrmV7TradeCorrect(Info, strDetailKeyNo)
                frm.ShowDialog() : Me.Enabled = True
                frm.Dispose()
            End If

            'スクロールバーの位置を覚える
            Dim oldPos As GrapeCity.Win.MultiRow.CellPosition = GcMultiRow1.FirstDisplayedCellPosition

            ' Passing True restores the stored dates and keeps the current combo choices, so the
            ' refreshed list shows the same filtered view as before the detail was opened.
            SearchButtonClick(True)

            '再検索後再セット（行数が0ならエラー発生なので）
            If GcMultiRow1.RowCount <> 0 Then
                GcMultiRow1.FirstDisplayedCellPosition = oldPos
            End If


        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, Me.Text)
        End Try
    End Sub

    ''' <summary>
    ''' With reSearch False the typed dates are saved and the filter combos are rebuilt from the new
    ''' rows; with True the saved dates are written back and whereComboSearch reapplies the existing
    ''' filters.
    ''' </summary>
    Public Overrides Sub SearchButtonClick(Optional ByVal reSearch As Boolean = False)
        Try
            If reSearch = False Then
                strSearchFrom = txtDateFrom.Text
                strSearchTo = txtDateTo.Text
            Else
                txtDateFrom.Text = strSearchFrom
                txtDateTo.Text = strSearchTo
            End If

            ' The search is refused only when both dates are blank; a single filled date is
            ' enough.
            If String.Concat(txtDateFrom.Text, txtDateTo.Text).Trim = String.Empty Then
                MsgBox("期間が入力されていません", MsgBoxStyle.Exclamation, Me.Text)
                Exit Sub
            End If

            Dim wk As New IT2CommonLib.IT2EXHashTable

            '期間をキーに一覧の構造決定
            scr.setDBWhereHashWithTextBoxFromTo(txtDateFrom, txtDateTo, wk)
            scr.setDispCommonWhere(wk, "")
            scr.setGridDBData(MRDataGridName, wk)

            '一覧表示用WHERE条件取得（検索時から読み変える）
            ListWHash = wk

            'イベントハンドラ削除
            setWhereAddComboHandle(False)

            '初回検索時はコンボを初期化して作成し直す
            If reSearch = False Then
                ' Clearing the combo text before repopulating keeps a value from the previous
                ' result from filtering the new one.
                cboWhere1.Text = String.Empty
                cboWhere2.Text = String.Empty
                cboWhere3.Text = String.Empty
                cboWhere4.Text = String.Empty
                cboWhere5.Text = String.Empty

                If AddWHash IsNot Nothing Then AddWHash.Clear()
                makeWhereAddCombo()

                'ソート
                CboSort()

                '0件イベント制御
                setListShow(0)
            Else
                ' On a re-search the rows are reloaded through the full filter, including the
                ' status choice and date range.
                whereComboSearch()
            End If

            'イベントハンドラ追加
            setWhereAddComboHandle(True)

            '一覧のイベント許可
            setListEnabled(True)

        Catch ex As Exception
            ' A failure while building the list closes and disposes the whole form.
            MsgBox("画面の作成に失敗しました" & vbCrLf & ex.Message & vbCrLf & ex.StackTrace, MsgBoxStyle.Critical, Me.Text)
            Me.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' コンボボックスソート
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub CboSort()
        ' Each combo gets sort argument 1 when its text mode is DropDown and 0 otherwise.
        If cboWhere1.TextMode = GrapeCity.Win.Editors.TextMode.DropDown Then
            cboWhere1.MySorted(1)
        Else
            cboWhere1.MySorted(0)
        End If
        If cboWhere2.TextMode = GrapeCity.Win.Editors.TextMode.DropDown Then
            cboWhere2.MySorted(1)
        Else
            cboWhere2.MySorted(0)
        End If
        If cboWhere3.TextMode = GrapeCity.Win.Editors.TextMode.DropDown Then
            cboWhere3.MySorted(1)
        Else
            cboWhere3.MySorted(0)
        End If
        If cboWhere4.TextMode = GrapeCity.Win.Editors.TextMode.DropDown Then
            cboWhere4.MySorted(1)
        Else
            cboWhere4.MySorted(0)
        End If
        If cboWhere5.TextMode = GrapeCity.Win.Editors.TextMode.DropDown Then
            cboWhere5.MySorted(1)
        Else
            cboWhere5.MySorted(0)
        End If
    End Sub

    ''' <summary>
    ''' ユーザーグループごとのコンボボックスの値取得
    ''' </summary>
    ''' <remarks></remarks>
    Public Overrides Sub setComboWhereGroup()
        ' Only cboWhere1 to cboWhere4 get group WHERE settings here; cboWhere5 is turned into
        ' status conditions in whereComboSearch.
        Try

            '使用コンボのＳＱＬWHERE取得
            scr.setComboSQLWhereGroup(GrpWhereAdd.Name, cboWhere1)
            scr.setComboSQLWhereGroup(GrpWhereAdd.Name, cboWhere2)
            scr.setComboSQLWhereGroup(GrpWhereAdd.Name, cboWhere3)
            scr.setComboSQLWhereGroup(GrpWhereAdd.Name, cboWhere4)

        Catch ex As Exception
            MsgBox("画面の作成に失敗しました" & vbCrLf & ex.Message & vbCrLf & ex.StackTrace, MsgBoxStyle.Critical, Me.Text)
            Me.Dispose()
        End Try
    End Sub

    Public Overrides Sub makeWhereAddCombo()
        Try

            '一覧のＤｔａｔａ取り込む　
            scr.getGridDBDataRowAry(ListDataDataRowAry, MRDataGridName, True)

            'コンボボックスへ値（データテーブルから）取り込み
            scr.setComboBoxItemFromDataRowGroup(GrpWhereAdd.Name, ListDataDataRowAry)

            'StatusのValue設定
            SetStatus()

            ' If the row data left cboWhere5 with one item or none, it is filled by its own name
            ' instead.
            If cboWhere5.Items.Count <= 1 Then
                scr.setComboBoxItem(cboWhere5.Name, cboWhere5, Nothing)
            End If

        Catch ex As Exception
            MsgBox("画面の作成に失敗しました" & vbCrLf & ex.Message & vbCrLf & ex.StackTrace, MsgBoxStyle.Critical, Me.Text)
        End Try
    End Sub

    Public Overrides Sub WhereAddComboChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        Try

            whereComboSearch()

        Catch ex As Exception
            MsgBox("画面の作成に失敗しました" & vbCrLf & ex.Message & vbCrLf & ex.StackTrace, MsgBoxStyle.Critical, Me.Text)
        End Try
    End Sub

    Private Sub whereComboSearch()
        Try
            'ビューから区分コード取得
            Dim strValue As String = String.Empty

            '追加WHEREハッシュ取得ースリム化適応
            GrpWhereAdd.Focus()
            ' Replaces AddWHash with the conditions built from the group's combos; the status and
            ' date conditions are appended below.
            AddWHash = scr.getComboSQLWhere(GrpWhereAdd.Name)

            ' Takes the code in front of the colon, e.g. "2" from "2:name".
            CodeListValue(cboWhere5, strValue)

            ' "0" adds both columns compared with null, "1" adds fixed NOT null with send null,
            ' and "2" adds both NOT null; any other text adds no status condition.
            Select Case strValue
                Case "0"
                    '全て
                    AddWHash.Add(scr.getExtraValue("fixed_column"), DBNull.Value)
                    AddWHash.Add(scr.getExtraValue("send_column"), DBNull.Value)
                Case "1"
                    '未送信
                    AddWHash.Add(scr.getExtraValue("fixed_column"), DBNull.Value, "NOT")
                    AddWHash.Add(scr.getExtraValue("send_column"), DBNull.Value)
                Case "2"
                    '送信済
                    AddWHash.Add(scr.getExtraValue("fixed_column"), DBNull.Value, "NOT")
                    AddWHash.Add(scr.getExtraValue("send_column"), DBNull.Value, "NOT")
            End Select

            '期間条件をセット
            scr.setDBWhereHashWithTextBoxFromTo(txtDateFrom, txtDateTo, AddWHash)

            ' The rows are reloaded under the combined hash, so SetStatus must run again to
            ' rebuild the status text.
            scr.getGridDBDataRowAry(ListDataDataRowAry, MRDataGridName, AddWHash, False, "")

            'StatusのValue設定
            SetStatus()

            '0件イベント制御
            setListShow(0)

        Catch ex As Exception
            MsgBox("画面の作成に失敗しました" & vbCrLf & ex.Message & vbCrLf & ex.StackTrace, MsgBoxStyle.Critical, Me.Text)
        End Try
    End Sub

    ''' <summary>
    ''' コンボボックスのキー値（０：・１：＊・２：＊＊）を取得
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="objValue"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function CodeListValue(ByVal sender As Object, ByRef objValue As Object) As Boolean
        Try
            ' Trace for "1:name": ptr is 1, key is "name", and removing ":name" leaves "1". Text
            ' without a colon is returned whole. An exception shows a message and returns False.
            Dim ptr As Integer = sender.Text.ToString.IndexOf(":")

            If ptr <> -1 Then
                Dim key As String = sender.Text.Substring(ptr + 1)
                objValue = sender.Text.Replace(":" & key, "")
            Else
                objValue = sender.text
            End If

            Return True

        Catch ex As Exception
            MsgBox(ex.Message & vbCrLf & ex.StackTrace, MsgBoxStyle.Critical, Me.Text)
        End Try
    End Function

    ''' <summary>
    ''' StatusのValueを変換
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub SetStatus()
        Try
            Dim ColumnName As String = scr.getExtraValue(ex_DB_STATUS_COLUMN)
            Dim BindName As String = scr.getExtraValue(ex_BIND_STATUS_COLUMN)

            ' With no rows loaded there is nothing to convert.
            If ListDataDataRowAry.Length = 0 Then Exit Sub

            Dim ix As Integer
            For ix = 0 To ListDataDataRowAry.Length - 1
                Dim CodeStr As String
                ' Looks up the display name for the row's raw status code in the code list
                ' c_CODE_LIST_ID.
                CodeStr = scr.getCodeListData(c_CODE_LIST_ID, ListDataDataRowAry(ix)(ColumnName).ToString, 1, False)

                ' Builds "code:name", e.g. code "2" gives "2:" followed by its name, the same form
                ' CodeListValue splits on the colon.
                CodeStr = String.Concat(ListDataDataRowAry(ix)(ColumnName).ToString, ":", CodeStr)
                ListDataDataRowAry(ix)(BindName) = CodeStr
            Next ix

        Catch ex As Exception
            MsgBox("画面の作成に失敗しました" & vbCrLf & ex.Message & vbCrLf & ex.StackTrace, MsgBoxStyle.Critical, Me.Text)
        End Try
    End Sub
#End Region

#Region "Private Methods"
    ''' <summary>
    ''' Turns off the leave handling of both date boxes and all five combos before closing, then
    ''' records the screen exit in the process history.
    ''' </summary>
    Protected Overrides Sub OnClosing(ByVal e As System.ComponentModel.CancelEventArgs)
        txtDateFrom.setLeaveEvent(False)
        txtDateTo.setLeaveEvent(False)
        cboWhere1.setLeaveEvent(False)
        cboWhere2.setLeaveEvent(False)
        cboWhere3.setLeaveEvent(False)
        cboWhere4.setLeaveEvent(False)
        cboWhere5.setLeaveEvent(False)

        MyBase.Info.setProcHistory(Me.Text, "画面終了", 0)
    End Sub
#End Region

End Class
