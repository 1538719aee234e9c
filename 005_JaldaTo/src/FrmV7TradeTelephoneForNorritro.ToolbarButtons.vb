' Handles the toolbar of this trade-entry form and builds its combo boxes. The first toolbar's
' button index is stored in PROC_MODE (0 new, 1 edit, 2 delete), and the matching click routine
' checks the slip number in cboKeyNo before calling showData. On success cboKeyNo stays disabled,
' and clickMaster later reads that as the sign that a slip is loaded. blnDataChange, set after a
' new slip is accepted, drives the discard prompt in DataEditCheck, which both the exit button and
' OnClosing use. Item-code combo items live in MyDefaultTemplate, so after the item master dialog
' the template is rebuilt and the grid is rebound to it.
Imports IT2ShareInfo
Imports IT2CommonLib
Imports IT2logger
Imports CyveVex
Imports System.Drawing.Color
Imports GrapeCity.Win.MultiRow
Imports System.Windows.Forms
Imports System.ComponentModel

Partial Public Class FrmV7TradeTelephoneForNorritro
    Inherits System.Windows.Forms.Form

    '共有クラス


    '発注者マスタファイル

#Region "前処理(入力制御)"
    ''' <summary>
    '''制御区分
    '''0:すべて入力可能
    '''1:ヘッダ部以外はすべて入力不可（ヘッダ入力後のタイミング）
    ''' </summary>
    Private Sub AllControlNotInput(ByVal area As Integer)

        ' Only area values 0 and 1 do anything; any other value leaves every control unchanged.
        ' Errors are rethrown with a prefixed message, so the caller decides how to report them.
        Try
            ' Case 0 reopens the form for input. Case 1 locks everything below the header once the
            ' header has been entered.
            Select Case area
                Case 0  '入力制御
                    Me.grpList.Enabled = True
                    Me.grpDetails.Enabled = True
                    For Each ctl As Control In grpList.Controls
                        ctl.Enabled = True
                    Next
                    ' grpCenterInfo and grpOptionItem get only their child controls enabled here,
                    ' not the group boxes themselves.
                    For Each ctl As Control In grpCenterInfo.Controls
                        ctl.Enabled = True
                    Next
                    For Each ctl As Control In grpOptionItem.Controls
                        ctl.Enabled = True
                    Next
                    lblMsg.Visible = True
                    scr.setGroupBoxAllObjectProperty(grpList, False)
                    scr.setGroupBoxAllObjectProperty(grpCenterInfo, False)
                    scr.setGroupBoxAllObjectProperty(grpOptionItem, False)

                Case 1  '入力制御
                    ' Only IT2EXCtextBox and IT2EXCcmbBox controls are disabled. Other controls in
                    ' the three groups keep their state, because the groups stay enabled below.
                    For Each ctl As Control In Me.grpList.Controls
                        If TypeOf ctl Is IT2EXCtextBox Then
                            Dim vctl As IT2EXCtextBox = CType(ctl, IT2EXCtextBox)
                            vctl.Enabled = False
                            vctl.BackColor = White

                        ElseIf TypeOf ctl Is IT2EXCcmbBox Then
                            ctl.Enabled = False
                            ctl.BackColor = White
                        End If
                    Next
                    For Each ctl As Control In Me.grpCenterInfo.Controls
                        If TypeOf ctl Is IT2EXCtextBox Then
                            Dim vctl As IT2EXCtextBox = CType(ctl, IT2EXCtextBox)
                            vctl.Enabled = False
                            vctl.BackColor = White

                        ElseIf TypeOf ctl Is IT2EXCcmbBox Then
                            ctl.Enabled = False
                            ctl.BackColor = White
                        End If
                    Next
                    For Each ctl As Control In Me.grpOptionItem.Controls
                        If TypeOf ctl Is IT2EXCtextBox Then
                            Dim vctl As IT2EXCtextBox = CType(ctl, IT2EXCtextBox)
                            vctl.Enabled = False
                            vctl.BackColor = White

                        ElseIf TypeOf ctl Is IT2EXCcmbBox Then
                            ctl.Enabled = False
                            ctl.BackColor = White
                        End If
                    Next
                    ' Button cells cannot be made read-only in a useful way, so they are disabled
                    ' instead. Every other cell becomes read-only with a white background.
                    ' Validators are cleared on all cells so a locked row cannot raise validation
                    ' errors.
                    For Each rowItem As Row In GcMultiRow1.Rows
                        For Each cell As Cell In rowItem.Cells
                            If TypeOf cell Is ButtonCell Then
                                cell.Enabled = False
                                cell.Validators.Clear()
                            Else
                                cell.ReadOnly = True
                                cell.Style.BackColor = Color.White
                                cell.Validators.Clear()
                            End If
                        Next
                    Next
                    lblMsg.Visible = False
                    grpList.Enabled = True
                    grpDetails.Enabled = True
            End Select

        Catch ex As Exception
            Throw New Exception("全コントロール入力制御処理エラー" & vbCrLf & ex.Message)
        End Try

    End Sub

#End Region

    '"===========================================
    '" 自動採番/新規/変更/削除トグルボタン押下処理
    '"===========================================
    Private Sub ToolBar1_ButtonClick( _
    ByVal sender As Object, _
    ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs _
    ) Handles ToolBar1.ButtonClick

        Try
            ' PROC_MODE is set before any validation and keeps its value even if the chosen action
            ' is rejected. clickMaster reads it later, where 2 (delete) forces a read-only grid
            ' template.
            PROC_MODE = ToolBar1.Buttons.IndexOf(e.Button)
            ' An index other than 0, 1 or 2 only updates PROC_MODE and calls nothing.
            Select Case PROC_MODE
                Case 0    '新規
                    '新規ボタン押下処理 
                    clickNew()
                Case 1    '変更
                    '変更ボタン押下処理 
                    clickEdit()
                Case 2    '削除ボタン押下処理
                    clickDelete()

            End Select
        Catch ex As Exception
            MsgBox("自動採番/新規/変更/削除ボタンイベント処理に失敗しました" & vbCrLf & ex.Message & vbCrLf & ex.StackTrace, MsgBoxStyle.Critical, Me.Text)
        End Try

    End Sub


#Region "新規ボタン押下処理"
    ''' <summary>新規ボタン押下処理</summary>
    Private Sub clickNew()

        Try
            ' The key box is locked first. Each rejection path re-enables and focuses it, and only
            ' a successful path leaves it disabled.
            cboKeyNo.Enabled = False

            If cboKeyNo.Text.Trim = "" Then
                '伝票番号未入力
                MsgBox("伝票番号が入力されていません", MsgBoxStyle.Exclamation, Me.Text)
                cboKeyNo.Enabled = True
                cboKeyNo.Focus()
            Else
                ' The check is on the trimmed length, so "123456" is rejected here while an
                ' 8-character value gets through to the check-digit test.
                If cboKeyNo.Text.Trim.Length < 7 Then
                    '伝票番号が7桁でない場合エラー
                    MsgBox("伝票番号は7桁を設定してください", MsgBoxStyle.Exclamation, Me.Text)
                    cboKeyNo.Enabled = True
                    cboKeyNo.Focus()
                    Exit Sub
                End If

                Dim correctCD As String = String.Empty
                ' On failure the message shows whatever correctCD holds after checkKeyNoCD
                ' returns.
                If checkKeyNoCD(cboKeyNo.Text.Trim, correctCD) = False Then
                    '伝票番号チェックデジット エラー
                    MsgBox("チェックデジットが不正です" & vbCrLf & "正常な伝票番号：" & correctCD, MsgBoxStyle.Exclamation, Me.Text)
                    cboKeyNo.Enabled = True
                    cboKeyNo.Focus()
                    Exit Sub
                End If

                ' A count above zero means the slip number already exists, and a new slip needs an
                ' unused number.
                If checkTradeNoDupli("") > 0 Then
                    '重複チェック
                    MsgBox("既に存在する伝票番号です" & vbCrLf & "存在しない新規の伝票番号を指定してください", MsgBoxStyle.Exclamation, Me.Text)
                    cboKeyNo.Enabled = True
                    cboKeyNo.Focus()
                Else
                    '重複なしの場合
                    '空画面表示
                    showData()
                    ' Marks the blank slip as edited, so closing or exiting asks before the input
                    ' is discarded.
                    blnDataChange = True
                End If
            End If
        Catch ex As Exception
            MsgBox("ツールボタン押下処理に失敗しました（新規ボタン）" & vbCrLf & ex.Message & vbCrLf & ex.StackTrace, MsgBoxStyle.Critical, Me.Text)
        End Try
    End Sub
