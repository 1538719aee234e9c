' Drives the provisional-fix workflow of the non-pack pre-fixation screen. The user checks grid
' rows, enters shipping info and builds a package-number list, and procTmpFix then does three
' things: it copies the check state into NonPack.dsAll_Select, merges each row into
' NonPack.dtFixListSQL and stamps the listed packages in NonPack.dsNonPackInfo. Grid check state
' lives in TempListDataRowAry, which the checkbox handler, the select-all buttons and procTmpFix
' all read and write. Two flags govern closing: bUpdFlg marks unsaved screen edits, and
' NonPack.bEditDataFlg marks provisionally fixed data, and DataFixEditCheck asks before either is
' discarded. Control handles are switched off around bulk screen resets and switched back on
' afterwards, including in procTmpFix's error path.
Imports IT2DBEngine.clsCommon
Imports IT2CommonLib
Imports System.Drawing
Imports IT2ScreenCtl
Imports IT2logger.logger
Imports IT2InOutCtl
Imports GrapeCity.Win.MultiRow

Partial Public Class FrmNonPackPreFixation
    Inherits Form

#Region "仮確定処理"
    ''' <summary>
    ''' Runs three gates in order before touching any data: the package list is not empty, the
    ''' required shipping fields are filled, and at least one grid row is checked. A rejected
    ''' attempt therefore leaves every table and control as it was.
    ''' </summary>
    Private Sub procTmpFix()
        ' Records whether handles have been switched off, so the Catch block rolls back and
        ' restores handles only when the failure happened after that point.
        Dim bHandleOff As Boolean = False
        Try
            '-----------------------------------
            ' 必須チェック前に梱包No.の件数チェック
            '-----------------------------------
            If LstPackageNoList.Items.Count = 0 Then
                MsgBox("梱包No.を入力してください", MsgBoxStyle.Exclamation, Me.Text)
                Exit Sub
            End If

            '-----------------------------------
            '必須チェック
            '-----------------------------------
            Dim arlIn As ArrayList
            ' checkInputMustBe returns one message per failing required control; only the first is
            ' shown, and focus goes to the ship date box whichever control failed.
            arlIn = scr.checkInputMustBe(grpShipmentPackingInfo.Controls)
            If arlIn.Count <> 0 Then
                MsgBox(arlIn(0), MsgBoxStyle.Exclamation, Me.Text)
                txtShipDate.Focus()
                Exit Sub
            End If

            'チェックが入ったグリッドがある場合画面項目に設定する
            Dim intchkCnt As Boolean = False
            ' Checked state is stored as the strings "TRUE"/"FALSE" in the column bound to
            ' chkColA, so every test here compares text rather than a Boolean.
            For Each Row As DataRow In TempListDataRowAry
                If Row(scr.getGroupBindDBColumnName("chkColA")) = "TRUE" Then
                    intchkCnt = True
                    Exit For
                End If
            Next

            If intchkCnt = False Then
                MsgBox("確定する明細をチェックしてください", MsgBoxStyle.Information, Me.Text)
                Exit Sub
            End If

            ' ハンドル解除
            setWhereAddComboHandle(False)    ' ADD 2013/2/26
            ' Handles are detached before the bulk updates and screen resets below, so that
            ' clearing combos and text boxes does not fire their change logic; they are reattached
            ' near the end of the Try.
            setHandleOnOff(False)
            setHandleOff()
            bHandleOff = True

            Dim arrDir() As DataRow
            ' First pass: mirrors each row's check state into dsAll_Select. Checked rows get the
            ' current NonPack.sPacking_Index, unchecked ones lose theirs, and any checked row sets
            ' NonPack.bEditDataFlg, which the close prompt and procRelease read.
            For i As Integer = 0 To TempListDataRowAry.Length - 1

                If TempListDataRowAry(i)(scr.getGroupBindDBColumnName("chkColA")) = "TRUE" Then
                    upd_Chk_DataSet(i, True, NonPack.sPacking_Index)
                    NonPack.bEditDataFlg = True
                Else
                    upd_Chk_DataSet(i, False, NonPack.sPacking_Index)
                End If
            Next

            'CHG START 2013/04/05 汎用リスト表示編修 ===============================================
            NonPack.dsAll_Select.AcceptChanges()

            'upd_Chk_DataSetでセットしたNonPack.dsAll_Selectから行う必要がある
            For i As Integer = 0 To TempListDataRowAry.Length - 1

                ' The counterpart row is found by the txtColA-bound value and only the first match
                ' is used, so each grid row is expected to have exactly one counterpart in
                ' dsAll_Select.
                Dim arrTempDir() As DataRow = NonPack.dsAll_Select.Tables(0).Select(scr.getGroupBindDBColumnName("txtColA") & " = '" & TempListDataRowAry(i)(scr.getGroupBindDBColumnName("txtColA")) & "'")

                ' The branch depends on the code value of the delivery-service combo, not on the
                ' row. When that value is empty the filter uses IS NULL, because in a DataTable
                ' filter expression a null column never satisfies an equality test such as = ''.
                If CodeListValue_String(cboDelvService.Text) = "" Then
                    ' The merge key is direct delivery code, final delivery, delivery service,
                    ' final delivery date and the txtColB-bound column; the date is spliced in
                    ' without quotes, so it is compared as a literal rather than as quoted text.
                    arrDir = NonPack.dtFixListSQL.Select(scr.getExtraValue("OLDIRCT_DELV_CD") & " = '" & arrTempDir(0)(scr.getExtraValue("OLDIRCT_DELV_CD")) & "' and " & _
                                                      scr.getSingleBindDBColumnName("cboFinalDelv") & " = '" & arrTempDir(0)(scr.getSingleBindDBColumnName("cboFinalDelv")) & "' and " & _
                                                      scr.getSingleBindDBColumnName("cboDelvService") & " IS NULL and " & _
                                                      scr.getExtraValue("FINL_DELV_DATE") & " = " & arrTempDir(0)(scr.getExtraValue("FINL_DELV_DATE")) & " and " & _
                                                      scr.getGroupBindDBColumnName("txtColB") & " = '" & arrTempDir(0)(scr.getGroupBindDBColumnName("txtColB")) & "'")
                Else
                    arrDir = NonPack.dtFixListSQL.Select(scr.getExtraValue("OLDIRCT_DELV_CD") & " = '" & arrTempDir(0)(scr.getExtraValue("OLDIRCT_DELV_CD")) & "' and " & _
                                                      scr.getSingleBindDBColumnName("cboFinalDelv") & " = '" & arrTempDir(0)(scr.getSingleBindDBColumnName("cboFinalDelv")) & "' and " & _
                                                      scr.getSingleBindDBColumnName("cboDelvService") & " = '" & arrTempDir(0)(scr.getSingleBindDBColumnName("cboDelvService")) & "' and " & _
                                                      scr.getExtraValue("FINL_DELV_DATE") & " = " & arrTempDir(0)(scr.getExtraValue("FINL_DELV_DATE")) & " and " & _
                                                      scr.getGroupBindDBColumnName("txtColB") & " = '" & arrTempDir(0)(scr.getGroupBindDBColumnName("txtColB")) & "'")
                End If

                ' An existing summary row for the same key is updated in place with the current
                ' cagotena, ship date, package count and check string; otherwise a new row is
                ' built from the dsAll_Select row.
                If arrDir.Length > 0 Then
                    arrDir(0)(scr.getSingleBindDBColumnName("txtCagotena")) = txtCagotena.Text
                    arrDir(0)(scr.getSingleBindDBColumnName("txtShipDate")) = txtShipDate.Text
                    arrDir(0)(scr.getExtraValue("COUNT")) = txtPackageCount.Text
                    arrDir(0)(scr.getGroupBindDBColumnName("chkColA")) = arrTempDir(0)(scr.getGroupBindDBColumnName("chkColA"))
                Else
                    Dim nrow As DataRow = NonPack.dtFixListSQL.NewRow

                    ' New rows take the process date from txtProcDate as CLM_DELV_DATE and copy
                    ' all key columns from the dsAll_Select row, so a later run with the same key
                    ' finds and updates this row instead of adding another.
                    nrow(scr.getExtraValue("CLM_DELV_DATE")) = txtProcDate.Text
                    nrow(scr.getExtraValue("OLDIRCT_DELV_CD")) = arrTempDir(0)(scr.getExtraValue("OLDIRCT_DELV_CD"))
                    nrow(scr.getSingleBindDBColumnName("cboFinalDelv")) = arrTempDir(0)(scr.getSingleBindDBColumnName("cboFinalDelv"))
                    nrow(scr.getSingleBindDBColumnName("cboDelvService")) = arrTempDir(0)(scr.getSingleBindDBColumnName("cboDelvService"))
                    nrow(scr.getSingleBindDBColumnName("txtShipDate")) = txtShipDate.Text
                    nrow(scr.getSingleBindDBColumnName("txtCagotena")) = txtCagotena.Text
                    nrow(scr.getExtraValue("COUNT")) = txtPackageCount.Text
                    ' Matches upd_Chk_DataSet: only a checked row carries the packing index, while
                    ' an unchecked one stores DBNull.
                    If arrTempDir(0)(scr.getGroupBindDBColumnName("chkColA")) = "TRUE" Then
                        nrow(scr.getExtraValue("OLPACKING_INDEX")) = NonPack.sPacking_Index
                    Else
                        nrow(scr.getExtraValue("OLPACKING_INDEX")) = System.DBNull.Value
                    End If
                    nrow(scr.getGroupBindDBColumnName("txtColB")) = arrTempDir(0)(scr.getGroupBindDBColumnName("txtColB"))                          'ORIGIN_CD
                    nrow(scr.getExtraValue("FINL_DELV_DATE")) = arrTempDir(0)(scr.getExtraValue("FINL_DELV_DATE"))
                    nrow(scr.getGroupBindDBColumnName("chkColA")) = arrTempDir(0)(scr.getGroupBindDBColumnName("chkColA"))
                    '----------------------------------------------
                    'テーブルにセット
                    '----------------------------------------------
                    NonPack.dtFixListSQL.Rows.Add(nrow)

                End If
            Next
            NonPack.dtFixListSQL.AcceptChanges()
            'CHG E N D  2013/04/05 汎用リスト表示編修 ===============================================

            ' dsNonPackInfoも確定日付を変更
            Dim arrPack() As DataRow
            ' Each package number in the list box is matched to its dsNonPackInfo row under the
            ' current packing index. That row receives the same cagotena and ship date as the
            ' summary rows.
            For i As Integer = 0 To LstPackageNoList.Items.Count - 1
                arrPack = NonPack.dsNonPackInfo.Tables(0).Select(scr.getExtraValue("PACKAGE_NO") & " = '" & LstPackageNoList.Items(i) & "' and " & _
                                                                 scr.getExtraValue("NPPACKING_INDEX") & " = '" & NonPack.sPacking_Index & "'")

                If arrPack.Length > 0 Then
                    arrPack(0)(scr.getSingleBindDBColumnName("txtCagotena")) = txtCagotena.Text
                    arrPack(0)(scr.getSingleBindDBColumnName("txtShipDate")) = txtShipDate.Text
                    ' A row with no edit mark gets c_UPDATE, whether the mark is DBNull or empty.
                    ' The DBNull case is handled first, so the string comparison that follows sees
                    ' a value; rows already carrying another mark keep it.
                    If DBNull.Value Is arrPack(0)(scr.getExtraValue("EDIT_FLG")) Then
                        arrPack(0)(scr.getExtraValue("EDIT_FLG")) = c_UPDATE
                    End If
                    If String.Empty = arrPack(0)(scr.getExtraValue("EDIT_FLG")) Then
                        arrPack(0)(scr.getExtraValue("EDIT_FLG")) = c_UPDATE
                    End If
                End If

            Next
            NonPack.dsNonPackInfo.AcceptChanges()

            ' Resets the entry area for the next batch: combos, fields and package list are
            ' cleared, Fix is enabled, the other entry toolbar buttons are disabled, and only the
            ' direct-delivery combo stays enabled.
            cboDirectDelv.Text = String.Empty
            cboFinalDelv.Text = String.Empty
            cboDelvService.Text = String.Empty
            txtCagotena.Text = String.Empty
            ' Builds today's date as yyyyMMdd by hand, zero-padding month and day to two digits
            ' (month 3 becomes 03), which gives the same text as the Format call in pnlListClear.
            txtShipDate.Text = Now.Year & Format(Now.Month, "00") & Format(Now.Day, "00")
            txtPackageCount.Text = String.Empty
            LstPackageNoList.Items.Clear()
            cboDelvService.Items.Clear()
            cboFinalDelv.Items.Clear()
            toolbtnTmpFix.Enabled = False
            toolbtnAllCheck.Enabled = False
            toolbtnAllClear.Enabled = False
            toolbtnRelease.Enabled = False
            toolBtnFixEnabled(True)
            cboFinalDelv.Enabled = False
            cboDirectDelv.Enabled = True
            cboDelvService.Enabled = False
            'ADD START 2013/07/16
            setFieldEnabled(False)
            'ADD E N D 2013/07/16
            setWhereAddComboHandle(True)     ' ADD 2013/2/26
            setHandleOn()                                                                               '2012/07/19 追加

            ' COBHandle設定       'ADD 2013/02/04
            setHandleOnOff(True)
            ' Cleared only after every handle is back on, so an exception before this point still
            ' lets the Catch restore them.
            bHandleOff = False

            ' bUpdFlg is cleared because the screen edits have been absorbed into the tables;
            ' NonPack.bEditDataFlg stays set, so closing still asks before discarding the
            ' provisional data.
            bUpdFlg = False

            'ADD START 2013/07/16
            '表示データクリア
            scr.setGroupObjectVisibleFlase(grpList.Name, 0)
            'ADD END 2013/07/16
            'CHG START 2013/04/05 汎用リスト表示編修 ===============================================
            'ページリセット
            setPagingOff()
            'CHG E N D  2013/04/05 汎用リスト表示編修 ===============================================

        Catch ex As Exception
            MsgBox("仮確定処理に失敗しました" & vbNewLine & ex.Message & vbNewLine & ex.StackTrace, MsgBoxStyle.Exclamation, Me.Text)
            ' Only when handles were already off are the two tables rolled back and the handles
            ' restored; a failure during the early checks needs neither.
            If bHandleOff Then
                NonPack.dtFixListSQL.RejectChanges()
                NonPack.dsNonPackInfo.RejectChanges()
                setWhereAddComboHandle(True)
                setHandleOn()
                setHandleOnOff(True)
            End If
        End Try
    End Sub

#End Region

#Region "解除処理"
    ''' <summary>
    ''' Abandons the current entry and clears the entry area and grid, returning the screen to
    ''' choosing a direct-delivery destination. The provisionally fixed data held in NonPack's
    ''' tables is not touched here.
    ''' </summary>
    Private Sub procRelease()

        '-----------------------------------------------------------------------------
        ' 解除ボタン押下時、編集データがある場合、確認メッセージを表示する
        ' ⇒「はい」ボタン押下時＝編集データを破棄し、初期状態に戻す
        ' ⇒「いいえ」ボタン押下時＝About
        '-----------------------------------------------------------------------------
        'ADD 2013/03/21 ST

        cboFinalDelv.setLeaveEvent(False)
        ' OrElse short-circuits, so the confirmation only appears when bUpdFlg is set; any answer
        ' other than No proceeds.
        If (bUpdFlg = False) OrElse (MsgBox("編集中のデータが破棄されますがよろしいですか？", MsgBoxStyle.YesNo + MsgBoxStyle.Question, Text) <> MsgBoxResult.No) Then

            ' ハンドル解除
            setWhereAddComboHandle(False)    ' ADD 2013/2/26
            setHandleOff()
            setHandleOnOff(False)                                                       'ADD 2013/07/18

            ' ［梱包No.リスト］、［出荷梱包情報］の各項目のデータをクリア
            pnlListClear()

            ' データ表示用グリッドの各項目をクリア
            'ADD START 2013/07/16 
            '表示データクリア
            scr.setGroupObjectVisibleFlase(grpList.Name, 0)
            'ADD END 2013/07/16

            cboDirectDelv.Text = String.Empty               ' 直納先(直納先コードドロップダウンリスト）
            cboDelvService.Text = String.Empty             ' 運送会社(直納先ドロップダウンリスト）
            cboFinalDelv.Text = String.Empty                 ' 配送先(納品先名称ドロップダウンリスト）
            cboDelvService.Items.Clear()                       '(運送会社名称ドロップダウンリスト）
            cboFinalDelv.Items.Clear()                            '(納品先名称ドロップダウンリスト）

            '画面項目⇒有効項目に変更
            cboDirectDelv.Enabled = True        ' 直納先
            cboDelvService.Enabled = False        ' 運送会社
            cboFinalDelv.Enabled = False        ' 配送先
            setFieldEnabled(False)

            If NonPack.bEditDataFlg = True Then
                'ADD 2013/07/03 ST
                'メンバ変数
                '"仮確定されたデータがある場合、[確定]ボタンを有効にする"
                toolBtnFixEnabled(True)
                'ADD 2013/07/03 ED
            End If

            'CHG START 2013/04/05 汎用リスト表示編修 ===============================================
            'ページリセット
            setPagingOff()
            'CHG E N D  2013/04/05 汎用リスト表示編修 ===============================================

            setWhereAddComboHandle(True)     ' ADD 2013/2/26
            setHandleOn()
            setHandleOnOff(True)                                                       'ADD 2013/07/18
            toolBtnEnabled(False)

            ' フォーカスを設定
            cboDirectDelv.Focus()

            bUpdFlg = False

        End If

    End Sub
