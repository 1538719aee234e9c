' Lists rows filtered by whether their SHIPFIX_DATE column is null or set, and lets the user fix
' or release the chosen rows in one database transaction. A search picks the set from two radio
' buttons, loads it through the base list screen's scr helper, and pages it into a group of
' checkbox rows whose names contain chkColA. Ticking a box writes the current time into the bound
' column of its in-memory row, and unticking writes DBNull, so the row array, not the controls,
' holds the selection across pages. The toolbar finds rows whose column differs from the searched
' state, and ShipFixed issues one update per such row. CheckedChanged handlers are detached
' whenever the code itself changes the boxes, so rebinding never alters the rows.
Imports IT2ShareInfo.clsShareInfo
Imports IT2CommonLib
Imports IT2ScreenCtl.clsScreenCtl
Imports IT2DBEngine

Public Class FrmShipmentFixation
    Inherits IT2ScreenCtl.frmBaseList

    ''' <summary>
    ''' The shared info goes to the base list form before InitializeComponent, and the display ID
    ''' and name are set after it.
    ''' </summary>
    Public Sub New(ByRef paraInfo As IT2ShareInfo.clsShareInfo)
        MyBase.New(paraInfo)

        InitializeComponent()

        '------------------------------------------------------------
        'プロジェクト・ユニークＩＤの定義
        '------------------------------------------------------------
        'ディスプレイＩＤ（このフォームを呼び出すためのＩＤ、１からユニークであること）
        DISPLAY_ID = "DISP_FrmShipmentFixation"
        DISPLAY_NAME = "ShipmentFixation"
    End Sub

#Region "変数の定義"

    ''' <summary>
    ''' Holds the checkbox controls from grpList whose names contain chkColA, keyed by control name.
    ''' It is filled once in OnLoad and walked by setCheckBoxChecked.
    ''' </summary>
    Dim ctlList As Collection ' コントロールの一覧。
    ''' <summary>
    ''' Set from the index of the clicked toolbar button, so button 0 must be fix and button 1
    ''' release for the messages to match.
    ''' </summary>
    Private proc_mode As Integer = 0 '処理モード（0:確定、1:確定解除）
    Private SearchFlg As Boolean = False

#End Region

#Region "フォームロード"
    ''' <summary>
    ''' Buttons start disabled and stay so until a search returns rows. The collection holds the
    ''' controls themselves, so setCheckBoxChecked later sees their current Visible state.
    ''' </summary>
    Protected Overrides Sub OnLoad(ByVal e As System.EventArgs)
        '初期表示(基本クラスのロードデータメソッドをコール)
        MyBase.MakeInitDisplay()
        setButtonEnabled(False) 'ボタンを無効にする
        setHandleOff() '念のため

        'コントロールコレクションの作成
        ctlList = New Collection()
        For Each ctl As Object In grpList.Controls
            ' Any control whose name contains chkColA qualifies. The name also serves as the
            ' Collection key, so two controls with the same name would make Add throw.
            If ctl.name.ToString.IndexOf("chkColA") >= 0 Then
                ctlList.Add(ctl, CStr(ctl.name), Nothing, Nothing)
            End If
        Next

    End Sub
#End Region