#End Region

#Region "変更ボタン押下処理"
    ''' <summary>変更ボタン押下処理</summary>
    Private Sub clickEdit()
        Try
            cboKeyNo.Enabled = False
            If cboKeyNo.Text.Trim = "" Then
                '伝票番号選択されていない
                MsgBox("伝票番号が選択されていません", MsgBoxStyle.Exclamation, Me.Text)
                cboKeyNo.Enabled = True
                cboKeyNo.Focus()
            Else
                ' The trimmed text must match an item already loaded by makeKeyNoCombo exactly. A
                ' typed number that is not in the list is rejected even if it is well formed.
                If cboKeyNo.Items.Contains(cboKeyNo.Text.Trim) = False Then
                    '存在しない伝票番号が設定された
                    MsgBox("存在する伝票番号を指定してください", MsgBoxStyle.Exclamation, Me.Text)
                    cboKeyNo.Enabled = True
                    cboKeyNo.Focus()
                Else

                    showData()

                End If
            End If

        Catch ex As Exception
            MsgBox("ツールボタン押下処理に失敗しました（変更ボタン）" & vbCrLf & ex.Message & vbCrLf & ex.StackTrace, MsgBoxStyle.Critical, Me.Text)
        End Try
    End Sub
#End Region
#Region "削除ボタン押下処理"
    ''' <summary>削除ボタン押下処理</summary>
    Private Sub clickDelete()

        Try
            ' Runs the same checks and the same showData call as clickEdit. Delete mode differs
            ' only through PROC_MODE being 2.
            cboKeyNo.Enabled = False

            If cboKeyNo.Text.Trim = "" Then
                '伝票番号が未入力
                MsgBox("伝票番号が選択されていません", MsgBoxStyle.Exclamation, Me.Text)
                cboKeyNo.Enabled = True
                cboKeyNo.Focus()
            Else
                If cboKeyNo.Items.Contains(cboKeyNo.Text.Trim) = False Then
                    '存在しない伝票番号が設定された
                    MsgBox("存在する伝票番号を指定してください", MsgBoxStyle.Exclamation, Me.Text)
                    cboKeyNo.Enabled = True
                    cboKeyNo.Focus()
                Else
                    showData()

                End If
            End If
        Catch ex As Exception
            MsgBox("ツールボタン押下処理に失敗しました（削除ボタン）" & vbCrLf & ex.Message & vbCrLf & ex.StackTrace, MsgBoxStyle.Critical, Me.Text)
        End Try
    End Sub