#End Region

#Region "出荷梱包情報クリア"
    ''' <summary>
    ''' Resets the shipping/packing entry group: clears required-input markers through
    ''' initInputMustBe, empties cagotena, count and package list, and sets the ship date to today
    ''' in yyyyMMdd form.
    ''' </summary>
    Private Sub pnlListClear()
        'ADD START 2013/07/16
        scr.initInputMustBe(grpShipmentPackingInfo.Controls)
        'ADD END   2013/07/16
        txtCagotena.Text = String.Empty
        txtPackageCount.Text = String.Empty
        txtShipDate.Text = Format(Now, "yyyyMMdd")
        LstPackageNoList.Items.Clear()
    End Sub
#End Region

#Region "梱包No.新規発行"

    ''' <summary>
    ''' Opens the package-number creation dialog with the current entry values after the same
    ''' required-field check as procTmpFix. It passes TempListDataRowAry(0), so the grid data must
    ''' hold at least one row.
    ''' </summary>
    Private Sub btnPackingAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPackingAdd.Click

        '-----------------------------------
        '必須チェック
        '-----------------------------------
        Dim arlIn As ArrayList
        arlIn = scr.checkInputMustBe(grpShipmentPackingInfo.Controls)
        If arlIn.Count <> 0 Then
            MsgBox(arlIn(0), MsgBoxStyle.Exclamation, Me.Text)
            txtShipDate.Focus()
            Exit Sub
        End If

        Dim FrmNonPackNoCreate As New FrmNonPackNoCreate(Info, NonPack, TempListDataRowAry(0), LstPackageNoList, cboDirectDelv.Text, cboFinalDelv.Text, cboDelvService.Text, txtCagotena.Text, txtShipDate.Text)

        ' The button and all toolbars are disabled while the modal dialog is open and re-enabled
        ' afterwards. Upd_PackageNo then rebuilds the list box from NonPack.dsNonPackInfo,
        ' replacing whatever it held.
        btnPackingAdd.Enabled = False
        ctlToolBer.Enabled = False                      '2012/09/11 追加
        ctlToolBer2.Enabled = False                     '2012/09/11 追加
        ToolBar1.Enabled = False                         'ADD 2013/3/22
        FrmNonPackNoCreate.ShowDialog() : Me.Enabled = True
        FrmNonPackNoCreate.Dispose()
        btnPackingAdd.Enabled = True
        ctlToolBer.Enabled = True                       '2012/09/11 追加
        ctlToolBer2.Enabled = True                      '2012/09/11 追加
        ToolBar1.Enabled = True                         'ADD 2013/3/22

        '梱包No.リストの更新
        Upd_PackageNo()

    End Sub