#Region "スクリーンコントロール"

    Public Overrides Sub SearchButtonClick()
        Try
            'CheckBox操作イベントのハンドル解除
            setHandleOff()
            SearchFlg = True

            ' With neither radio button chosen, the search stops before querying. The checkbox
            ' handlers stay detached and the previous list is left as it was.
            If rdbNoFix.Checked = False And rdbFixed.Checked = False Then
                Exit Sub
            End If

            ' The fixed mode selects rows where the column looked up under SHIPFIX_DATE is NOT
            ' NULL, and the not-fixed mode selects rows where it is NULL.
            Dim DBWhere As New IT2EXHashTable
            If rdbFixed.Checked = True Then
                DBWhere.Add(scr.getExtraValue("SHIPFIX_DATE"), DBNull.Value, "NOT")
            ElseIf rdbNoFix.Checked = True Then
                DBWhere.Add(scr.getExtraValue("SHIPFIX_DATE"), DBNull.Value)
            End If
            scr.setGroupDBData(grpList.Name, DBWhere)
            'スクリーンコントロール初期設定
            setWhereAddComboHandle(False)
            makeWhereAddCombo()
            CboSort()
            setPaging()
            setListShow(0)
            setWhereAddComboHandle(True) 'スクリーンコントロール初期設定
            ' Buttons follow the result count. setButtonEnabled also picks fix or release from the
            ' radio state.
            If ListDataDataRowAry.Length <> 0 Then
                setButtonEnabled(True) 'ボタンを有効にする
            Else
                setButtonEnabled(False) 'ボタンを無効にする
            End If

            'CheckBox操作イベントのハンドルセット
            setHandleOn()
        Catch ex As Exception
            ' Any failure reports the error and disposes the whole form, as the other handlers
            ' here do.
            MsgBox("画面の作成に失敗しました" & vbCrLf & ex.Message & vbCrLf & ex.StackTrace, MsgBoxStyle.Exclamation, Me.Text)
            Dispose()
        End Try

    End Sub

    ''' <summary>
    ''' Puts the list into its empty state: buttons off, input marks reset, row controls hidden by
    ''' passing a visible count of 0, and the group disabled. It is called only from dispClear.
    ''' </summary>
    Private Sub NoDataShow()
        Try
            setButtonEnabled(False)
            scr.initInputMustBe(grpList.Controls)
            scr.setGroupObjectVisibleFlase(grpList.Name, 0)
            grpList.Enabled = False
        Catch ex As Exception
            MsgBox("画面の作成に失敗しました" & vbCrLf & ex.Message & vbCrLf & ex.StackTrace, MsgBoxStyle.Exclamation, Me.Text)
            Dispose()
        End Try
    End Sub

#End Region

