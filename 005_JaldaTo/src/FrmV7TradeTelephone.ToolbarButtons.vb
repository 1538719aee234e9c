' Runs the toolbar and button actions of the trade telephone detail form. A ToolBar1 click stores
' the button's position in PROC_MODE and sends it to the auto-number, new, change or delete
' handler. Each handler locks cboKeyNo, checks the key and loads the record through showData; each
' early exit re-enables and refocuses cboKeyNo, so a disabled cboKeyNo means a record is open.
' clickMaster and btnSwitch_Click rebuild the grid in a fixed order: detach the DataSource,
' replace DataSet1 with an empty clone of ds, apply the template, rebind with setDetailShow(0),
' then set the grid style. AllControlNotInput and the two setToolButton helpers decide which areas
' and buttons are usable.
Imports GrapeCity.Win.MultiRow
Imports IT2CommonLib
Imports IT2ScreenCtl
Imports IT2ScreenCtl.clsScreenCtl

Partial Public Class FrmV7TradeTelephone
    Inherits IT2ScreenCtl.frmBaseDetailsMR

#Region " カスタムコントロール制御ロジック "

    '****************************************************
    '機能：全コントロール入力制御
    '****************************************************
    Private Sub AllControlNotInput(ByVal area As Integer)

        ' The area argument picks a screen state: 0 unlocks the list group and locks the details,
        ' 1 does the reverse, and 2 is a read-only view. Any other value changes nothing. A
        ' failure is rethrown as a new Exception whose message puts a Japanese prefix before the
        ' original message, so the caller must catch and show it.
        Try
            Select Case area
                Case 0  'リスト部分

                    Me.grpList.Enabled = True
                    Me.grpDetails.Enabled = False

                    ' Combo boxes in grpList are switched on first, and then the whole group is
                    ' handed to scr.setGroupBoxAllObjectProperty with False.
                    For Each ct As Control In Me.grpList.Controls
                        If TypeOf ct Is IT2EXCcmbBox Then
                            ct.Enabled = True
                        End If
                    Next
                    scr.setGroupBoxAllObjectProperty(Me.grpList, False)

                Case 1  '明細部分

                    Me.grpList.Enabled = False
                    Me.grpDetails.Enabled = True

                ' In read-only mode, text boxes get ReadOnly with a white background instead of
                ' Enabled = False, so they do not take on the grey disabled look. Combo boxes have
                ' no ReadOnly here, so they are disabled and painted white instead.
                Case 2
                    For Each ct As Control In Me.grpList.Controls
                        If TypeOf ct Is IT2EXCtextBox Then
                            Dim field As IT2EXCtextBox = CType(ct, IT2EXCtextBox)
                            field.ReadOnly = True
                            field.BackColor = Drawing.Color.White
                        ElseIf TypeOf ct Is IT2EXCcmbBox Then
                            ct.Enabled = False
                            ct.BackColor = Drawing.Color.White
                        End If
                    Next

                    ' Every grid cell loses its validators, so no validation error can show while
                    ' the view is read-only. Button cells are disabled, and all other cells become
                    ' read-only with a white background.
                    For Each r As Row In Me.GcMultiRow1.Rows
                        For Each targetCell As Cell In r.Cells
                            If TypeOf targetCell Is ButtonCell Then
                                targetCell.Enabled = False
                                targetCell.Validators.Clear()
                            Else
                                targetCell.ReadOnly = True
                                targetCell.Style.BackColor = Drawing.Color.White
                                targetCell.Validators.Clear()
                            End If

                        Next
                    Next

                    ' Both groups are enabled again after locking their contents, and btnSwitch
                    ' stays usable, so the user can still page through the detail views in
                    ' read-only mode.
                    Me.grpList.Enabled = True
                    Me.grpDetails.Enabled = True
                    Me.btnSwitch.Enabled = True

            End Select

        Catch ex As Exception
            Throw New Exception("全コントロール入力制御処理エラー" & vbCrLf & ex.Message)
        End Try

    End Sub

    '****************************************************
    '機能：Details部分の項目をテキストに表示する
    '****************************************************
    Public Overrides Sub setDetailShow(ByVal dataRowNo As Integer)
        ' Binds DetailsDataDataRowAry into DataSet1.Tables(0) for the page in viewID. dataRowNo is
        ' only stored in DetailRowNo and does not choose what is bound; every caller in this file
        ' passes 0. An empty array only raises a warning and the form stays open, but any
        ' exception shows the error and closes the form.
        Try

            scr.setGirdDataBind(GRID_NAME, DataSet1.Tables(0), DetailsDataDataRowAry, viewID.ToString)
            DetailRowNo = dataRowNo

            ' The bind runs before this check, so an empty array is still passed to
            ' scr.setGirdDataBind and the warning comes afterwards.
            If DetailsDataDataRowAry.Length <= 0 Then
                '明細数が０件の場合
                MsgBox("予期せぬエラーが発生しました。該当する明細情報が存在しません", MsgBoxStyle.Exclamation, Me.Text)
            End If
        Catch ex As Exception
            MsgBox("画面の作成に失敗しました(Detail表示失敗)" & vbCrLf & ex.Message & vbCrLf & ex.StackTrace, MsgBoxStyle.Critical, Me.Text)
            Me.Close()

        End Try
    End Sub

    '****************************************************
    '機能：保存ボタン制御処理
    '****************************************************
    Private Sub setToolButtonRec(ByVal EnabledFlg As Boolean)

        Try

            ' Enabled and Visible follow the same flag, so the save buttons are either shown and
            ' usable or hidden entirely.
            Me.toolbtnRec.Enabled = EnabledFlg
            Me.ToolBarButton2.Enabled = EnabledFlg
            Me.toolbtnRec.Visible = EnabledFlg
            Me.ToolBarButton2.Visible = EnabledFlg

        Catch ex As Exception
            MsgBox("保存ボタン制御に失敗しました" & vbCrLf & ex.Message & vbCrLf & ex.StackTrace, MsgBoxStyle.Critical, Me.Text)
        End Try
    End Sub

    '****************************************************
    '機能：新規・変更EnabledFlg制御
    '****************************************************
    Private Sub setToolButtonTel(ByVal EnabledFlg As Boolean)

        Try
            ' True is the idle state: new, change and delete are usable while cancel and ToolBar2
            ' are hidden and disabled. False is the open-record state, where it is the other way
            ' round. Cancel is therefore never available at the same time as the record buttons.
            Me.toolbtnNew1.Enabled = EnabledFlg
            Me.toolbtnNew2.Enabled = EnabledFlg
            Me.toolbtnCor.Enabled = EnabledFlg
            Me.toolbtnDel.Enabled = EnabledFlg
            Me.toolbtnCan.Enabled = Not EnabledFlg
            Me.toolbtnCan.Visible = Not EnabledFlg
            Me.ToolBar2.Enabled = Not EnabledFlg
            Me.ToolBar2.Visible = Not EnabledFlg
        Catch ex As Exception
            MsgBox("ツールボタンEnabled制御に失敗しました" & vbCrLf & ex.Message & vbCrLf & ex.StackTrace, MsgBoxStyle.Critical, Me.Text)
        End Try
    End Sub

    '****************************************************
    '機能：商品マスタ画面表示
    '****************************************************
    Private Sub ToolBar3_ButtonClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs)
        Try
            '商品マスタ
            clickMaster()
        Catch ex As Exception
            MsgBox("画面の作成に失敗しました(商品マスタ画面表示関連処理失敗)" & vbCrLf & ex.Message & vbCrLf & ex.StackTrace, MsgBoxStyle.Critical, Me.Text)

        End Try
    End Sub
    '****************************************************
    '機能：取消
    '****************************************************
    Private Sub ToolBar2_ButtonClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs)
        Try

            '「取消」が押された場合
            clickCancel()

        Catch ex As Exception
            MsgBox("取消ボタンイベント処理に失敗しました" & vbCrLf & ex.Message & vbCrLf & ex.StackTrace, MsgBoxStyle.Critical, Me.Text)
        End Try
    End Sub

    '****************************************************
    '機能：自動採番/新規/変更/削除
    '****************************************************
    Private Sub ToolBar1_ButtonClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs)
        ' The mode is the clicked button's position in ToolBar1.Buttons, so reordering the toolbar
        ' changes the meaning. For example, clicking the third button gives IndexOf 2, which runs
        ' clickCorrect. PROC_MODE is read again later: 3 marks delete mode, which skips input
        ' checks in clickMaster and btnSwitch_Click. A position above 3 is stored but runs no
        ' handler.
        Try
            'ボタンの設定

            PROC_MODE = ToolBar1.Buttons.IndexOf(e.Button)

            Select Case PROC_MODE

                Case 0

                    '自動採番
                    clickAuto()

                Case 1

                    '新規
                    clickNew()

                Case 2

                    '変更
                    clickCorrect()

                Case 3

                    '削除
                    clickDel()

            End Select

        Catch ex As Exception
            MsgBox("自動採番/新規/変更/削除ボタンイベント処理に失敗しました" & vbCrLf & ex.Message & vbCrLf & ex.StackTrace, MsgBoxStyle.Critical, Me.Text)
        End Try
    End Sub

    '****************************************************
    '機能：自動採番選択
    '****************************************************
    Private Sub clickAuto()

        ' cboKeyNo is locked at the start, so each path that stops early must unlock it again.
        ' pageEnd starts True and is cleared only when a free number is found.
        Try

            Dim retStr As String = String.Empty
            Dim pageEnd As Boolean = True
            cboKeyNo.Enabled = False
            ' If a number was already typed, Yes switches to the new-record path with PROC_MODE
            ' set to 1 so later checks see new mode. Cancel restores the combo and stops. No
            ' clears the text and falls through to automatic numbering.
            If cboKeyNo.Text.Trim <> String.Empty Then
                Dim result As MsgBoxResult = MsgBox("取引番号が入力されています" & vbCrLf & "この取引番号で新規作成を行いますか？" & vbCrLf & vbCrLf _
                                    & "はい：入力された取引番号で新規作成を行う" & vbCrLf _
                                    & "いいえ：自動採番マスタを利用して新規作成を行う" & vbCrLf _
                                    & "キャンセル：新規作成を行わない", _
                MsgBoxStyle.YesNoCancel Or MsgBoxStyle.Question, Me.Text)
                If result = MsgBoxResult.Yes Then
                    PROC_MODE = 1
                    clickNew()
                    Exit Sub

                ElseIf result = MsgBoxResult.Cancel Then
                    cboKeyNo.Enabled = True
                    cboKeyNo.Focus()
                    Exit Sub
                ElseIf result = MsgBoxResult.No Then
                    cboKeyNo.Text = String.Empty
                End If
            End If

            'オートナンバークラス取得
            inOutAuto = New IT2InOutCtl.clsV7AutoNumber(Info)
            'SEQから新規の取引番号を取得する
            retStr = inOutAuto.GetNextAutoNumber(Info.USER_CODE)
            ' A null or empty result is treated as a missing auto-number master.
            If String.IsNullOrEmpty(retStr) Then
                '自動採番マスタが登録されていない場合
                MsgBox("自動採番マスタが登録されていません" & vbCrLf & _
                       "自動採番マスタの登録を行ってください", MsgBoxStyle.Exclamation, Me.Text)
                cboKeyNo.Enabled = True
                cboKeyNo.Focus()
                Exit Sub
            End If

            ' Up to MAX_SEARCH candidates are tried, asking for the next number each time checkALL
            ' reports the current one as existing. For example, with MAX_SEARCH = 3, if the first
            ' two numbers exist and the third does not, the third is used. If all three exist,
            ' pageEnd stays True. A MAX_SEARCH of 0 skips the loop and goes straight to the limit
            ' message, and a non-numeric value makes CInt throw into the outer Catch.
            For idx As Integer = 1 To CInt(scr.getExtraValue("MAX_SEARCH"))
                'データベースに存在しないコードが出るまで検索　※SMでは付番後すぐにテーブル追加とはならないため
                If checkALL(retStr) > 0 Then
                    '既に存在する
                    retStr = inOutAuto.GetNextAutoNumber(Info.USER_CODE)
                Else
                    '存在しない
                    pageEnd = False
                    Exit For
                End If
            Next

            If pageEnd Then
                MsgBox("次回採番番号の最大検索回数を超えました" & vbCrLf & _
                       "自動採番マスタの次回採番番号を見直してください", MsgBoxStyle.Exclamation, Me.Text)
                cboKeyNo.Enabled = True
                cboKeyNo.Focus()
                Exit Sub
            End If

            ' The free number is placed in cboKeyNo before showData runs.
            cboKeyNo.Text = retStr
            'データの表示
            showData()

        Catch ex As Exception
            MsgBox("ツールボタン押下処理に失敗しました（自動採番ボタン）" & vbCrLf & ex.Message & vbCrLf & ex.StackTrace, MsgBoxStyle.Critical, Me.Text)
        End Try

    End Sub

    '****************************************************
    '機能：新規選択
    '****************************************************
    Private Sub clickNew()

        ' A new record needs a non-blank key for which checkALL("") returns 0. clickAuto also
        ' reaches this method, with PROC_MODE already set to 1.
        Try

            cboKeyNo.Enabled = False
            If cboKeyNo.Text.Trim = "" Then
                MsgBox("取引番号が入力されていません", MsgBoxStyle.Exclamation, Me.Text)
                cboKeyNo.Enabled = True
                cboKeyNo.Focus()
                Exit Sub
            Else
                '同じキーの検索
                If checkALL("") > 0 Then
                    '既に存在する
                    MsgBox("既に存在する取引番号です" & vbCrLf & "存在しない新規の取引番号を指定してください", MsgBoxStyle.Exclamation, Me.Text)
                    cboKeyNo.Enabled = True
                    cboKeyNo.Focus()
                    Exit Sub
                End If
                '存在しない
                'データの表示
                showData()
            End If
        Catch ex As Exception
            MsgBox("ツールボタン押下処理に失敗しました（新規ボタン）" & vbCrLf & ex.Message & vbCrLf & ex.StackTrace, MsgBoxStyle.Critical, Me.Text)
        End Try

    End Sub

    '****************************************************
    '機能：変更選択
    '****************************************************
    Private Sub clickCorrect()

        ' The key must match one of the combo's items exactly after trimming. Only after that
        ' check is edit mode marked with editMeisai, the buyer-change button shown and cboListColK
        ' locked, all before the data is loaded.
        Try

            cboKeyNo.Enabled = False
            If cboKeyNo.Text.Trim = "" Then
                MsgBox("取引番号が選択されていません", MsgBoxStyle.Exclamation, Me.Text)
                cboKeyNo.Enabled = True
                cboKeyNo.Focus()
                Exit Sub
            Else
                '同じキーの検索
                If Not cboKeyNo.Items.Contains(cboKeyNo.Text.Trim) Then
                    '存在しない
                    MsgBox("存在する取引番号を指定してください", MsgBoxStyle.Exclamation, Me.Text)
                    cboKeyNo.Enabled = True
                    cboKeyNo.Focus()
                    Exit Sub
                End If
                editMeisai = True
                btnBuyerChange.Visible = True
                btnBuyerChange.Enabled = True
                cboListColK.Enabled = False
                'データの表示
                showData()

            End If
            ' These run after showData, so OL_TAX_RATE from ListDr replaces whatever showData put
            ' in txtListCol2 or txtListColR for the three chain modes checked. Other chain modes
            ' leave both fields as they are. The early exits above skip this step.
            If Info.CHAIN_MODE = ConstSys.DiChainMode.TOBE Then
                txtListCol2.Text = ListDr("OL_TAX_RATE").ToString
            End If
            If Info.CHAIN_MODE = ConstSys.DiChainMode.METRO Then
                txtListCol2.Text = ListDr("OL_TAX_RATE").ToString
            End If
            If Info.CHAIN_MODE = ConstSys.DiChainMode.BELNERIX Then
                txtListColR.Text = ListDr("OL_TAX_RATE").ToString
            End If

        Catch ex As Exception
            MsgBox("ツールボタン押下処理に失敗しました（変更ボタン）" & vbCrLf & ex.Message & vbCrLf & ex.StackTrace, MsgBoxStyle.Critical, Me.Text)
        End Try

    End Sub

    '****************************************************
    '機能：削除選択
    '****************************************************
    Private Sub clickDel()

        ' The key check is the same as for change, but deletion does not set editMeisai or touch
        ' the buyer-change button or cboListColK.
        Try

            cboKeyNo.Enabled = False

            If cboKeyNo.Text.Trim = "" Then
                MsgBox("取引番号が選択されていません", MsgBoxStyle.Exclamation, Me.Text)
                cboKeyNo.Enabled = True
                cboKeyNo.Focus()
                Exit Sub
            Else
                '同じキーの検索

                If Not cboKeyNo.Items.Contains(cboKeyNo.Text.Trim) Then
                    '存在しない
                    MsgBox("存在する取引番号を指定してください", MsgBoxStyle.Exclamation, Me.Text)
                    cboKeyNo.Enabled = True
                    cboKeyNo.Focus()
                    Exit Sub
                End If

                'データの表示
                showData()

            End If
            If Info.CHAIN_MODE = ConstSys.DiChainMode.TOBE Then
                txtListCol2.Text = ListDr("OL_TAX_RATE").ToString
            End If
            If Info.CHAIN_MODE = ConstSys.DiChainMode.METRO Then
                txtListCol2.Text = ListDr("OL_TAX_RATE").ToString
            End If
            If Info.CHAIN_MODE = ConstSys.DiChainMode.BELNERIX Then
                txtListColR.Text = ListDr("OL_TAX_RATE").ToString
            End If

        Catch ex As Exception
            MsgBox("ツールボタン押下処理に失敗しました（削除ボタン）" & vbCrLf & ex.Message & vbCrLf & ex.StackTrace, MsgBoxStyle.Critical, Me.Text)
        End Try

    End Sub

    '****************************************************
    '機能：取消選択
    '****************************************************
    Private Sub clickCancel()

        ' Cancel is handled entirely by NoDataShow.
        Try
            NoDataShow()

        Catch ex As Exception
            MsgBox("ツールボタン押下処理に失敗しました（削除ボタン）" & vbCrLf & ex.Message & vbCrLf & ex.StackTrace, MsgBoxStyle.Critical, Me.Text)
        End Try
    End Sub

    '****************************************************
    '機能：選択された商品マスタを設定
    '****************************************************
    Private Sub clickMaster()

        ' A cell still being edited is committed first, so its value is included in the input
        ' checks below.
        Try
            If GcMultiRow1.IsCurrentCellInEditMode Then
                GcMultiRow1.EndEdit()
            End If

            ' Input is checked only while a record is open and not in delete mode. The caption of
            ' btnInputChange decides whether check 0 or check 1 runs, and a True result stops
            ' before the dialog opens.
            If Not cboKeyNo.Enabled AndAlso PROC_MODE <> 3 Then
                If btnInputChange.Text = c_BTN_MEISAI Then
                    If IsCheckInputError(0) Then Exit Sub
                End If
                If btnInputChange.Text = c_BTN_HEADER Then
                    If IsCheckInputError(1) Then Exit Sub
                End If
            End If

            '商品マスタ画面表示
            Dim winMaster As New CyveVex.FrmV7ItemMasterList(Info)
            ' The item master dialog is modal. After it closes, this form is re-enabled and the
            ' dialog is disposed.
            winMaster.ShowDialog() : Me.Enabled = True
            winMaster.Dispose()

            '商品マスタ選択後の処理
            makeDetailComboBox()

            ' The grid is detached and its error cells cleared before DataSet1 is disposed, so it
            ' never points at a disposed table. DataSet.Clone copies only the structure of ds, so
            ' the new DataSet1 starts with no rows, and the template is applied for the current
            ' viewID.
            GcMultiRow1.DataSource = Nothing
            GcMultiRow1.ValidateErrorCells.Clear()
            DataSet1.Dispose()
            DataSet1 = Nothing
            DataSet1 = ds.Clone()
            GcMultiRow1.DataSource = DataSet1.Tables(0)
            scr.setMultiRow(GcMultiRow1, MyDefaultTemplate, DataSet1.Tables(0), GRID_NAME, viewID.ToString)

            ' Rows are bound back only while a record is open. The argument to setMRDataGridStyle
            ' is False unless blnDataFixation is 2 or the mode is delete.
            If Not cboKeyNo.Enabled Then
                setDetailShow(0)
                If blnDataFixation <> 2 AndAlso PROC_MODE <> 3 Then
                    '表示されているデータの最大行数を取得
                    setMRDataGridStyle(False)
                Else
                    setMRDataGridStyle(True)
                End If
            End If

        Catch ex As Exception
            MsgBox("ツールボタン押下処理に失敗しました（商品マスタボタン）" & vbCrLf & ex.Message & vbCrLf & ex.StackTrace, MsgBoxStyle.Critical, Me.Text)
        End Try

    End Sub
    ''' <summary>
    ''' The row limit is DETAIL_MAX_COUNT when it is non-zero, otherwise DEFAULT_DETAIL_MAX_COUNT.
    ''' For example, with DETAIL_MAX_COUNT 0 and a default of 20, a table with 20 rows blocks the
    ''' add. The test is an exact equality against the row count of DataSet1.
    ''' </summary>
    Private Sub btnAdd_Click(ByVal sender As Object, ByVal e As System.EventArgs)

        Try
            Dim intDefaultRowCount As Integer = Info.DEFAULT_DETAIL_MAX_COUNT
            If Info.DETAIL_MAX_COUNT <> 0 Then
                intDefaultRowCount = Info.DETAIL_MAX_COUNT
            End If

            If DataSet1.Tables(0).Rows.Count = intDefaultRowCount Then
                MsgBox("既に最大明細行数(" & intDefaultRowCount & "行)が作成されています", MsgBoxStyle.Information, Me.Text)
                Exit Sub
            End If

            ' The current details must pass check 1 before a row can be added.
            If IsCheckInputError(1) Then Exit Sub

            ' The new row goes into the grid data held by scr, not into DataSet1. Its line number
            ' is the row count plus one, padded to two digits: 4 rows give "05" and 9 rows give
            ' "10". The row array is then read back and bound to DataSet1 for the current view.
            Dim gridData As DataSet = New DataSet()
            scr.getGridDBDataSet(gridData, GRID_NAME, False)
            Dim insertRow As DataRow = gridData.Tables(0).NewRow
            insertRow(colLineNo) = CStr(gridData.Tables(0).Rows.Count + 1).PadLeft(2, "0"c)

            gridData.Tables(0).Rows.Add(insertRow)
            scr.setGridDBDataSet(gridData, GRID_NAME)

            scr.getGridDBDataRowAry(DetailsDataDataRowAry, GRID_NAME, False)
            scr.setGirdDataBind(GRID_NAME, DataSet1.Tables(0), DetailsDataDataRowAry, viewID.ToString)

            setMRDataGridStyle(False)

        Catch ex As Exception
            MsgBox("明細行追加に失敗しました" & vbCrLf & ex.Message & vbCrLf & ex.StackTrace, MsgBoxStyle.Critical, Me.Text)
        End Try
    End Sub

    ''' <summary>
    ''' viewID cycles from 0 to MaxPage - 1 and then wraps around; for example, with MaxPage 3, page
    ''' index 2 goes back to 0. The switch is refused while the grid has validation errors, unless
    ''' blnDataFixation is 2 or the mode is delete.
    ''' </summary>
    Private Sub btnSwitch_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Try
            If blnDataFixation <> 2 AndAlso PROC_MODE <> 3 AndAlso GcMultiRow1.ValidateError Then
                MsgBox("表示ページの入力項目にエラーあるため[明細表示切替]処理は行えません" & vbCrLf & "エラー箇所を修正してください", MsgBoxStyle.Exclamation, Me.Text)
                Exit Sub
            Else
                If viewID = MaxPage - 1 Then
                    viewID = 0
                Else
                    viewID += 1
                End If
                ' The caption shows the page as 1-based, so viewID 0 with MaxPage 3 is formatted
                ' with 1 and 3.
                btnSwitch.Text = String.Format(BTN_SWITCH_TITLE, viewID + 1, MaxPage)


                ' The grid is rebuilt in the same order as in clickMaster, but rows are always
                ' bound back here, whatever the state of cboKeyNo.
                GcMultiRow1.DataSource = Nothing
                GcMultiRow1.ValidateErrorCells.Clear()
                DataSet1.Dispose()
                DataSet1 = Nothing
                DataSet1 = ds.Clone()
                GcMultiRow1.DataSource = DataSet1.Tables(0)
                scr.setMultiRow(GcMultiRow1, MyDefaultTemplate, DataSet1.Tables(0), GRID_NAME, viewID.ToString)

                setDetailShow(0)

                If blnDataFixation <> 2 AndAlso PROC_MODE <> 3 Then
                    '表示されているデータの最大行数を取得
                    setMRDataGridStyle(False)
                Else
                    setMRDataGridStyle(True)
                End If
            End If

        Catch ex As Exception
            ' On failure the page index is reset to 0 before the form closes.
            MsgBox("画面の作成に失敗しました(明細画面切替)" & vbCrLf & ex.Message & vbCrLf & ex.StackTrace, MsgBoxStyle.Critical, Me.Text)
            viewID = 0
            Me.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Attaches txtList_TextChanged to the visible list controls, chosen by whether their names
    ''' contain "txtList" or "cboList" anywhere. The name is read through late binding on Object.
    ''' Each AddHandler adds another subscription, so calling this twice makes each handler run
    ''' twice per event.
    ''' </summary>
    Private Function setHandleOn() As Boolean

        Try
            For Each ocm As Object In grpList.Controls
                If ocm.name.ToString.IndexOf("txtList") >= 0 Then
                    ' Read-only text boxes get no handler. The cast throws if a control whose name
                    ' contains "txtList" is not an IT2EXCtextBox, which ends the loop and shows
                    ' the message.
                    Dim field As IT2EXCtextBox = CType(ocm, IT2EXCtextBox)
                    If field.Visible Then
                        If Not field.ReadOnly Then
                            AddHandler field.TextChanged, AddressOf txtList_TextChanged
                        End If
                    End If
                ElseIf ocm.name.ToString.IndexOf("cboList") >= 0 Then
                    Dim field As IT2EXCcmbBox = CType(ocm, IT2EXCcmbBox)
                    If field.Visible Then
                        ' Editable drop-down combos report typing through TextChanged, while
                        ' list-only combos are watched through SelectedIndexChanged.
                        If field.DropDownStyle = ComboBoxStyle.DropDown Then
                            AddHandler field.TextChanged, AddressOf txtList_TextChanged
                        Else
                            AddHandler field.SelectedIndexChanged, AddressOf txtList_TextChanged
                        End If
                    End If
                End If
            Next

            ' The grid handlers are attached after the loop inside the same Try, so a failed cast
            ' above leaves them unattached.
            AddHandler GcMultiRow1.CellEditedFormattedValueChanged, AddressOf GcMultiRow1_CellEditedFormattedValueChanged
            AddHandler GcMultiRow1.CellEndEdit, AddressOf GcMultiRow1_CellEndEdit


        Catch ex As Exception
            MsgBox(ex.Message & vbCrLf & ex.StackTrace, MsgBoxStyle.Critical, Me.Text)
        End Try

    End Function

#End Region

End Class