#End Region

#Region "梱包No.更新"
    ''' <summary>
    ''' Rebuilds the package list from the dsNonPackInfo rows of the current packing index whose
    ''' EDIT_FLG is not 'DELETE'.
    ''' </summary>
    Private Sub Upd_PackageNo()
        Try
            LstPackageNoList.Items.Clear()

            ' The explicit IS NULL branch is needed because a null EDIT_FLG would not satisfy <>
            ' 'DELETE' in a filter expression, and unmarked rows would drop out of the list.
            Dim arrHed() As DataRow = NonPack.dsNonPackInfo.Tables(0).Select("(" + scr.getExtraValue("EDIT_FLG") + " is NULL or " + scr.getExtraValue("EDIT_FLG") + " <> 'DELETE')" + " and " + scr.getExtraValue("NPPACKING_INDEX") + " = '" + NonPack.sPacking_Index + "'") 'ADD 2014/01/23

            ' DataSet設定
            For i As Integer = 0 To arrHed.Length - 1
                LstPackageNoList.Items.Add(arrHed(i)(scr.getExtraValue("PACKAGE_NO")))
            Next
            ' The count box shows the list length, so three non-deleted packages give 3.
            txtPackageCount.Text = LstPackageNoList.Items.Count

        Catch ex As Exception
            '/* 2013.07.03 issue-390 start */
            MsgBox("梱包No.リストの更新に失敗しました" & vbNewLine & ex.Message & vbNewLine & ex.StackTrace, MsgBoxStyle.Exclamation, Me.Text)
            '/* 2013.07.03 issue-390 end */
            Me.Dispose()
        End Try
        Return
    End Sub