#Region "ボタン処理"

    Private Sub ctlToolBer_ButtonClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles ctlToolBer.ButtonClick
        ' Runs the fix or release. It checks that at least one row has been changed away from its
        ' searched state, then wraps ShipFixed in a transaction, and clears the screen after a
        ' commit.
        Try
            '関数ローカル変数の定義

            Dim NoCheckFlg As Boolean = False

            proc_mode = ctlToolBer.Buttons.IndexOf(e.Button)

            '対象データがないと・・・
            Dim i As Integer
            ' A row is a target when its checkbox column no longer matches the search. In fixed
            ' mode, a row cleared to DBNull (unticked) is to be released. In not-fixed mode, a row
            ' holding a time (ticked) is to be fixed. One target is enough to proceed: for
            ' example, 20 rows with only the 7th ticked in not-fixed mode stop the loop at index
            ' 6.
            For i = 0 To ListDataDataRowAry.Length - 1
                '==============================================================================================================
                If rdbFixed.Checked = True _
                    And ListDataDataRowAry(i).Item(scr.getGroupBindDBColumnName("chkColA")) Is DBNull.Value Then
                    NoCheckFlg = True
                    Exit For
                ElseIf rdbNoFix.Checked = True _
                    And (Not ListDataDataRowAry(i).Item(scr.getGroupBindDBColumnName("chkColA")) Is DBNull.Value) Then
                    NoCheckFlg = True
                    Exit For
                End If
                '==============================================================================================================
            Next

            If NoCheckFlg = False Then
                Select Case proc_mode
                    Case 0
                        MsgBox("確定対象がありません", MsgBoxStyle.Information, Me.Text)
                    Case 1
                        MsgBox("確定解除対象がありません", MsgBoxStyle.Information, Me.Text)
                End Select
                Exit Sub
            End If

            ' Without the shared DB controller or the group's main engine, no transaction can
            ' start, so both are checked before engineTransStart.
            If IsNothing(Info.DBECTL) = True Then
                MsgBox("更新処理にてDBエラーが発生しました.", MsgBoxStyle.Exclamation, Me.Text)
                Exit Sub
            End If

            Dim MyEngine As clsBaseEngine = Info.DBECTL.getEngine(scr.getMainDBEngineName_G(grpList.Name))
            If IsNothing(MyEngine) = True Then
                MsgBox("更新処理にてDBエラーが発生しました", MsgBoxStyle.Exclamation, Me.Text)
                Exit Sub
            End If
            'Transaction開始
            MyEngine.engineTransStart()

            ' A False from ShipFixed, including an exception caught inside it, rolls back every
            ' update already run for earlier rows.
            If ShipFixed(MyEngine) = False Then
                MyEngine.engineTransRollBack()
                MsgBox("更新失敗", MsgBoxStyle.Exclamation, Me.Text)
                Exit Sub
            End If
            MyEngine.engineTransCommit()

            Select Case proc_mode
                Case 0
                    MsgBox("確定しました", MsgBoxStyle.Information, Me.Text)
                Case 1
                    MsgBox("確定解除しました", MsgBoxStyle.Information, Me.Text)
            End Select

            ' After a commit, the list is cleared and locked, so the user must search again to see
            ' the new state.
            dispClear()
            setListEnabled(False)

        Catch ex As Exception
            MsgBox("画面の作成に失敗しました" & vbCrLf & ex.Message & vbCrLf & ex.StackTrace, MsgBoxStyle.Exclamation, Me.Text)
            Dispose()
        End Try
    End Sub

    Private Sub ctlToolBer2_ButtonClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles ctlToolBer2.ButtonClick
        ' Button 0 ticks all and button 1 clears all. The visible boxes are set first and then
        ' every row in the array is written, so rows on pages not shown are selected or cleared
        ' too.
        Try
            If IsNothing(ListDataDataRowAry) = True Then
                MsgBox("データが正しく取得できていません", MsgBoxStyle.Exclamation, Me.Text)
                Exit Sub
            End If

            Select Case ctlToolBer2.Buttons.IndexOf(e.Button)
                '全選択
                Case 0
                    setCheckBoxChecked(True)
                    If rdbNoFix.Checked = True Then
                        Dim mi As Integer
                        For mi = 0 To ListDataDataRowAry.Length - 1
                            ' The current time marks the row as ticked. Only whether the value is
                            ' DBNull matters to the target scan and to ShipFixed.
                            ListDataDataRowAry(mi).Item(scr.getGroupBindDBColumnName("chkColA")) = Now
                        Next mi
                    ElseIf rdbFixed.Checked = True Then
                        Dim mi As Integer
                        For mi = 0 To ListDataDataRowAry.Length - 1
                            ListDataDataRowAry(mi).Item(scr.getGroupBindDBColumnName("chkColA")) = Now
                        Next mi
                    End If

                    '選択解除
                Case 1
                    setCheckBoxChecked(False)
                    If rdbNoFix.Checked = True Then
                        Dim mi As Integer
                        For mi = 0 To ListDataDataRowAry.Length - 1
                            ListDataDataRowAry(mi).Item(scr.getGroupBindDBColumnName("chkColA")) = DBNull.Value
                        Next mi
                    ElseIf rdbFixed.Checked = True Then
                        Dim mi As Integer
                        For mi = 0 To ListDataDataRowAry.Length - 1
                            ListDataDataRowAry(mi).Item(scr.getGroupBindDBColumnName("chkColA")) = DBNull.Value
                        Next mi
                    End If
            End Select
        Catch ex As Exception
            MsgBox("画面の作成に失敗しました" & vbCrLf & ex.Message & vbCrLf & ex.StackTrace, MsgBoxStyle.Exclamation, Me.Text)
            Dispose()
        End Try
    End Sub

    Private Sub setCheckBoxChecked(ByVal CheckedFlg As Boolean)
        ' Hidden boxes are skipped. While handlers are attached, each change also runs
        ' chkColA_CheckedChanged for that box's row.
        Try
            For Each ctl As Object In ctlList
                If ctl.visible = True Then
                    ctl.checked = CheckedFlg
                End If
            Next
        Catch ex As Exception
            MsgBox("画面の作成に失敗しました" & vbCrLf & ex.Message & vbCrLf & ex.StackTrace, MsgBoxStyle.Exclamation, Me.Text)
            Dispose()
        End Try
    End Sub

    Private Sub setButtonEnabled(ByVal EnabledFlg As Boolean)
        ' Fix and release exclude each other. With rows present, fixed mode enables only release
        ' and not-fixed mode only fix, because each result set can only change in one direction.
        Try
            toolbtnAllCheck.Enabled = EnabledFlg
            toolbtnAllClear.Enabled = EnabledFlg
            ToolBar2.Enabled = EnabledFlg
            If EnabledFlg = True Then

                If rdbFixed.Checked = True Then
                    toolbtnFix.Enabled = False
                    toolbtnReleace.Enabled = True
                Else
                    toolbtnFix.Enabled = True
                    toolbtnReleace.Enabled = False
                End If
            Else
                toolbtnFix.Enabled = False
                toolbtnReleace.Enabled = False
            End If
        Catch ex As Exception
            MsgBox("画面の作成に失敗しました" & vbCrLf & ex.Message & vbCrLf & ex.StackTrace, MsgBoxStyle.Exclamation, Me.Text)
            Dispose()
        End Try
    End Sub

    'リストの利用可・不可セット
    Public Overrides Sub setListEnabled(ByVal EnabledFlg As Boolean)
        ' The date search group is usable only while the list is not, so the search conditions
        ' cannot change under a loaded list.
        GrpWhereDate.Enabled = Not EnabledFlg
        GrpWhereAdd.Enabled = EnabledFlg
        grpList.Enabled = EnabledFlg
    End Sub

    Private Function ShipFixed(ByRef MyEngine As clsBaseEngine) As Boolean
        ' Builds and runs one UPDATE per target row, using the same target rule as the toolbar
        ' scan and skipping rows that still match their searched state. The new value goes in
        ' FieldWHash, the row's txtColA value goes in ListDBHash, and the update row template
        ' comes from the engine under ORDERSHIP_LIST_UPDATE. An executeSQL result above 0 returns
        ' False, which makes the caller roll back.
        Try
            Dim FieldWHash As New IT2EXHashTable 'クラス内において、共通の条件HashTable
            Dim MySQL As New clsSQLEdit 'SQLビルダークラスのインスタンス
            Dim MySQLStr As String

            'リスト用の更新データセットを取得
            Dim ListDBHash As New IT2EXHashTable 'クラス内において、Header情報用のHashTable（初期化）

            If IsNothing(ListDataDataRowAry) = True Then
                MsgBox("データが正しく取得できていません", MsgBoxStyle.Exclamation, Me.Text)
                Return False
            End If

            Dim mi As Integer
            Dim dtNow As DateTime = Now 'データ作成時間なので、各行の時間は全く同じ時間を使う。
            For mi = 0 To ListDataDataRowAry.Length - 1
                MySQLStr = Nothing '念のため
                If rdbFixed.Checked = True _
                    And ListDataDataRowAry(mi).Item(scr.getGroupBindDBColumnName("chkColA")) Is DBNull.Value Then
                    ' Release writes the column back to DBNull.
                    FieldWHash.Add(scr.getGroupBindDBColumnName("chkColA"), DBNull.Value, True, "")
                ElseIf rdbNoFix.Checked = True _
                    And (Not ListDataDataRowAry(mi).Item(scr.getGroupBindDBColumnName("chkColA")) Is DBNull.Value) Then
                    ' Fix writes the same dtNow to every row, not the tick time stored in the row.
                    FieldWHash.Add(scr.getGroupBindDBColumnName("chkColA"), dtNow, True, "")
                Else
                    Continue For
                End If

                ListDBHash.Add(scr.getGroupBindDBColumnName("txtColA"), ListDataDataRowAry(mi).Item(scr.getGroupBindDBColumnName("txtColA")), True, "")

                'DBEngineからDBの更新用DataRowの作成
                Dim MyDR As DataRow
                MyEngine.makeDataRowUpdate(MyDR, "ORDERSHIP_LIST_UPDATE")
                'SQL文の作成
                MySQLStr = MySQL.makeSQLUpdate(MyDR, FieldWHash, ListWHash, ListDBHash, "")
                'SQL文の発行
                If MyEngine.executeSQL(MySQLStr) > 0 Then
                    Return False
                End If
            Next mi
            Return True
        Catch ex As Exception
            MsgBox("List更新処理に失敗しました" & vbCrLf & ex.Message & vbCrLf & ex.StackTrace, MsgBoxStyle.Exclamation, Me.Text)
            Return False
        End Try
    End Function

    '個々リストのチェック操作時の処理
    Private Sub chkColA_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        ' Maps the sender back to its array row, then writes Now when ticked or DBNull when
        ' unticked, in either mode.
        Try

            '処理対象レコードのインデックス（０開始）
            Dim rowI As Integer

            If IsNothing(ListDataDataRowAry) = True Then
                MsgBox("データが正しく取得できていません", MsgBoxStyle.Exclamation, Me.Text)
                Exit Sub
            End If

            '処理対象レコードのインデックス（０開始）の取得
            If IsNumeric(sender.name.ToString.Replace(CStr(sender.tag), "")) Then
                rowI = CInt(sender.name.ToString.Replace(CStr(sender.tag), ""))
            Else
                MsgBox("データの取得に失敗しました", MsgBoxStyle.Exclamation, Me.Text)
            End If
            '表示行と配列の要素番号の補正
            rowI = ListRowNo + rowI - 1

            If rdbNoFix.Checked = True Then
                If sender.checked = True Then
                    ListDataDataRowAry(rowI).Item(scr.getGroupBindDBColumnName(CStr(sender.tag))) = Now
                ElseIf sender.checked = False Then
                    ListDataDataRowAry(rowI).Item(scr.getGroupBindDBColumnName(CStr(sender.tag))) = DBNull.Value
                End If
            ElseIf rdbFixed.Checked = True Then
                If sender.checked = False Then
                    ListDataDataRowAry(rowI).Item(scr.getGroupBindDBColumnName(CStr(sender.tag))) = DBNull.Value
                ElseIf sender.checked = True Then
                    ListDataDataRowAry(rowI).Item(scr.getGroupBindDBColumnName(CStr(sender.tag))) = Now
                End If

            End If
        Catch ex As Exception
            MsgBox("CheckedChangedイベント処理に失敗しました" & vbCrLf & ex.Message & vbCrLf & ex.StackTrace, MsgBoxStyle.Exclamation, Me.Text)
        End Try
    End Sub

    'CheckBox操作イベントのハンドルセット
    Private Function setHandleOn() As Boolean
        ' Attaches the handler to every chkColA box. Because RemoveHandler runs first, repeated
        ' calls from SearchButtonClick and setListShow still leave one subscription per box.
        Try
            Dim ctl As Control 'イベントをセット/開放すべきコントロールを示す作業用変数
            For Each ctl In grpList.Controls
                If ctl.Name.ToString.IndexOf("chkColA") >= 0 Then
                    RemoveHandler DirectCast(ctl, CheckBox).CheckedChanged, AddressOf chkColA_CheckedChanged '二重に付けない
                    AddHandler DirectCast(ctl, CheckBox).CheckedChanged, AddressOf chkColA_CheckedChanged
                End If
            Next
        Catch ex As Exception
            MsgBox(ex.Message & vbCrLf & ex.StackTrace, MsgBoxStyle.Exclamation, Me.Text)
        End Try
    End Function

    'CheckBox操作イベントのハンドル解除
    Private Function setHandleOff() As Boolean
        ' Must run before code sets Checked on the boxes; otherwise binding would fire
        ' CheckedChanged and overwrite row values.
        Try
            Dim ctl As Control 'イベントをセット/開放すべきコントロールを示す作業用変数
            For Each ctl In grpList.Controls
                If ctl.Name.ToString.IndexOf("chkColA") >= 0 Then
                    RemoveHandler DirectCast(ctl, CheckBox).CheckedChanged, AddressOf chkColA_CheckedChanged
                End If
            Next
        Catch ex As Exception
            MsgBox(ex.Message & vbCrLf & ex.StackTrace, MsgBoxStyle.Exclamation, Me.Text)
        End Try
    End Function

    Public Overrides Sub setListShow(ByVal TopDataRowNo As Integer)
        Try
            '再表示（検索・ページ移動・絞込）でチェックを付け外しする間は、CheckBox操作イベントを外す
            setHandleOff()
            ' ListRowNo is stored before binding because chkColA_CheckedChanged uses it to map
            ' boxes to array rows.
            ListRowNo = TopDataRowNo

            '取得したデータを一覧へ表示する
            scr.setGroupObjectDataBind(grpList.Name, ListDataDataRowAry, TopDataRowNo)
            ' The count passed is the number of rows from the start of the current page to the end
            ' of the array. For example, 40 rows on page 3 gives 40 - (3 - 1) * 15 = 10. The page
            ' number is read from txtPageNow, not from TopDataRowNo.
            scr.setGroupObjectVisibleFlase(grpList.Name, CInt(ListDataDataRowAry.Length - ((CDec(txtPageNow.ValueText) - 1) * 15)))
            '取得したデータ件数が0件だったら、０件面をセットする
            If ListDataDataRowAry.Length = 0 Then
                MsgBox("該当データがありません", MsgBoxStyle.Information, Me.Text)
            Else
                '一覧の利用を可能にする
                setListEnabled(True)
            End If
        Catch ex As Exception
            MsgBox("画面の作成に失敗しました" & vbCrLf & ex.Message & vbCrLf & ex.StackTrace, MsgBoxStyle.Exclamation, Me.Text)
        End Try
        ' Handlers are reattached outside the Try, so they come back even when binding fails.
        setHandleOn()
    End Sub

