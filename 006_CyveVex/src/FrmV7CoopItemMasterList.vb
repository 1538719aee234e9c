' Shows the item master records in a GrapeCity MultiRow grid whose layout and settings come from a
' per-chain XML screen definition read by the screen-control object. On load, and again after the
' registration dialog closes or a delete commits, the grid data is fetched, the row cache is
' refreshed and the grid is rebound. Deleting sends each checked row's item code through a single
' transaction on the "MASTER" engine, and a shared flag stops the loop when one row fails.
' Printing and preview share outPrint, which fills ParentDs through the print class before
' reporting, and the function keys reach the same routines as the toolbar buttons.
Imports IT2DBEngine.clsDBEngineCtl
Imports GrapeCity.Win.MultiRow

Public Class FrmV7CoopItemMasterList

    '   商品リスト画面
    '
    '====================================
    'メンバ定数定義
    '====================================
    'メンバー変数定義
    Private info As IT2ShareInfo.clsShareInfo   '共通情報定義
    Private scr As IT2ScreenCtl.clsScreenCtl    '画面制御クラス
    Private dbeCtl As IT2DBEngine.clsDBEngineCtl
    ''' <summary>
    ''' Assigned and put into a transaction by DeleteItemData and then used by DeleteItemMaster, so
    ''' DeleteItemMaster may only run after that setup.
    ''' </summary>
    Private MyEngine_Del As IT2DBEngine.clsBaseEngine
    ''' <summary>
    ''' Filled by getGridDBDataRowAry on every reload and handed to setGirdDataBind when the grid is
    ''' rebound.
    ''' </summary>
    Private ListDataDataRowAry() As DataRow
    ''' <summary>
    ''' Set by DeleteItemMaster when its SQL fails, after it has already rolled back; DeleteItemData
    ''' checks it after each row so that it neither commits nor reloads.
    ''' </summary>
    Private MyDeleteFailed As Boolean

    Private Const DISPLAY_ID As String = "DISP_FrmV7CoopItemMasterList"
    Private Const MRDataGridName As String = "MrTmpl_CoopItemList"

    Private MyDefaultTemplate As GrapeCity.Win.MultiRow.Template

    '商品マスタ登録用
    Private ItemMaster As FrmV7CoopItemMaster
    ''' <summary>
    ''' Passed to getDBdata while printing, then checked for rows and converted into the report
    ''' dataset.
    ''' </summary>
    Public ParentDs As DataSet

    ''' <summary>
    ''' The shared info stored here supplies the DB control, the chain and user codes and the XML
    ''' directory that OnLoad depends on.
    ''' </summary>
    Public Sub New(ByRef prmInfo As IT2ShareInfo.clsShareInfo)
        ' この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()

        ' InitializeComponent() 呼び出しの後で初期化を追加します。
        info = prmInfo          '共通情報を受走

    End Sub

    ''' <summary>
    ''' The order matters: scr must exist and read DISPLAY_ID.xml before setMultiRow, and the grid
    ''' must be registered before DataReadProc binds data. Any failure shows the message and stack
    ''' trace and disposes the form.
    ''' </summary>
    Protected Overrides Sub OnLoad(ByVal e As System.EventArgs)
        Try
            '画面制御クラスのインスタンス化
            scr = New IT2ScreenCtl.clsScreenCtl(info.DBECTL, info.CHAIN_CODE, info.USER_CODE)
            scr.initScreen(System.IO.Path.Combine(info.DIR_CHAIN_XML, DISPLAY_ID & ".xml"))

            '画面タイトル設定
            Me.Text = scr.getMyTitle()


            'マルチロウテンプレートセット
            MyDefaultTemplate = Me.GcMultiRow1.Template
            ' Registers the designer template and DataSet1's first table under MRDataGridName,
            ' which is the key every later grid call uses.
            scr.setMultiRow(Me.GcMultiRow1, MyDefaultTemplate, Me.DataSet1.Tables(0), MRDataGridName, "")

            'データバイン処理
            DataReadProc()


            ' Screen-start history is written only after the load has succeeded.
            info.setProcHistory(Me.Text, "画面開始", 0)


        Catch ex As Exception
            MsgBox("画面の作成に失敗しました" & vbCrLf & ex.Message & vbCrLf & ex.StackTrace, MsgBoxStyle.Critical, Me.Text)
            MyBase.Dispose()
        End Try

    End Sub

    ' データ読込み処理
    Private Sub DataReadProc()
        ' Fetches the data, caches all of its rows and then rebinds; exceptions are rethrown so
        ' the caller's handler reports them.
        Try
            'データセットを設定しデータバインド
            scr.setGridDBData(MRDataGridName)

            '全てのデータをタグにセット
            scr.getGridDBDataRowAry(ListDataDataRowAry, MRDataGridName, True)

            setListShow(0)


        Catch ex As Exception
            Throw ex
        End Try

    End Sub

    ' リスト画面表示処理
    Private Sub setListShow(ByVal TopDataRowNo As Integer)
        ' Rebinds the first table with the full cached row array and an empty top-row key, so
        ' every row is displayed.
        Try
            'すべての表示なのでトップデータは渡さない
            scr.setGirdDataBind(MRDataGridName, Me.DataSet1.Tables(0), ListDataDataRowAry, "")
        Catch ex As Exception

            Throw ex

        End Try
    End Sub
    ''' <summary>
    ''' A failure to write the end-of-screen history is only reported to the user.
    ''' </summary>
    Protected Overrides Sub OnClosing(ByVal e As System.ComponentModel.CancelEventArgs)
        Try
            info.setProcHistory(Me.Text, "画面終了", 0)
        Catch ex As Exception
            MsgBox("画面終了履歴書き込みに失敗しました。", MsgBoxStyle.Critical, Me.Text)
        End Try

    End Sub

    ''' <summary>
    ''' Drops the screen-control reference once the form has closed.
    ''' </summary>
    Protected Overrides Sub OnClosed(ByVal e As System.EventArgs)
        Try
            scr = Nothing
        Catch ex As Exception
            MsgBox("画面の終了に失敗しました" & vbCrLf & ex.Message & vbCrLf & ex.StackTrace, MsgBoxStyle.Critical, Me.Text)
        End Try
    End Sub

    ''' <summary>
    ''' Button index 0 opens the registration dialog and index 1 deletes the checked rows; an
    ''' exception from either shows a message and disposes the form.
    ''' </summary>
    Private Sub ctlToolBar_InsDel_ButtonClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles ctl_ToolBar_InsDel.ButtonClick
        Try
            Select Case Me.ctl_ToolBar_InsDel.Buttons.IndexOf(e.Button)
                Case 0
                    gotoMasterManageForm()
                Case 1
                    DeleteItemData()
            End Select
        Catch ex As Exception
            MsgBox("画面の作成に失敗しました" & vbCrLf & ex.Message & vbCrLf & ex.StackTrace, MsgBoxStyle.Critical, Me.Text)
            MyBase.Dispose()
        End Try

    End Sub

    ''' <summary>
    ''' The form stays disabled while printing so a second request cannot start, and it is
    ''' re-enabled on both the success and the failure path; index 0 prints and index 1 previews.
    ''' </summary>
    Private Sub ctlToolBar_Print_ButtonClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles ctl_ToolBar_Print.ButtonClick
        Try
            Me.Enabled = False
            outPrint(Me.ctl_ToolBar_Print.Buttons.IndexOf(e.Button))
            Me.Enabled = True
        Catch ex As Exception
            Me.Enabled = True
            MsgBox("印刷処理に失敗しました" & vbCrLf & ex.Message & vbCrLf & ex.StackTrace, MsgBoxStyle.Critical, Me.Text)
        End Try
    End Sub


    ''' <summary>
    ''' Index 0 checks every row and index 1 clears every row.
    ''' </summary>
    Private Sub ctlToolBar_check_ButtonClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles ctl_ToolBar_check.ButtonClick
        Try
            Select Case Me.ctl_ToolBar_check.Buttons.IndexOf(e.Button)
                Case 0
                    setCheckBoxChecked(True)
                Case 1
                    setCheckBoxChecked(False)
            End Select
        Catch ex As Exception
            MsgBox("画面の作成に失敗しました" & vbCrLf & ex.Message & vbCrLf & ex.StackTrace, MsgBoxStyle.Critical, Me.Text)
        End Try

    End Sub


    Private Sub ctlToolBer_Exit_ButtonClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles ctlToolBer_Exit.ButtonClick
        Try
            Me.Close()
        Catch ex As Exception
            MsgBox("画面の終了処理に失敗しました。", MsgBoxStyle.Critical, Me.Text)
        End Try
    End Sub

    ' 商品マスタ画面へ遷移
    Private Sub gotoMasterManageForm()
        Try
            ' The dialog is modal, so the list reloads only after it closes, which picks up any
            ' items added or changed there.
            ItemMaster = New FrmV7CoopItemMaster(info)
            ItemMaster.ShowDialog() : Me.Enabled = True
            ItemMaster.Dispose()

            'データバインド
            DataReadProc()

        Catch ex As Exception
            Throw ex
        End Try

    End Sub

    ' 商品マスタ削除処理
    Private Sub DeleteItemData()
        Try
            Dim CheckCount As Integer = 0

            ' Looks for at least one checked row and stops at the first match. A row counts if
            ' column 1 of the bound table holds "True" or if its checkbox's edited value is True,
            ' which also catches a tick not yet committed to the data.
            For i As Integer = 0 To Me.GcMultiRow1.RowCount - 1
                If (DataSet1.Tables(0).Rows(i).Item(1).ToString <> String.Empty And DataSet1.Tables(0).Rows(i).Item(1).ToString.Equals("True") = True) _
                Or (DirectCast(GcMultiRow1.Rows(i)("Chk_Cell1"), CheckBoxCell).EditedFormattedValue = True) Then
                    CheckCount = 1
                    Exit For
                End If
            Next

            'チェックがない場合
            If CheckCount = 0 Then
                MsgBox("削除を行うには、削除対象チェックボックスにチェックを付けてから削除ボタンを押してください。", MsgBoxStyle.Information, Me.Text)
                Exit Sub
            End If

            ' 確認メッセージ
            If MsgBox("削除対象にチェックされている商品マスタ情報を削除します。よろしいですか？", MsgBoxStyle.YesNo Or MsgBoxStyle.Question, Me.Text) = MsgBoxResult.No Then Exit Sub

            ' The transaction opens only after the user confirms; the loop below looks at the
            ' checkbox's edited value alone.
            MyEngine_Del = info.DBECTL.getEngine("MASTER")
            MyEngine_Del.engineTransStart()
            MyDeleteFailed = False

            Dim item_Code As String
            For i As Integer = 0 To GcMultiRow1.RowCount - 1
                If DirectCast(GcMultiRow1.Rows(i)("Chk_Cell1"), CheckBoxCell).EditedFormattedValue = True Then
                    item_Code = CType(DirectCast(GcMultiRow1.Rows(i)("Txt_Cell2"), TextBoxCell).Value, String)

                    '削除処理
                    DeleteItemMaster(item_Code)
                    ' DeleteItemMaster has already rolled back and shown the error, so the method
                    ' leaves without committing or reloading.
                    If MyDeleteFailed Then Exit Sub
                End If
            Next

            'トランザクション
            MyEngine_Del.engineTransCommit()

            '一覧の再作成
            scr.setGridDBData(MRDataGridName)
            scr.getGridDBDataRowAry(ListDataDataRowAry, MRDataGridName, True)
            setListShow(0)

        Catch ex As Exception
            ' Rolls back only if an engine was obtained, then rethrows to the caller.
            If MyEngine_Del IsNot Nothing Then MyEngine_Del.engineTransRollBack()
            Throw ex
        End Try

    End Sub

    '商品マスタをDBから削除します
    Private Sub DeleteItemMaster(ByVal item_Code As String)
        ' Builds a key table that maps the XML-defined CHAIN_CD and ORD_ITEM_CD column names to
        ' the chain code and item code. The table is then renamed to the XML TABLE_NAME so
        ' makeSelectDs2DeleteSQL builds its SQL against that table. Any nonzero result from
        ' executeSQL counts as a failure.
        Try
            '商品マスタから削除する処理
            Dim strSQL As String = String.Empty
            Dim mySql As New IT2DBEngine.clsSQLEdit
            Dim keys As New IT2CommonLib.IT2EXHashTable
            keys.Add(scr.getExtraValue("CHAIN_CD"), info.CHAIN_CODE)
            keys.Add(scr.getExtraValue("ORD_ITEM_CD"), item_Code)
            DataSet1.Tables(0).TableName = scr.getExtraValue("TABLE_NAME")
            strSQL = mySql.makeSelectDs2DeleteSQL(DataSet1, keys, String.Empty)

            '更新処理実行
            If MyEngine_Del.executeSQL(strSQL) <> 0 Then
                MyEngine_Del.engineTransRollBack()
                MsgBox("更新処理に失敗しました" & vbCrLf & MyEngine_Del.ERR_MSG, MsgBoxStyle.Exclamation, Me.Text)
                MyDeleteFailed = True
                Exit Sub
            End If

        Catch ex As Exception
            Throw ex
        End Try

    End Sub

    ''' <summary>
    ''' DBNull returns an empty string and anything else returns its ToString. Nothing also gives an
    ''' empty string, because the NullReferenceException from ToString is caught.
    ''' </summary>
    Private Function GetStringItem(ByVal obj As Object) As String
        Try
            If IsDBNull(obj) Then Return String.Empty
            Return obj.ToString
        Catch ex As Exception
            Return String.Empty
        End Try
    End Function

    '印刷処理
    Private Sub outPrint(ByVal intType As Integer)
        ' The steps run in order: initialise with the upper-cased report ID from the XML, fill
        ' ParentDs, check for rows, convert to the XSD dataset, then start. For example, intType 1
        ' reaches startPrintOut(True, True) as a preview; a value other than 0 or 1 skips both the
        ' empty check and startPrintOut.
        Try
            'ＸＭＬ定義を取得
            Dim rptID As String = scr.getExtraValue("Rpt_ID")

            '印刷処理クラス生成
            Dim printProc As New SelsaRex.clsPrintOutProc(info)

            '初期処理実行
            If printProc.initPrint(rptID.ToUpper) = False Then
                MsgBox("印刷処理に失敗しました" & vbCrLf & printProc.ERR_MSG, MsgBoxStyle.Exclamation, Me.Text)
                Exit Sub
            End If

            '印刷データセットの生成
            If makePrintDataSet(printProc) = False Then
                Exit Sub
            End If

            '印刷対象レコードがない場合
            Select Case intType
                Case 0
                    If ParentDs.Tables(0).Rows.Count = 0 Then
                        MsgBox("印刷対象データがありません", MsgBoxStyle.Information, Me.Text)
                        Exit Sub
                    End If
                Case 1

                    If ParentDs.Tables(0).Rows.Count = 0 Then
                        MsgBox("プレビュー対象データがありません", MsgBoxStyle.Information, Me.Text)
                        Exit Sub
                    End If
            End Select

            'xsdデータセットの作成
            If makeXsdDs(printProc) = False Then Exit Sub

            '印刷処理開始
            Select Case intType
                Case 0
                    printProc.startPrintOut(False, True)
                Case 1
                    printProc.startPrintOut(True, True)
            End Select

            'グローバル領域解放
            printProc = Nothing
            ' Releases the print object and forces a garbage collection once output has started.
            System.GC.Collect()

        Catch ex As Exception
            Throw ex
        End Try

    End Sub

    ' xsdデータセット作成
    Private Function makeXsdDs(ByRef printProc As SelsaRex.clsPrintOutProc) As Boolean
        ' Converts ParentDs through setXsdDsFromSimgleDs; on a False result it shows ERR_MSG and
        ' returns False so outPrint stops.
        Try
            'ＸＳＤデータセットの作成
            If printProc.setXsdDsFromSimgleDs(ParentDs) = False Then
                MsgBox("印刷処理に失敗しました" & vbCrLf & printProc.ERR_MSG, MsgBoxStyle.Exclamation, Me.Text)
                Return False
            End If

            Return True
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ' 印刷用仮想ＤＳ生成
    Private Function makePrintDataSet(ByRef printProc As SelsaRex.clsPrintOutProc) As Boolean
        Try
            ' getDBdata receives an empty condition table, so no extra conditions are passed with
            ' the request.
            Dim CondHash As New IT2CommonLib.IT2EXHashTable
            If printProc.getDBdata(ParentDs, True, False, CondHash) = False Then
                MsgBox("印刷処理に失敗しました" & vbCrLf & printProc.ERR_MSG, MsgBoxStyle.Exclamation, Me.Text)
                Return False
            End If

            Return True

        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Sets both the stored value and the editing value of every row's checkbox, so the grid shows
    ''' the new state for all rows.
    ''' </summary>
    Private Sub setCheckBoxChecked(ByVal CheckedFlg As Boolean)
        Try
            For i As Integer = 0 To Me.GcMultiRow1.RowCount - 1
                If CheckedFlg = True Then
                    ' チェックボックスをON
                    DirectCast(Me.GcMultiRow1.Rows(i)("Chk_Cell1"), CheckBoxCell).Value = True
                    DirectCast(GcMultiRow1.Rows(i)("Chk_Cell1"), CheckBoxCell).EditingCellFormattedValue = True
                Else
                    DirectCast(Me.GcMultiRow1.Rows(i)("Chk_Cell1"), CheckBoxCell).Value = False
                    DirectCast(GcMultiRow1.Rows(i)("Chk_Cell1"), CheckBoxCell).EditingCellFormattedValue = False
                End If
            Next
        Catch ex As Exception
            MsgBox("画面の作成に失敗しました" & vbCrLf & ex.Message & vbCrLf & ex.StackTrace, MsgBoxStyle.Critical, Me.Text)
        End Try
    End Sub

    ''' <summary>
    ''' KeyPreview is switched off while a key is handled and restored in Finally. Handled keys
    ''' return True so they go no further, other keys go to the base class, and after an exception
    ''' the message is shown and the function returns False.
    ''' </summary>
    Protected Overrides Function ProcessCmdKey(ByRef msg As System.Windows.Forms.Message, ByVal keyData As System.Windows.Forms.Keys) As Boolean
        Try
            Me.KeyPreview = False
            ' キー処理
            Select Case keyData
                Case Keys.F2     ' 新規登録
                    KEY_F2_Press()
                    Return True
                Case Keys.F4     ' 行挿入
                    ' F4 is consumed without any action.
                    Return True
                Case Keys.F5     ' 印刷処理
                    KEY_F5_Press()
                    Return True
                Case Keys.F6     ' プレビュー処理
                    KEY_F6_Press()
                    Return True
                Case Keys.F8     ' 削除
                    KEY_F8_Press()
                    Return True
                Case Keys.F10    ' 全選択
                    KEY_F10_Press()
                    Return True
                Case Keys.F11    ' 選択解除
                    KEY_F11_Press()
                    Return True
                Case Keys.F12    ' 終了
                    KEY_F12_Press()
                    Return True
                Case Else
                    Return MyBase.ProcessCmdKey(msg, keyData)
            End Select
        Catch ex As Exception
            MsgBox("画面処理に失敗しました" & vbCrLf & ex.Message & vbCrLf & ex.StackTrace, MsgBoxStyle.Critical, Me.Text)
        Finally
            Me.KeyPreview = True
        End Try
    End Function

    ' 新規登録
    Private Sub KEY_F2_Press()
        Try
            gotoMasterManageForm()
        Catch ex As Exception
            Throw ex
        End Try
    End Sub


    ' 印刷処理
    Private Sub KEY_F5_Press()
        ' Works like toolbar print button 0, including re-enabling the form on failure before the
        ' exception is rethrown.
        Try
            Me.Enabled = False
            outPrint(0)
            Me.Enabled = True
        Catch ex As Exception
            Me.Enabled = True
            Throw ex
        End Try
    End Sub

    ' プレビュー処理
    Private Sub KEY_F6_Press()
        ' Same as F5 but passes 1, so the output becomes a preview.
        Try
            Me.Enabled = False
            outPrint(1)
            Me.Enabled = True
        Catch ex As Exception
            Me.Enabled = True
            Throw ex
        End Try
    End Sub

    ' 削除
    Private Sub KEY_F8_Press()
        ' Runs the same checked-row delete as toolbar button 1.
        Try
            DeleteItemData()
        Catch ex As Exception
            Throw ex
        End Try
    End Sub


    ' 全選択
    Private Sub KEY_F10_Press()
        Try
            setCheckBoxChecked(True)
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    '  選択解除
    Private Sub KEY_F11_Press()
        Try
            setCheckBoxChecked(False)
        Catch ex As Exception
            Throw ex
        End Try
    End Sub


    ' 終了
    Private Sub KEY_F12_Press()
        ' Closing the form triggers OnClosing, which writes the end-of-screen history.
        Try
            Me.Close()
        Catch ex As Exception
            Throw ex
        End Try
    End Sub


End Class