#End Region

#Region "ツールボタンクリックイベント"
    ''' <summary>
    ''' 仮確定キャンセルクリックイベント
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub ToolBar2_ButtonClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles ToolBar2.ButtonClick

        '2012/07/19 追加
        ToolBar1.Enabled = False                        '2012/07/19 追加
        ToolBar2.Enabled = False                       '2012/07/19 追加

        ' Sets NonPack.intSelectMode to 0 before opening FrmNonPackFixation, which receives the
        ' same NonPack object holding the data fixed here.
        NonPack.intSelectMode = 0

        Dim FrmNonPackFix As New FrmNonPackFixation(Info, NonPack)  'CHG 2013/04/05 汎用リスト表示編修 ===============================================
        FrmNonPackFix.ShowDialog() : Me.Enabled = True
        FrmNonPackFix.Dispose()

        '2012/07/19 追加
        ToolBar1.Enabled = True                         '2012/07/19 追加
        ToolBar2.Enabled = True                        '2012/07/19 追加

        ' When the dialog leaves NonPack.bEditDataFlg False, the form closes; OnClosing then
        ' prompts only if bUpdFlg is still set.
        If NonPack.bEditDataFlg = False Then
            '一件も残っていない場合は初期化用のクローズイベントをコール
            Me.Close()
        End If

    End Sub