#End Region

#Region "後処理"
    Private Sub toolbtnCancel_ButtonClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles toolbtnCancel.ButtonClick
        ' Cancel empties the screen without any database write.
        dispClear()
    End Sub

    Private Sub dispClear()
        'スクリーンコントロール初期設定
        setWhereAddComboHandle(False)
        '0件データ時処理
        NoDataShow()
        'データ有無に依存しない部分
        GrpWhereDate.Enabled = True
        GrpWhereAdd.Enabled = False
        ' Each filter combo goes back to its first entry while combo handlers are off, so
        ' resetting them does not start a query.
        cboWhere1.SelectedIndex = 0
        cboWhere2.SelectedIndex = 0
        cboWhere3.SelectedIndex = 0
        cboWhere4.SelectedIndex = 0
        cboWhere5.SelectedIndex = 0

        ' Paging controls stay hidden until setPaging runs on the next search.
        setPagingOff()

        'スクリーンコントロール初期設定
        setWhereAddComboHandle(True)
    End Sub
#End Region

#Region "チェンジ"

    Public Overrides Sub WhereAddComboChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        ' Reloads ListDataDataRowAry with the conditions built from the filter combos in
        ' GrpWhereAdd, then recomputes paging and shows the page starting at row 0.
        ' SearchButtonClick and dispClear switch the combo handlers off around their own combo
        ' changes.
        GrpWhereAdd.Focus()
        Try
            Dim AddWhere As IT2EXHashTable = scr.getComboSQLWhere(GrpWhereAdd.Name)
            scr.getGroupDBDataRowArray(ListDataDataRowAry, grpList.Name, AddWhere)

            setPaging()

            setListShow(0)
        Catch ex As Exception
            MsgBox("画面の作成に失敗しました" & vbCrLf & ex.Message & vbCrLf & ex.StackTrace, MsgBoxStyle.Exclamation, Me.Text)
        End Try

    End Sub