#End Region

    '"===========================================
    '" 更新トグルボタン押下処理
    '"===========================================
    Private Sub ToolBar2_ButtonClick( _
    ByVal sender As Object, _
    ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs _
    ) Handles ToolBar2.ButtonClick

        Try
            ' Any exception from SaveAs is reported here rather than propagated.
            SaveAs()

        Catch ex As Exception
            MsgBox("データの更新に失敗しました" & vbCrLf & ex.Message & vbCrLf & ex.StackTrace, MsgBoxStyle.Critical, Me.Text)
        End Try

    End Sub


    '"===========================================
    '" 取消トグルボタン押下処理
    '"===========================================
    Private Sub ToolBar3_ButtonClick( _
    ByVal sender As Object, _
    ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs _
    ) Handles ToolBar3.ButtonClick

        Try
            clickCancel()
        Catch ex As Exception
            MsgBox("取消ボタンイベント処理に失敗しました" & vbCrLf & ex.Message & vbCrLf & ex.StackTrace, MsgBoxStyle.Critical, Me.Text)
        End Try

    End Sub

    Private Sub clickCancel()

        Try
            ' Resets the screen through initScreen.
            initScreen()

        Catch ex As Exception
            MsgBox("ツールボタン押下処理に失敗しました（削除ボタン）" & vbCrLf & ex.Message & vbCrLf & ex.StackTrace, MsgBoxStyle.Critical, Me.Text)
        End Try
    End Sub


    '"===========================================
    '" 商品マスタ表示トグルボタン押下処理
    '"===========================================
    Private Sub ToolBar4_ButtonClick( _
    ByVal sender As Object, _
    ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs _
    ) Handles ToolBar4.ButtonClick

        Try

            clickMaster()

        Catch ex As Exception
            MsgBox("画面の作成に失敗しました(商品マスタ画面表示関連処理失敗)" & vbCrLf & ex.Message & vbCrLf & ex.StackTrace, MsgBoxStyle.Critical, Me.Text)
        End Try

    End Sub

    Private Sub clickMaster()

        Try
            ' Commits the cell being edited before the grid is unbound below. Otherwise the
            ' pending value would be lost when DataSource is cleared.
            If Me.GcMultiRow1.IsCurrentCellInEditMode = True Then Me.GcMultiRow1.EndEdit()  'IM_YOBI3に以前値保持するため

            Dim itemMstFrm As New FrmV7ItemMasterList(Me.info)
            ' The dialog is modal, so the rebuild below runs only after the item master form has
            ' closed.
            itemMstFrm.ShowDialog() : Me.Enabled = True
            itemMstFrm.Dispose()

            ' Rebuilds MyDefaultTemplate with fresh item codes. The grid must then be rebound so
            ' it uses the new template instead of the old one.
            makeItemCodeComboBox()

            ' The grid is detached and its error cells cleared before DataSet1 is disposed, so it
            ' never points at a disposed table.
            GcMultiRow1.DataSource = Nothing
            GcMultiRow1.ValidateErrorCells.Clear()
            Me.DataSet1.Dispose()
            Me.DataSet1 = Nothing
            ' DataSet.Clone copies the schema only, so the grid is rebound to an empty table with
            ' the same columns. Rows come back through setDetailShow when a slip is loaded.
            Me.DataSet1 = ds.Clone()
            GcMultiRow1.DataSource = DataSet1.Tables(0)
            scr.setMultiRow(GcMultiRow1, MyDefaultTemplate, DataSet1.Tables(0), GRID_NAME, "")

            ' A disabled cboKeyNo means a slip number passed the checks in clickNew, clickEdit or
            ' clickDelete.
            If cboKeyNo.Enabled = False Then    'KeyNo指定済みの場合は、明細を表示する
                setDetailShow(0)
                ' Read-only is chosen when blnDataFixation is 2 or PROC_MODE is 2. For example,
                ' blnDataFixation 0 with PROC_MODE 1 gives an editable template, while
                ' blnDataFixation 2 with PROC_MODE 1 gives a read-only one.
                If blnDataFixation <> 2 And PROC_MODE <> 2 Then     'データが確定されていなければ、テンプレート更新
                    'テンプレート更新
                    setMRDataGridStyle(False)   '更新可能なテンプレートに変更
                Else    '確定済みの場合又は削除モードであればテンプレート更新（読み取り専用）
                    setMRDataGridStyle(True)
                End If

            End If

        Catch ex As Exception
            MsgBox("ツールボタン押下処理に失敗しました（商品マスタボタン）" & vbCrLf & _
                   ex.Message & vbCrLf & _
                   ex.StackTrace, _
                   MsgBoxStyle.Critical, _
                   Me.Text)

        End Try
    End Sub


    '"===========================================
    '" 終了トグルボタン押下処理
    '"===========================================
    Private Sub ToolBar5_ButtonClick( _
    ByVal sender As Object, _
    ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs _
    ) Handles ToolBar5.ButtonClick

        Try
            ' Stops here when the user declines to discard edits.
            If Not DataEditCheck() Then Exit Sub

            cboKeyNo.setLeaveEvent(False)
            ' Cleared before Close, so the DataEditCheck call inside OnClosing passes without
            ' asking a second time.
            blnDataChange = False
            Me.Close()
        Catch ex As Exception
            '終了処理
        End Try
    End Sub

    ''' <summary>画面終了時処理</summary>
    Protected Overrides Sub OnClosing(ByVal e As System.ComponentModel.CancelEventArgs)

        ' Setting e.Cancel keeps the form open when the user answers anything but Yes.
        If Not DataEditCheck() Then
            e.Cancel = True
        End If

        info.setProcHistory(Me.Text, "画面終了", 0)

    End Sub


    ''' <summary>
    ''' Returns True when there are no unsaved edits or the user agrees to discard them, and clears
    ''' blnDataChange in that case. A No answer leaves through Exit Try, and any exception is
    ''' swallowed; both reach the final Return False.
    ''' </summary>
    Private Function DataEditCheck() As Boolean
        Try
            If blnDataChange Then
                If MsgBox("編集中です。編集中の情報を破棄してもよろしいですか？", _
                    MsgBoxStyle.YesNo Or MsgBoxStyle.Question, Me.Text) <> MsgBoxResult.Yes Then Exit Try
                blnDataChange = False
                Return True
            Else
                Return True
            End If

        Catch ex As Exception
            '終了処理
        End Try
        Return False

    End Function