#End Region

#Region "ツールボタンイネーブル設定"

    ''' <summary>
    ''' ツールボタンの制御
    ''' </summary>
    ''' <param name="EnabledFlg">有効無効</param>
    ''' <remarks></remarks>
    Private Sub toolBtnEnabled(ByVal EnabledFlg As Boolean)

        '2012/11/22 Mod 三方コンテナ対応
        toolbtnTmpFix.Enabled = EnabledFlg ' 仮確定ボタン
        toolbtnRelease.Enabled = EnabledFlg         ' 解除  ボタン
        toolbtnAllCheck.Enabled = EnabledFlg       ' 全選択ボタン
        toolbtnAllClear.Enabled = EnabledFlg        ' 全解除ボタン

    End Sub

    ''' <summary>
    ''' 確定ボタンの制御
    ''' </summary>
    ''' <param name="EnabledFlg">有効無効</param>
    ''' <remarks></remarks>
    Private Sub toolBtnFixEnabled(ByVal EnabledFlg As Boolean)
        toolbtnFix.Enabled = EnabledFlg
    End Sub

    ''' <summary>
    ''' COMBOの制御
    ''' </summary>
    ''' <param name="EnabledFlg">有効無効</param>
    ''' <remarks></remarks>
    Private Sub cboWhereEnabled(ByVal EnabledFlg As Boolean)
        cboFinalDelv.Enabled = EnabledFlg                                     '配送先⇒非表示(直納先が「押込」の場合のみ表示)
        cboDirectDelv.Enabled = EnabledFlg                                  '直納先
        cboDelvService.Enabled = EnabledFlg                        '運送会社
    End Sub
#End Region

#Region "チェックボックスチェック"
    ''' <summary>
    ''' Maps a grid checkbox back to its row in TempListDataRowAry and writes "TRUE" or "FALSE" into
    ''' the column bound to its tag. The row number is the control name with the tag removed, offset
    ''' by 12 rows per page. For example, suffix "3" on page 2 gives 3 + (2 - 1) * 12 = 15, because
    ''' VB adds the numeric string and the number arithmetically.
    ''' </summary>
    Private Sub chkColA_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        'ADD START 2013/07/16
        Dim iRowNo As Integer
        'ADD END   2013/07/16

        Try
            If IsNothing(TempListDataRowAry) Then
                MsgBox("データが正しく取得できていません", MsgBoxStyle.Exclamation, Me.Text)
                Exit Sub
            End If

            'ADD START 2013/07/16 paging
            'CHG START 2013/04/05 汎用リスト表示編修 ===============================================
            If IsNumeric(sender.name.ToString().Replace(CStr(sender.tag), "")) Then
                'validate OK

                'セル対応行算出
                iRowNo = CInt(sender.name.ToString().Replace(CStr(sender.tag), "") + _
                                      (txtPageNow.ValueText - 1) * 12)
            Else
                MsgBox("データの取得に失敗しました", MsgBoxStyle.Exclamation, Me.Text)
            End If
            'CHG E N D  2013/04/05 汎用リスト表示編修 ===============================================
            'ADD E N D   2013/07/16

            Dim rcnt As Integer = ListRowNo + iRowNo - 1        'CHG 2013/04/05 汎用リスト表示編修
            bUpdFlg = True

            ' The array index is ListRowNo + iRowNo - 1, so with ListRowNo at 1 the example above
            ' lands on index 15.
            If sender.checked = True Then
                TempListDataRowAry(rcnt)(scr.getGroupBindDBColumnName(sender.tag)) = "TRUE"
            ElseIf sender.checked = False Then
                TempListDataRowAry(rcnt)(scr.getGroupBindDBColumnName(sender.tag)) = "FALSE"
            End If

        Catch ex As Exception
            MsgBox("CheckedChangedイベント処理に失敗しました" & vbNewLine & ex.Message & vbNewLine & ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' Copies one grid row's check state into its dsAll_Select counterpart, found by the
    ''' txtColA-bound value. bRowNo is an index into TempListDataRowAry, and bStrnow is the packing
    ''' index stored on a checked row; an unchecked row gets DBNull, so it no longer belongs to any
    ''' packing index.
    ''' </summary>
    Private Sub upd_Chk_DataSet(ByVal bRowNo As Integer, _
                                ByVal bFlg As Boolean, _
                                ByVal bStrnow As String)

        'CHG 2013/04/05 汎用リスト表示編修 ===============================================
        Dim AryDir() As DataRow = NonPack.dsAll_Select.Tables(0).Select(scr.getGroupBindDBColumnName("txtColA") & " = '" & TempListDataRowAry(bRowNo)(scr.getGroupBindDBColumnName("txtColA")) & "'")                   'ROW_NO
        'CHG E N D  2013/04/05 汎用リスト表示編修 ===============================================

        If bFlg Then
            AryDir(0)(scr.getGroupBindDBColumnName("chkColA")) = "TRUE"
            AryDir(0)(scr.getExtraValue("OLPACKING_INDEX")) = bStrnow
        Else
            AryDir(0)(scr.getGroupBindDBColumnName("chkColA")) = "FALSE"
            AryDir(0)(scr.getExtraValue("OLPACKING_INDEX")) = DBNull.Value
        End If

    End Sub

#End Region

    '-------------------------------------------------------------------------------
    '全てチェクボタンイベント
    '-------------------------------------------------------------------------------
#Region "全てチェクボタンイベント"

    ''' <summary>
    ''' Button 0 selects all and button 1 clears all. bUpdFlg is set before the Select Case, so a
    ''' click on any button of this toolbar counts as an edit.
    ''' </summary>
    Private Sub ctlToolBer2_ButtonClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles ctlToolBer2.ButtonClick

        Try
            If IsNothing(TempListDataRowAry) Then
                MsgBox("データが正しく取得できていません", MsgBoxStyle.Exclamation, Me.Text)
                Exit Sub
            End If

            bUpdFlg = True

            Select Case ctlToolBer2.Buttons.IndexOf(e.Button)
                Case 0       '1番目に配置した[全選択]ボタンとSELECT
                    setCheckBoxChecked(True)        '全てチェックする
                Case 1        '2番目に配置した[全解除]ボタンとSELECT
                    setCheckBoxChecked(False)       'チェックを外す
            End Select

        Catch ex As Exception
            MsgBox("画面の作成に失敗しました" & vbNewLine & ex.Message & vbNewLine & ex.StackTrace, MsgBoxStyle.Exclamation, Me.Text)
            Me.Dispose()
        End Try

    End Sub

#End Region

#Region "チェックボックスにチェック設定処理"
    ''' <summary>
    ''' Sets the check string on every row of TempListDataRowAry, including rows on other pages,
    ''' then ticks only the visible checkboxes in ctlList.
    ''' </summary>
    Private Sub setCheckBoxChecked(ByVal CheckedFlg As Boolean)
        Try
            'CHG START 2013/04/05 汎用リスト表示編修 ===============================================
            'チェックボックス値設定
            For Each rowTemp In TempListDataRowAry
                If CheckedFlg Then
                    rowTemp(scr.getGroupBindDBColumnName("chkColA")) = "TRUE"
                Else
                    rowTemp(scr.getGroupBindDBColumnName("chkColA")) = "FALSE"
                End If
            Next

            'グリッド内のチェックボックスにチェックをする
            For Each chk In ctlList
                If chk.visible = True Then
                    chk.checked = CheckedFlg
                End If
            Next
            'CHG E N D  2013/04/05 汎用リスト表示編修 ===============================================

        Catch ex As Exception
            MsgBox("画面の作成に失敗しました" & vbNewLine & ex.Message & vbNewLine & ex.StackTrace, MsgBoxStyle.Exclamation, Me.Text)
            Me.Dispose()
        End Try

    End Sub
#End Region

#Region "閉じるボタンクリック"
    ''' <summary>
    ''' Every ToolBar1 button runs this. Both flags are cleared after the user confirms, so the
    ''' DataFixEditCheck call in OnClosing returns True without asking a second time.
    ''' </summary>
    Private Sub ctlToolBar_Exit_ButtonClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles ToolBar1.ButtonClick
        If (DataFixEditCheck()) Then
            NonPack.bEditDataFlg = False
            bUpdFlg = False
            Me.Close()
        End If
    End Sub

#End Region

#Region "イベント"

    ''' <summary>
    ''' Every close goes through here. Leave events on the two combos and the ship date are switched
    ''' off first, and the close is cancelled if the user declines to discard pending data.
    ''' </summary>
    Protected Overrides Sub OnClosing(ByVal e As System.ComponentModel.CancelEventArgs)

        cboFinalDelv.setLeaveEvent(False)
        cboDirectDelv.setLeaveEvent(False)
        txtShipDate.setLeaveEvent(False)

        If DataFixEditCheck() = False Then
            e.Cancel = True
        End If

    End Sub

    Protected Overrides Sub OnClosed(ByVal e As System.EventArgs)
        Me.Dispose()
    End Sub

#End Region

#Region "入力チェック"

    ''' <summary>
    ''' Returns True when nothing is pending (no provisionally fixed data and no screen edits) or
    ''' when the user confirms the discard with Yes. An exception leaves the initial False, so
    ''' OnClosing treats it as a refusal and keeps the form open.
    ''' </summary>
    Private Function DataFixEditCheck() As Boolean
        DataFixEditCheck = False

        Try

            If NonPack.bEditDataFlg = True Or bUpdFlg = True Then
                If MsgBox("仮確定したデータ、編集中のデータが全て破棄されますがよろしいですか？", _
                          MsgBoxStyle.YesNo + MsgBoxStyle.Question, Me.Text) = MsgBoxResult.Yes Then
                    Return True
                Else
                    Return False
                End If
            Else
                Return True
            End If

        Catch ex As Exception
            MsgBox(ex.Message() & vbNewLine & ex.StackTrace())
        End Try

    End Function