#End Region


#Region "独自処理"

    ''' <summary>
    ''' Each filter combo is sorted with argument 1 when its TextMode is 2 and with 0 otherwise.
    ''' SearchButtonClick calls this after the combos are rebuilt.
    ''' </summary>
    Private Sub CboSort()

        If cboWhere1.TextMode = 2 Then
            cboWhere1.MySorted(1)
        Else
            cboWhere1.MySorted(0)
        End If

        If cboWhere2.TextMode = 2 Then
            cboWhere2.MySorted(1)
        Else
            cboWhere2.MySorted(0)
        End If

        If cboWhere3.TextMode = 2 Then
            cboWhere3.MySorted(1)
        Else
            cboWhere3.MySorted(0)
        End If
        If cboWhere4.TextMode = 2 Then
            cboWhere4.MySorted(1)
        Else
            cboWhere4.MySorted(0)
        End If
        If cboWhere5.TextMode = 2 Then
            cboWhere5.MySorted(1)
        Else
            cboWhere5.MySorted(0)
        End If
    End Sub

    ''' <summary>
    ''' Hides the page counter, the label and the picBefore and picNext images. dispClear calls this
    ''' when the list is emptied.
    ''' </summary>
    Private Sub setPagingOff()
        Try
            txtPageMax.Visible = False
            txtPageNow.Visible = False
            lblPaging.Visible = False
            picBefore.Visible = False
            picNext.Visible = False
        Catch ex As Exception
            MsgBox("ページング設定解除処理に失敗しました" & vbCrLf & ex.Message & vbCrLf & ex.StackTrace, MsgBoxStyle.Exclamation, Me.Text)
        End Try

    End Sub


#End Region

End Class