#Region "ツールボタンの使用可不可制御"
    ''' <summary>ツールボタンの使用可不可制御</summary>
    Private Sub setToolButton(ByVal EnabledFlg As Boolean)
        ' True enables new, edit and delete and hides cancel. False disables those three and shows
        ' cancel, so cancel is visible only while the other three are off.
        Try
            toolbtnNew2.Enabled = EnabledFlg
            toolbtnCor.Enabled = EnabledFlg
            toolbtnDel.Enabled = EnabledFlg
            toolbtnCan.Visible = Not EnabledFlg

            'あとは、確定ボタンのみ

        Catch ex As Exception
            MsgBox("ツールボタンEnabled制御に失敗しました" & vbCrLf & ex.Message & vbCrLf & ex.StackTrace, MsgBoxStyle.Critical, Me.Text)
        End Try
    End Sub

#End Region

#Region "コンボボックス作成"


    ''' <summary>
    ''' Keyの取引先伝票番号コンボボックスの作成
    ''' </summary>
    Private Sub makeKeyNoCombo()

        Try
            '取引先伝票番号コンボボックスの作成
            scr.setGroupDBData("KeyNoCombo")
            ' The rows loaded under the group name "KeyNoCombo" become the item list that
            ' clickEdit and clickDelete check typed numbers against.
            scr.getGroupDBDataRowArray(Me.ComboMakeDataDrAry, "KeyNoCombo")
            scr.setComboBoxItemFromDataRow(Me.ComboMakeDataDrAry, cboKeyNo, False)
            ' Clears the text so the form opens with no slip selected.
            cboKeyNo.Text = String.Empty

        Catch ex As Exception
            MsgBox("画面の作成に失敗しました" & vbCrLf & ex.Message & vbCrLf & ex.StackTrace, MsgBoxStyle.Critical, Me.Text)
            ' A failure here closes the form, because the slip actions cannot be validated without
            ' this list.
            Me.Close()
        End Try

    End Sub

    ''' <summary>
    ''' リストコンボボックス作成
    ''' </summary>
    Private Sub makeListComboBox()
        Try
            Dim markDrAry() As DataRow = Nothing    'マスタから読み込んだデータセット比較用   20120417

            '発注者マスタ　全件のデータセットを作成　20120417
            gnXmlBuyer = New clsGeneralXml(System.IO.Path.Combine(info.DIR_CHAIN_XML, FILE_MASTER_BUYER))
            If gnXmlBuyer.initWriteXml = False Then
                Throw New Exception("発注者マスタファイルの読み込みに失敗しました")
            End If

            cboListCol1.Items.Clear()   '発注者コンボボックス
            ' The leading empty item lets the buyer be left blank.
            cboListCol1.Items.Add(String.Empty)

            ' Without split mode each item is only VALUE. With split mode each item is KEY2
            ' followed by SplitChr and then VALUE.
            If cboListCol1.SplitMode = False Then
                'キーのみ
                gnXmlBuyer.getDataRowAry(markDrAry, scr.getExtraValue("CBO_BUYER_CODE"))
                For Each dr As DataRow In markDrAry
                    cboListCol1.Items.Add(dr("VALUE"))
                Next
            Else
                'キー＋名称
                gnXmlBuyer.getDataRowAry(markDrAry, scr.getExtraValue("CBO_BUYER_KEY_SPLIT"))

                For Each dr As DataRow In markDrAry
                    cboListCol1.Items.Add(dr("KEY2") & cboListCol1.SplitChr & dr("VALUE"))
                Next

            End If
            cboListCol1.MySorted(0)
            markDrAry = Nothing

            ' Controls whose name contains "cboList" anywhere (case-sensitive) are matched.
            ' cboListCol1 is skipped in grpList because it was just filled from the XML file. The
            ' loop variable is Object, so name is resolved late-bound.
            For Each ctl As Object In grpList.Controls
                If ctl.name.ToString.IndexOf("cboList") >= 0 Then
                    If ctl.name.ToString <> cboListCol1.Name Then
                        scr.setComboBoxItem(ctl, Nothing)
                    End If
                End If
            Next
            For Each ctl As Object In grpCenterInfo.Controls
                If ctl.name.ToString.IndexOf("cboList") >= 0 Then
                    scr.setComboBoxItem(ctl, Nothing)
                End If
            Next
            For Each ctl As Object In grpOptionItem.Controls
                If ctl.name.ToString.IndexOf("cboList") >= 0 Then
                    scr.setComboBoxItem(ctl, Nothing)
                End If
            Next
        Catch ex As Exception
            MsgBox("画面の作成に失敗しました(ヘッダコンボボックス作成失敗)" & vbCrLf & ex.Message & vbCrLf & ex.StackTrace, MsgBoxStyle.Critical, Me.Text)
        End Try

    End Sub


    Private Sub makeItemCodeComboBox()

        Try

            Dim act_KeyName As String = scr.getExtraValue("IM_ITEM_CD")
            Dim act_ValueName As String = scr.getExtraValue("IM_ITEM_NAME")

            'コンボボックスにデータセットをセット
            drAry = Nothing
            drAry = getItemDataAry()

            ' A fresh clone of DefTemplate is taken on every call, so item lists never pile up on
            ' a template the grid already used.
            MyDefaultTemplate = Nothing
            MyDefaultTemplate = DefTemplate.Clone


            Dim cboCell As GrapeCity.Win.MultiRow.ComboBoxCell
            ' Cell "Cbo_Cell2" in the template row is assumed to be a ComboBoxCell. If it is not,
            ' the CType fails and the catch shows the error message.
            cboCell = CType(MyDefaultTemplate.Row.Cells("Cbo_Cell2"), ComboBoxCell)
            cboCell.Items.Clear()
            cboCell.Items.Add(String.Empty)
            ' Each item code is added only once, even if several rows share it. The blank first
            ' item stays available for an empty cell.
            For Each dr As DataRow In drAry
                If Not cboCell.Items.Contains(dr(act_KeyName)) Then cboCell.Items.Add(dr(act_KeyName))
            Next
            cboCell.Sorted = True

        Catch ex As Exception
            MsgBox("画面の作成に失敗しました(商品コードコンボボックス作成失敗)" & vbCrLf & ex.Message & vbCrLf & ex.StackTrace, MsgBoxStyle.Critical, Me.Text)
        End Try
    End Sub

    Private Function getItemDataAry() As DataRow()

        Try
            '商品情報取得
            Dim wherePara As New IT2CommonLib.IT2EXHashTable
            '商品分類を選択すると、商品コードコンボには該当分類の商品を表示する　20120323
            If Me.cboListCol3.Items.Count > 0 Then
                If Me.cboListCol3.Items.Contains(Me.cboListCol3.Text.Trim) Then
                    If cboListCol3.Text.Trim <> String.Empty Then
                        wherePara.Add(scr.getExtraValue("IM_KEY_CODE"), Me.cboListCol3.Text.Trim)
                    End If
                End If
            End If
            Dim drAry() As DataRow
            scr.setSingleBindDBWhere("grpItem", "", wherePara)
            scr.setSingleDBData("grpItem", wherePara)
            scr.getSingleDBDataRowAry(drAry, "grpItem", wherePara)
            Return drAry

        Catch ex As Exception
            ' Wrapped and rethrown, so makeItemCodeComboBox shows the failure in its own message.
            Throw New Exception("商品コードコンボボックスデータ取得時エラー" & vbCrLf & ex.Message)
        End Try
    End Function

#End Region

End Class