#End Region

#Region "リストのデータバインド・表示設定処理"

    ''' <summary>
    ''' Binds TempListDataRowAry into grpList starting at TopDataRowNo and passes the total row
    ''' count to setGroupObjectVisibleFlase; the reset paths pass 0 there to clear the display.
    ''' </summary>
    Private Sub setListShow(ByVal TopDataRowNo As Integer)
        Try
            scr.setGroupObjectDataBind(grpList.Name, TempListDataRowAry, TopDataRowNo)
            scr.setGroupObjectVisibleFlase(grpList.Name, TempListDataRowAry.Length)

        Catch ex As Exception
            MsgBox("画面の作成に失敗しました" & vbNewLine & ex.Message & vbNewLine & ex.StackTrace, MsgBoxStyle.Exclamation, Me.Text)
        End Try

    End Sub


#End Region

#Region "項目制御処理"
    ''' <summary>
    ''' Switches the cagotena and ship date boxes, the package-add button and the whole grid
    ''' together; procTmpFix and procRelease pass False to lock them after a reset.
    ''' </summary>
    Private Sub setFieldEnabled(ByVal CheckedFlg As Boolean)
        txtCagotena.Enabled = CheckedFlg        ' かごとな
        txtShipDate.Enabled = CheckedFlg         ' 出荷日
        btnPackingAdd.Enabled = CheckedFlg       ' 梱包No.新規発行ボタン
        grpList.Enabled = CheckedFlg                      ' グリッド全体
    End Sub
#End Region

#Region "データバインドされているテキストボックスの文字が変わった時のイベント"
    ''' <summary>
    ''' Any text change in a bound list text box marks the screen as edited, which makes procRelease
    ''' and DataFixEditCheck ask before discarding.
    ''' </summary>
    Private Sub txtList_TextChanged(sender As Object, e As System.EventArgs)

        '----------------------------------
        '編集フラグＯＮ
        '----------------------------------
        bUpdFlg = True

    End Sub
#End Region

End Class
