''' <summary>
''' Lists records from a date-range search, narrows them with five extra filter combos, and labels
''' each row with a status before showing it 15 rows to a page. SearchButtonClick loads data for the
''' entered dates and then calls makeWhereAddCombo, which reads the rows, runs setStatus and fills
''' the combos from them. WhereAddComboChanged re-queries with the combo conditions, a state
''' condition from cboWhere5 and the dates. A row's detail button goes through btnColA_Click to
''' gotoDetailsForm, which opens FrmTradeCorrect and then reloads the list on the same page. The
''' methods share ListDataDataRowAry, AddWHash, strPageNow and DetailCtlFlg.
''' </summary>
Public Class FrmOrderShipList

    ''' <summary>
    ''' The shared info object goes to the base form before InitializeComponent, and strPageNow
    ''' starts at 1 so there is a page to restore after a detail visit.
    ''' </summary>
    Public Sub New(ByRef paraInfo As IT2ShareInfo.clsShareInfo)
        MyBase.New(paraInfo)
        '画面初期化
        '------------------------------
        strPageNow = 1

        InitializeComponent()

        Me.DISPLAY_ID = "DISP_FrmOrderShipList"                                                         '画面ID(画面の一覧用)
        Me.DISPLAY_NAME = "OrderShipList"                                                               '画面名(画面の一覧用)

        '画面固有ontrol設定
        '------------------------------

    End Sub

#Region "画面開始時の初期処理"
    Protected Overrides Sub OnLoad(ByVal e As System.EventArgs)
        MakeInitDisplay()
    End Sub
#End Region

    '=================================================================================
    '　機能：	明細画面を呼び出す
    '　引数：	strDetailKeyNo キー値
    '　戻値：	なし
    '　備考：	
    '=================================================================================
    Public Overrides Sub gotoDetailsForm(ByVal strDetailKeyNo As String)
        Try
            Dim dtlFrm As New FrmTradeCorrect(Info, strDetailKeyNo)
            ' The page number is saved before the dialog and written back after setPaging rebuilds
            ' the pager, so the user comes back to the page they left.
            strPageNow = txtPageNow.ValueText

            ' ShowDialog blocks until the detail form closes, and only then is the list form
            ' enabled again and the dialog disposed.
            dtlFrm.ShowDialog() : Me.Enabled = True
            dtlFrm.Dispose()

            'データの再読込み
            scr.setGroupDBData(grpList.Name)
            ListDataDataRowAry = Nothing
            GC.Collect()

            '再表示後の件数表示がおかしいのを対応
            AddWHash = scr.getComboSQLWhere(GrpWhereAdd.Name)
            Dim WhereVal As String = Nothing
            ' The code before the colon in cboWhere5 picks a state filter that matches the
            ' setStatus labels: "0" keeps rows with a null fixed column, "1" keeps rows with fixed
            ' set and send null, "2" keeps rows with both set. Any other value, including an empty
            ' box, adds no state condition.
            CodeListValue(cboWhere5, WhereVal)
            Select Case WhereVal
                Case "0"
                    AddWHash.Add(scr.getExtraValue("fixed_column"), DBNull.Value)
                Case "1"
                    AddWHash.Add(scr.getExtraValue("fixed_column"), DBNull.Value, "NOT")
                    AddWHash.Add(scr.getExtraValue("send_column"), DBNull.Value)
                Case "2"
                    AddWHash.Add(scr.getExtraValue("fixed_column"), DBNull.Value, "NOT")
                    AddWHash.Add(scr.getExtraValue("send_column"), DBNull.Value, "NOT")
            End Select
            ' The dates go into the same hash as the combo and state conditions, so the reload
            ' applies all three together, as WhereAddComboChanged does.
            scr.setDBWhereHashWithTextBoxFromTo(txtDateFrom, txtDateTo, AddWHash)
            scr.getGroupDBDataRowArray(ListDataDataRowAry, grpList.Name, AddWHash)

            'ステータス追加
            setStatus()

            setPaging()
            txtPageNow.ValueText = strPageNow
            ' The offset is 15 rows per page: page 3 starts at (3 - 1) * 15 = 30.
            setListShow((txtPageNow.ValueText - 1) * 15)
            ' The previous arrow is hidden on page 1 or when the pager is hidden, and the next
            ' arrow when the page is at or past the maximum, so on page 4 of 4 only the previous
            ' arrow shows.
            If txtPageNow.ValueText <= 1 Or Me.txtPageNow.Visible = False Then
                picBefore.Visible = False
            Else
                picBefore.Visible = True
            End If
            If Val(txtPageNow.ValueText) >= Val(txtPageMax.ValueText) Or Me.txtPageNow.Visible = False Then
                picNext.Visible = False
            Else
                picNext.Visible = True
            End If

        Catch ex As Exception
            MsgBox("明細画面遷移エラー" & vbNewLine & ex.Message & vbNewLine & ex.StackTrace)
        End Try
    End Sub

    '=================================================================================
    '　機能：	検索開始
    '　引数：	なし
    '　戻値：	なし
    '　備考：	
    '=================================================================================
    Public Overrides Sub SearchButtonClick()
        Try
            '===============================================
            '日付に入力が無い場合は警告を出して処理終了
            Dim dateCheckStr As String = txtDateFrom.Text & txtDateTo.Text
            dateCheckStr = dateCheckStr.Trim()
            ' The two date texts are joined and trimmed, so the search stops only when both are
            ' blank; one filled date is enough to go on.
            If dateCheckStr = String.Empty Then
                MsgBox("期間が入力されていません", MsgBoxStyle.Exclamation, Me.Text)

                Exit Sub
            End If
            '===============================================

            'SQL where 作成 & SQL発行
            Dim WHash As IT2CommonLib.IT2EXHashTable = New IT2CommonLib.IT2EXHashTable
            ' A new search starts from a fresh hash holding only the date range; ListWHash keeps
            ' it.
            scr.setDBWhereHashWithTextBoxFromTo(txtDateFrom, txtDateTo, WHash)
            scr.setGroupDBData(grpList.Name, WHash)

            '追加項目再作成用(検索内容保持)
            ListWHash = WHash

            '追加項目と月報ID一時退避
            '追加項目
            setWhereAddComboHandle(False)

            '追加項目初期化
            Me.cboWhere1.Text = String.Empty
            Me.cboWhere2.Text = String.Empty
            Me.cboWhere3.Text = String.Empty
            Me.cboWhere4.Text = String.Empty
            Me.cboWhere5.Text = String.Empty
            ' AddWHash is Nothing until a combo change or a detail visit has built it, hence the
            ' check; clearing it drops combo conditions from the previous search.
            If AddWHash IsNot Nothing Then
                AddWHash.Clear()
            End If
            ' The combos are refilled from the rows of the new search, so their choices come only
            ' from the current result.
            makeWhereAddCombo()


            'コンボボックスのソート
            CboSort()

            ' The pager is rebuilt and the list starts again at offset 0.
            setPaging()
            'リストクリア
            setListShow(0)

            '追加項目の再設定のためのハンドル解除
            setWhereAddComboHandle(True)

            setListEnabled(True)
        Catch ex As Exception
            MsgBox("画面の作成に失敗しました" & vbNewLine & ex.Message & vbNewLine & ex.StackTrace, _
                    MsgBoxStyle.Exclamation, Me.Text)
            Me.Dispose()
        End Try
    End Sub

    '=================================================================================
    '　機能：	コンボボックスのソート
    '　引数：	なし
    '　戻値：	なし
    '　備考：	未指定なしは追加、（「なし」が未指定で「TEXT」が選択された場合降順となるため）
    '=================================================================================
    Private Sub CboSort()
        ' Each of the five combos is sorted with MySorted(1) when its TextMode is 2, and with
        ' MySorted(0) otherwise.
        If Me.cboWhere1.TextMode = 2 Then
            cboWhere1.MySorted(1)
        Else
            cboWhere1.MySorted(0)
        End If

        If Me.cboWhere2.TextMode = 2 Then
            cboWhere2.MySorted(1)
        Else
            cboWhere2.MySorted(0)
        End If

        If Me.cboWhere3.TextMode = 2 Then
            cboWhere3.MySorted(1)
        Else
            cboWhere3.MySorted(0)
        End If

        If Me.cboWhere4.TextMode = 2 Then
            cboWhere4.MySorted(1)
        Else
            cboWhere4.MySorted(0)
        End If

        If Me.cboWhere5.TextMode = 2 Then
            cboWhere5.MySorted(1)
        Else
            cboWhere5.MySorted(0)
        End If
    End Sub

    '=================================================================================
    '　機能：	ボックスに検索条件値設定
    '　引数：	なし
    '　戻値：	なし
    '　備考：	
    '=================================================================================
    Public Overrides Sub setComboWhereGroup()
        '======================================
        '追加SQL条件のコンボボックス値設定
        '======================================
        Try
            ' Only the first four combos are set up as SQL WHERE groups; cboWhere5 is turned into
            ' conditions by hand from its code value.
            scr.setComboSQLWhereGroup(GrpWhereAdd.Name, cboWhere1)
            scr.setComboSQLWhereGroup(GrpWhereAdd.Name, cboWhere2)
            scr.setComboSQLWhereGroup(GrpWhereAdd.Name, cboWhere3)
            scr.setComboSQLWhereGroup(GrpWhereAdd.Name, cboWhere4)

        Catch ex As Exception
            MsgBox("画面の作成に失敗しました" & vbNewLine & ex.Message & vbNewLine & ex.StackTrace, _
                    MsgBoxStyle.Exclamation, Me.Text)
            Me.Dispose()

        End Try
    End Sub

    '=================================================================================
    '　機能：	追加where作成コンボのデータ取得
    '　引数：	なし
    '　戻値：	なし
    '　備考：	
    '=================================================================================
    Public Overrides Sub makeWhereAddCombo()
        Try
            ' Rows are read without an extra condition hash, then labelled by setStatus before the
            ' combos are filled from them, so status values already exist when the items are
            ' built.
            scr.getGroupDBDataRowArray(ListDataDataRowAry, grpList.Name)
            setStatus()
            scr.setComboBoxItemFromDataRowGroup(GrpWhereAdd.Name, ListDataDataRowAry)

            ' If filling from the rows leaves cboWhere5 with one item or none, it is filled
            ' through setComboBoxItem with Nothing.
            If cboWhere5.Items.Count <= 1 Then
                scr.setComboBoxItem(cboWhere5.Name, cboWhere5, Nothing)
            End If

        Catch ex As Exception
            MsgBox("画面の作成に失敗しました" & vbNewLine & ex.Message & vbNewLine & ex.StackTrace, _
                    MsgBoxStyle.Exclamation, Me.Text)

        End Try
    End Sub

    '=================================================================================
    '　機能：	追加プルダウンの値が変更された
    '　引数：	なし
    '　戻値：	なし
    '　備考：	
    '=================================================================================
    Public Overrides Sub WhereAddComboChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim WhereVal As String = Nothing
        Try
            'ヘッダー項目   
            GrpWhereAdd.Focus()
            ' A new hash is taken from the combos on every change, so state conditions from an
            ' earlier choice never pile up.
            AddWHash = scr.getComboSQLWhere(GrpWhereAdd.Name)

            'セクション計算式
            CodeListValue(cboWhere5, WhereVal)
            Select Case WhereVal
                Case "0"
                    '一括対象物外のみ
                    AddWHash.Add(scr.getExtraValue("fixed_column"), DBNull.Value)
                Case "1"
                    AddWHash.Add(scr.getExtraValue("fixed_column"), DBNull.Value, "NOT")
                    AddWHash.Add(scr.getExtraValue("send_column"), DBNull.Value)
                Case "2"
                    AddWHash.Add(scr.getExtraValue("fixed_column"), DBNull.Value, "NOT")
                    AddWHash.Add(scr.getExtraValue("send_column"), DBNull.Value, "NOT")

            End Select
            ' After each change the list goes back to offset 0, the first page.
            scr.setDBWhereHashWithTextBoxFromTo(txtDateFrom, txtDateTo, AddWHash)
            scr.getGroupDBDataRowArray(ListDataDataRowAry, grpList.Name, AddWHash)
            setStatus()
            setPaging()
            setListShow(0)

        Catch ex As Exception
            MsgBox("画面の作成に失敗しました" & vbNewLine & ex.Message & vbNewLine & ex.StackTrace, _
                    MsgBoxStyle.Exclamation, Me.Text)
        End Try
    End Sub

    '=================================================================================
    '　機能：	ステータスカラムのステータスセット
    '　引数：	なし
    '　戻値：	なし
    '　備考：	
    '=================================================================================
    Public Overrides Sub setStatus()
        ' Only here are the status text and detail-button text set; the fixed column is checked
        ' before the send column. If ListDataDataRowAry is Nothing, .Length throws and the catch
        ' shows the message.
        Try
            'ステータスカラム

            '読込カラム
            Dim fix_column As String = scr.getExtraValue("fixed_column")
            Dim send_column As String = scr.getExtraValue("send_column")

            '設定されるカラム
            Dim status_column = scr.getExtraValue("Status_column")
            Dim DispBtn_column = scr.getExtraValue("DispBtn_column")

            '月締と送信のステータス管理はここのみ
            '外部関数は使わない

            For rowCnt As Integer = 0 To ListDataDataRowAry.Length - 1
                ' A null fixed value gives 未確定, a set fixed value with a null send value gives
                ' 確定済, and both set gives 送信済. A 送信済 row gets blank button text, so btnColA_Click
                ' ignores its button.
                If IsDBNull(ListDataDataRowAry(rowCnt)(fix_column)) Then
                    'month_fix = 0の場合、未確定
                    ListDataDataRowAry(rowCnt)(status_column) = "未確定"
                    ListDataDataRowAry(rowCnt)(DispBtn_column) = "詳細"
                ElseIf IsDBNull(ListDataDataRowAry(rowCnt)(send_column)) Then
                    'month_send = 0の場合、確定済
                    ListDataDataRowAry(rowCnt)(status_column) = "確定済"
                    ListDataDataRowAry(rowCnt)(DispBtn_column) = "詳細"
                Else
                    'month_send = 1の場合、送信済
                    ListDataDataRowAry(rowCnt)(status_column) = "送信済"
                    ListDataDataRowAry(rowCnt)(DispBtn_column) = ""
                End If
            Next 'ステータスセット終了


        Catch ex As Exception
            MsgBox("画面の作成に失敗しました" & vbNewLine & ex.Message & vbNewLine & ex.StackTrace, _
                    MsgBoxStyle.Exclamation, Me.Text)
        End Try
    End Sub

    '=================================================================================
    '　機能：	明細ボタンを押された
    '　引数：	なし
    '　戻値：	なし
    '　備考：	
    '=================================================================================
    Public Overrides Sub btnColA_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        ' DetailCtlFlg blocks a second click while a detail dialog is open and is reset after
        ' gotoDetailsForm returns.
        Try
            'イベントが2重に多発することがあるので、他が終わるまでは処理を送らない
            If DetailCtlFlg = False Then
                ' Buttons with empty or blank text, as setStatus leaves them for 送信済 rows, open
                ' nothing.
                If Not sender.text.trim() = Nothing Then
                    'フラグ立て
                    DetailCtlFlg = True

                    Dim parentButton As Button = CType(sender, Button)
                    ' The row index is the button name with its Tag text removed. For example, a
                    ' name of "btnColA3" with a Tag of "btnColA" gives "3", so the key is read
                    ' from "txtColA3".
                    Dim IdxStr As String = parentButton.Name.Replace(parentButton.Tag, "")
                    Dim ColStr As String = "txtColA" & IdxStr
                    Dim key As String = CType(scr.getGroupObject(grpList.Name, ColStr), Object).text
                    '明細画面
                    gotoDetailsForm(key)
                    'フラグを戻す
                    DetailCtlFlg = False
                End If
            End If
        Catch ex As Exception
            MsgBox("画面の作成に失敗しました" & vbNewLine & ex.Message & vbNewLine & ex.StackTrace, _
                    MsgBoxStyle.Exclamation, Me.Text)
        End Try
    End Sub

    '=================================================================================
    '　機能：	フォームクロージング
    '　引数：	なし
    '　戻値：	なし
    '　備考：	
    '=================================================================================
    Protected Overrides Sub OnClosing(ByVal e As System.ComponentModel.CancelEventArgs)
        ' Leave events on all date and combo inputs are switched off before the form closes, and
        ' then the close is logged in the process history.
        txtDateFrom.setLeaveEvent(False)
        txtDateTo.setLeaveEvent(False)
        cboWhere1.setLeaveEvent(False)
        cboWhere2.setLeaveEvent(False)
        cboWhere3.setLeaveEvent(False)
        cboWhere4.setLeaveEvent(False)
        cboWhere5.setLeaveEvent(False)

        '------------------------------------------------
        '画面メッセージ（終わる）
        Info.setProcHistory(Me.Text, "画面終了", 0)
        '------------------------------------------------

    End Sub

    '=================================================================================
    '　機能：	下３桁（ID値）返す
    '　引数：	sender = コンボボックス等
    '    ：	objValue = Format前の値を返す
    '　戻値：	boolean処理結果
    '　備考：	画面メンバー(objValue) に下3桁を返す
    '=================================================================================
    Private Function CodeListValue(ByVal sender As Object, ByRef objValue As Object) As Boolean

        Try
            ' Returns the text before the first colon. For example, "1:確定済" gives codeStr "確定済",
            ' and removing ":確定済" leaves "1". Text without a colon comes back whole, and empty
            ' text gives an empty string.
            Dim iIdx As Integer = sender.Text.ToString().IndexOf(":")
            If (iIdx <> -1) Then
                Dim codeStr As String = sender.Text.Substring(iIdx + 1)
                objValue = sender.Text.Replace(":" & codeStr, "")
            Else
                objValue = sender.text
            End If

            Return True

        Catch oExcept As Exception
            MsgBox(oExcept.Message & vbCrLf & oExcept.StackTrace)
            ' On an exception a message is shown and False is returned, and objValue keeps what it
            ' held before.
            Return False

        End Try

    End Function

End Class
