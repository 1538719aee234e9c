' Shows item master records in a GrapeCity MultiRow grid that clsScreenCtl sets up from an XML
' screen definition. From this list the user can open a new-item entry form, delete the checked
' rows inside one transaction, print or preview a report, and check or clear every row. Loading
' runs MakeInitDisplay, then fetches grid rows through clsScreenCtl and binds them in setListShow.
' goNew and goDel both finish by reloading the list. goDel and DelItemMaster share MyEngine_Del
' and MyTransFlg, so one failed delete stops the loop and the transaction is rolled back only
' once. Toolbar buttons and function keys call the same methods.
Imports IT2CommonLib
Imports IT2DBEngine
Imports IT2ShareInfo
Imports IT2ScreenCtl
Imports System.ComponentModel
Imports GrapeCity.Win.MultiRow


Public Class FrmV7ItemMasterList

    ''' <summary>
    ''' Key passed to every clsScreenCtl grid call (setMultiRow, setGridDBData, getGridDBDataRowAry,
    ''' setGirdDataBind), so all of them refer to the same grid definition.
    ''' </summary>
    Private Const MRDataGridName As String = "MrTmpl_List"
    Private Const DISPLAY_ID As String = "DISP_FrmV7ItemMasterList"
    Private Const DISPLAY_NAME As String = "FrmV7ItemMasterList"

    ''' <summary>
    ''' Holds the template that MakeInitDisplay reads after the first setMultiRow call. Unused
    ''' columns are hidden and the width is trimmed on this template, which is then applied again.
    ''' </summary>
    Private MyDefaultTemplate As Template   '一覧データのデフォルトTemplate
    Private ItemMaster As FrmV7ItemMaster
    ''' <summary>
    ''' Engine for the "MASTER" schema, fetched fresh on each goDel call and used by DelItemMaster
    ''' for every row deleted in that run.
    ''' </summary>
    Private MyEngine_Del As clsBaseEngine   '新規エンジン宣言(削除用)
    ''' <summary>
    ''' True only between engineTransStart and commit or rollback. DelItemMaster clears it on a
    ''' failed row so goDel stops looping, and goDel's Catch rolls back only while it is still set.
    ''' </summary>
    Private MyTransFlg As Boolean           '削除用トランザクション開始中

    Private Info As clsShareInfo
    Private scr As clsScreenCtl

    ''' <summary>
    ''' DataRows for the grid, filled by getGridDBDataRowAry. goDel indexes this array with the grid
    ''' row number, so its order must match the grid rows.
    ''' </summary>
    Private ListDataDataRowAry() As DataRow
    Private SelectReportID As String
    ''' <summary>
    ''' Print data set filled during makePrintDataSet; outPrint counts its first table's rows and
    ''' makeXsdDs copies it into the report's XSD data set.
    ''' </summary>
    Private ParentDs As DataSet

#Region " Windows フォーム デザイナで生成されたコード "

    Public Sub New()
        MyBase.New()

        'この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()

    End Sub

    ''' <summary>
    ''' Info must be set before the form loads, because MakeInitDisplay, the history writes and the
    ''' print and delete code all read it.
    ''' </summary>
    Public Sub New(ByRef paraInfo As clsShareInfo)
        Me.New()

        Info = paraInfo
    End Sub

#End Region
    '************************************************************************
    '機能：初期表示設定処理
    '戻値：なし
    '引数：なし
    '備考：
    '************************************************************************
    Protected Overrides Sub OnLoad(ByVal e As EventArgs)

        ' Any failure while building the list is shown with its stack trace, and the form is
        ' disposed instead of being left half built.
        Try
            Call DataReadProc()
        Catch ex As Exception
            MsgBox("画面の作成に失敗しました" & vbCrLf & ex.Message & vbCrLf & ex.StackTrace, _
                     MsgBoxStyle.Critical, MyBase.Text)
            Dispose()
        End Try

    End Sub
    '************************************************************************
    '機能：初期表示設定処理
    '戻値：なし
    '引数：なし
    '備考：
    '************************************************************************
    Private Sub MakeInitDisplay()

        ' Runs on every DataReadProc call, including the reload after goNew, so the screen control
        ' is recreated and the start history entry is written again each time.
        Try
            'スクリーンクラス初期化 
            '使用するDISPLAY_IDの取得
            scr = New clsScreenCtl(Info.DBECTL, Info.CHAIN_CODE, Info.USER_CODE)
            scr.initScreen(IO.Path.Combine(Info.DIR_CHAIN_XML, "DISP_FrmV7ItemMasterList.xml"))

            '画面タイトルの表示
            Me.Text = scr.getMyTitle()

            '初期化時一覧データのデフォルトTemplateを保存
            MyDefaultTemplate = GcMultiRow1.Template

            ' The first bind puts the template on the grid; the header loop below reads the header
            ' cell values as they stand after this call.
            scr.setMultiRow(GcMultiRow1, MyDefaultTemplate, DataSet1.Tables(0), MRDataGridName, String.Empty)

            ' Highest zero-based header index. For example, with 5 header cells the loop visits
            ' HeaderCell1 to HeaderCell5 and the matching Txt_Cell1 to Txt_Cell5.
            Dim HeaderCellCount As Int32 = GcMultiRow1.Template.ColumnHeaders.Item(0).Cells.Count - 1
            Dim i As Integer
            For i = 0 To HeaderCellCount
                ' A header cell with no value marks an unused column, so the data cell with the
                ' same number is hidden. Every header that has a value moves the template width to
                ' that header's right edge, so the final width ends at the last header with a
                ' value.
                If IsNothing(GcMultiRow1.Template.ColumnHeaders(0).Cells("HeaderCell" & (i + 1)).Value) Then
                    DirectCast(CType(MyDefaultTemplate.Row, Section).Cells("Txt_Cell" & (i + 1)), TextBoxCell).Visible = False
                Else
                    MyDefaultTemplate.Width = GcMultiRow1.Template.ColumnHeaders(0).Cells("HeaderCell" & (i + 1)).Right
                End If
            Next

            ' Applies the template again so the hidden cells and the new width take effect on the
            ' grid.
            scr.setMultiRow(GcMultiRow1, MyDefaultTemplate, DataSet1.Tables(0), MRDataGridName, String.Empty)

            Info.setProcHistory(Me.Text, "画面開始", 0)
        Catch ex As Exception
            Throw ex
        End Try

    End Sub


    '************************************************************************
    '機能：画面設定処理
    '戻値：なし
    '引数：なし
    '備考：
    '************************************************************************
    Private Sub setListShow(ByVal TopDataRowNo As Integer)

        Try
            ' Binds ListDataDataRowAry into the grid's table. The TopDataRowNo argument is not
            ' passed on.
            scr.setGirdDataBind(MRDataGridName, DataSet1.Tables(0), ListDataDataRowAry, "")

        Catch ex As Exception
            Throw ex
        End Try

    End Sub

    '************************************************************************
    '機能：データ読込処理
    '戻値：なし
    '引数：なし
    '備考：
    '************************************************************************
    Private Sub DataReadProc()

        Try
            ' The display is rebuilt before the data is fetched, because the fetch calls use the
            ' scr object that MakeInitDisplay creates.
            MakeInitDisplay()

            scr.setGridDBData(MRDataGridName)
            ' The True argument is passed unchanged to clsScreenCtl; the resulting rows are what
            ' goDel later deletes by grid index.
            scr.getGridDBDataRowAry(ListDataDataRowAry, MRDataGridName, True)
            setListShow(0)


        Catch ex As Exception
            Throw ex
        End Try

    End Sub

    '************************************************************************
    '機能：画面終了処理
    '戻値：なし
    '引数：なし
    '備考：
    '************************************************************************
    Protected Overrides Sub OnClosing(ByVal e As System.ComponentModel.CancelEventArgs)

        ' A failure to write the end history only shows a message, and the close still goes ahead.
        Try
            Info.setProcHistory(Me.Text, "画面終了", 0)
        Catch ex As Exception
            MsgBox("画面終了履歴書き込みに失敗しました。", _
                    MsgBoxStyle.Critical, Me.Text)
        End Try

    End Sub

    Protected Overrides Sub OnClosed(ByVal e As System.EventArgs)

        Try
            ' Releases the screen control after the form has closed.
            scr = Nothing
        Catch ex As Exception
            MsgBox("画面の終了に失敗しました" & vbCrLf & ex.Message & vbCrLf & ex.StackTrace, _
                    MsgBoxStyle.Critical, Me.Text)
        End Try
    End Sub

    '************************************************************************
    '機能：閉じるボタン処理
    '戻値：なし
    '引数：なし
    '備考：
    '************************************************************************
    Private Sub ctlToolBer_Exit_ButtonClick(ByVal sender As Object, _
                    ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles ctlToolBer_Exit.ButtonClick
        Close()
    End Sub

    '************************************************************************
    '機能：新規/変更・削除ボタン処理
    '戻値：なし
    '引数：なし
    '備考：
    '************************************************************************
    Private Sub ctlToolBar_InsDel_ButtonClick(ByVal sender As Object, _
                    ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles ctl_ToolBar_InsDel.ButtonClick

        Try

            ' Button position picks the action: index 0 opens the new-item form, index 1 deletes
            ' the checked rows. Exceptions from either are reported here.
            Select Case ctl_ToolBar_InsDel.Buttons.IndexOf(e.Button)
                Case 0
                    goNew()
                Case 1
                    goDel()
            End Select

        Catch ex As Exception
            MsgBox("画面の作成に失敗しました" & vbCrLf & ex.Message & vbCrLf & ex.StackTrace, _
                     MsgBoxStyle.Critical, MyBase.Text)
        End Try

    End Sub
#Region "商品マスタ削除処理"
    '************************************************************************
    '機能：商品マスタ削除処理
    '戻値：なし
    '引数：なし
    '備考：
    '************************************************************************
    Private Sub DelItemMaster(ByVal dr As DataRow)

        ' Builds the delete key for one row. Each key name comes from the screen definition's
        ' extra values; the chain code comes from the logged-in Info, and every other value is
        ' read from the row under the same configured column name.
        Try
            Dim SQLStr As String = String.Empty
            Dim sqledit As New clsSQLEdit
            Dim parDic As New IT2EXHashTable
            parDic.Add(scr.getExtraValue("CHAIN_CD"), Info.CHAIN_CODE)              'チェーンコード          
            ' GetStringItem turns DBNull cells into empty strings, so a missing key value is sent
            ' as blank rather than failing.
            parDic.Add(scr.getExtraValue("DATA_CD"), GetStringItem(dr(scr.getExtraValue("DATA_CD"))))
            parDic.Add(scr.getExtraValue("ORD_ITEM_CD"), GetStringItem(dr(scr.getExtraValue("ORD_ITEM_CD"))))
            parDic.Add(scr.getExtraValue("GTIN"), GetStringItem(dr(scr.getExtraValue("GTIN"))))
            parDic.Add(scr.getExtraValue("ORD_CD"), GetStringItem(dr(scr.getExtraValue("ORD_CD"))))
            parDic.Add(scr.getExtraValue("ORD_GLN"), GetStringItem(dr(scr.getExtraValue("ORD_GLN"))))
            parDic.Add(scr.getExtraValue("STORE_CD"), GetStringItem(dr(scr.getExtraValue("STORE_CD"))))
            parDic.Add(scr.getExtraValue("STORE_GLN"), GetStringItem(dr(scr.getExtraValue("STORE_GLN"))))
            parDic.Add(scr.getExtraValue("USER_CD"), GetStringItem(dr(scr.getExtraValue("USER_CD"))))

            '更新用ＳＱＬ作成
            DataSet1.Tables(0).TableName = scr.getExtraValue("TABLE_NAME")
            ' The SQL builder receives DataSet1 together with the key table. That is why the table
            ' is renamed to the configured TABLE_NAME just before this call.
            SQLStr = sqledit.makeSelectDs2DeleteSQL(DataSet1, parDic, String.Empty)

            '更新ＳＱＬ実行
            If MyEngine_Del.executeSQL(SQLStr) <> 0 Then
                MyTransFlg = False
                MyEngine_Del.engineTransRollBack()
                MsgBox("更新処理に失敗しました" & vbCrLf & MyEngine_Del.ERR_MSG, _
                         MsgBoxStyle.Exclamation, Me.Text)
                Exit Sub
            End If

        Catch ex As Exception
            Throw ex
        End Try

    End Sub
#End Region

    '************************************************************************
    '機能：新規作成処理
    '戻値：なし
    '引数：なし
    '備考：
    '************************************************************************
    Private Sub goNew()
        Try
            ' New-item entry form, sharing this screen's Info.
            ItemMaster = New FrmV7ItemMaster(Info)

            ' ShowDialog blocks until the entry form closes. The list is then re-enabled, the form
            ' is disposed, and the list is reloaded so new items appear.
            ItemMaster.ShowDialog() : Me.Enabled = True
            ItemMaster.Dispose()
            '再表示
            DataReadProc()
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    '************************************************************************
    '機能：商品マスタ削除処理
    '戻値：なし
    '引数：なし
    '備考：
    '************************************************************************
    Private Sub goDel()
        Try
            ' Becomes "1" as soon as any row is found selected; it stays "0" when nothing is
            ' checked.
            Dim ChkFlg As String = CStr(0)


            '入力データまたはチェックボックスの選択をチェック
            If CStr(MsgBox("削除対象にチェックされている商品マスタを削除します。よろしいですか？", MsgBoxStyle.YesNo + MsgBoxStyle.Question, Me.Text)) = MsgBoxResult.Yes Then
                For GridRowCount As Integer = 0 To GcMultiRow1.RowCount - 1
                    ' A row counts as selected if its second table column reads "True" or its
                    ' checkbox's editing value is True. This check only decides whether anything
                    ' is selected; which rows get deleted is decided in the loop further down.
                    If DataSet1.Tables(0).Rows(GridRowCount).Item(1).ToString <> "" And DataSet1.Tables(0).Rows(GridRowCount).Item(1).ToString.Equals("True") Or _
                        DirectCast(DirectCast(GcMultiRow1.Rows(GridRowCount), Section).Item("Chk_Cell1"), CheckBoxCell).EditingCellFormattedValue = True Then
                        ChkFlg = CStr(1)
                    End If
                Next GridRowCount

                ' With no row selected, the user is told to check rows first and nothing is
                ' deleted.
                If ChkFlg = 0 Then
                    MsgBox("削除を行うには、削除対象チェックボックスにチェックを付けてから削除ボタンを押してください。", MsgBoxStyle.Exclamation, Me.Text)
                    Exit Sub
                End If


                'スキーマエンジン宣言
                MyEngine_Del = Info.DBECTL.getEngine("MASTER")

                'トランザクション開始
                MyEngine_Del.engineTransStart()
                ' Set right after the transaction starts, so the Catch below rolls it back for any
                ' exception thrown during the row loop.
                MyTransFlg = True

                'チェーンコード取得
                Dim ChainCd As String = Info.CHAIN_CODE

                'ctlGridView(MRDataGridName)行数分ループ処理(商品マスタ削除処理)   (スプレッドより参照の場合)
                For GridRowCount As Integer = 0 To GcMultiRow1.RowCount - 1
                    ' Deletes rows whose checkbox edited value is True, taking the DataRow at the
                    ' same index in ListDataDataRowAry.
                    If DirectCast(DirectCast(GcMultiRow1.Rows(GridRowCount), Section).Item("Chk_Cell1"), CheckBoxCell).EditedFormattedValue = True Then
                        DelItemMaster(ListDataDataRowAry(GridRowCount))
                        ' DelItemMaster has already rolled back and shown a message; leaving here
                        ' skips the commit and the reload.
                        If Not MyTransFlg Then
                            Exit Sub
                        End If
                    End If
                Next GridRowCount

                MyEngine_Del.engineTransCommit() '事前に行う必要がある
                MyTransFlg = False

                ' After the commit the grid data is fetched and bound again, so deleted rows
                ' disappear from the list.
                scr.setGridDBData(MRDataGridName)
                scr.getGridDBDataRowAry(ListDataDataRowAry, MRDataGridName, True)
                setListShow(0)
            End If


        Catch ex As Exception
            ' Rolls back only if the transaction is still open, so a rollback already done in
            ' DelItemMaster is not repeated. The exception is then passed to the caller, which
            ' shows it.
            If MyTransFlg Then
                MyTransFlg = False
                MyEngine_Del.engineTransRollBack()
            End If
            Throw ex

        End Try

    End Sub
    '************************************************************************
    '機能：データ取得処理（汎用関数）
    '引数：IN/OUT: オブジェクトコントロール
    '    ：IN    : データ
    '戻り値:  文字列
    '備考：文字列型に変換し、NULLの場合はブランクを返す。
    '************************************************************************
    Private Function GetStringItem(ByVal obj As Object) As String
        Try
            ' DBNull becomes an empty string. Any other failure, including a Nothing argument
            ' whose ToString throws, is caught and also gives an empty string.
            If (IsDBNull(obj) = True) Then
                Return String.Empty
            End If
            Return obj.ToString()

        Catch ex As Exception
            Return String.Empty
        End Try

    End Function

    '************************************************************************
    '機能：印刷プレビュー処理
    '戻値：なし
    '引数：なし
    '備考：
    '************************************************************************
    Private Sub ctlToolBar_Print_ButtonClick(ByVal sender As Object, _
                ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles ctl_ToolBar_Print.ButtonClick

        Try
            ' The form is disabled while printing and re-enabled on both success and error. The
            ' button index chooses the mode (0 print, 1 preview).
            Me.Enabled = False
            Call outPrint(ctl_ToolBar_Print.Buttons.IndexOf(e.Button))
            Me.Enabled = True
        Catch ex As Exception
            Me.Enabled = True
            MsgBox("印刷処理に失敗しました" & vbCrLf & ex.Message & vbCrLf & ex.StackTrace, _
                     MsgBoxStyle.Critical, MyBase.Text)
        End Try

    End Sub
    '************************************************************************
    '機能：集計結果作成
    '戻値：なし
    '引数：intType: 0:印刷、1;プレビュー
    '備考：
    '************************************************************************
    Private Sub outPrint(ByVal intType As Integer)

        Try
            ' Steps run in a fixed order: initialise the report, build ParentDs, stop if it has no
            ' rows, copy it into the XSD data set, then print or preview. Each failing step shows
            ' its own message and ends the method.
            Dim printProc As New SelsaRex.clsPrintOutProc(Info)

            ' Report ID comes from the screen definition and is upper-cased before initPrint.
            SelectReportID = scr.getExtraValue("Rpt_ID")

            '*共通処理　帳票初期処理
            If Not printProc.initPrint(SelectReportID.ToUpper) Then
                MsgBox("印刷処理に失敗しました" & vbCrLf & printProc.ERR_MSG, _
                         MsgBoxStyle.Exclamation, MyBase.Text)
                Exit Sub
            End If

            '*共通処理　データセット生成
            If Not makePrintDataSet(printProc) Then
                Exit Sub
            End If
            '★画面ごとのカスタムポイント
            Select Case intType
                Case 0  '印刷
                    ' An empty result ends the method with a mode-specific message, before the XSD
                    ' data set is built. An intType other than 0 or 1 matches neither case here
                    ' nor in the output switch below, so nothing is printed.
                    If ParentDs.Tables(0).Rows.Count = 0 Then
                        MsgBox("印刷対象データがありません", MsgBoxStyle.Information, MyBase.Text)
                        Exit Sub
                    End If
                Case 1  'プレビュー
                    If ParentDs.Tables(0).Rows.Count = 0 Then
                        MsgBox("プレビュー対象データがありません", MsgBoxStyle.Information, MyBase.Text)
                        Exit Sub
                    End If

            End Select

            '*共通処理　データセットからXSD用データセット作成
            If Not makeXsdDs(printProc) Then
                Exit Sub
            End If
            '★画面ごとのカスタムポイント
            Select Case intType
                Case 0  '印刷
                    '印刷関数
                    printProc.startPrintOut(False, True)
                Case 1  'プレビュー
                    'プレビュー関数
                    printProc.startPrintOut(True, True)
            End Select

            'クラス　オブジェクト　クリア
            printProc = Nothing

            ' Forces a garbage collection after the print object reference is dropped.
            GC.Collect()

        Catch ex As Exception
            Throw ex
        End Try

    End Sub

    '************************************************************************
    '機能：印刷データ整形
    '戻値：Boolean  True:作成成功、False:作成失敗
    '引数：なし
    '備考：
    '************************************************************************
    Private Function makeXsdDs(ByRef printProc As SelsaRex.clsPrintOutProc) As Boolean

        Try
            'XSDデータセットに値セット
            If Not printProc.setXsdDsFromSimgleDs(ParentDs) Then
                MsgBox("印刷処理に失敗しました" & vbCrLf & printProc.ERR_MSG, _
                         MsgBoxStyle.Exclamation, MyBase.Text)
                Return False
            End If
            Return True

        Catch ex As Exception
            Throw ex

        End Try

    End Function

    '************************************************************************
    '機能：印刷データセット生成
    '戻値：Boolean  True:作成成功、False:作成失敗
    '引数：印刷処理クラス
    '備考：
    '************************************************************************
    Private Function makePrintDataSet(ByRef printProc As SelsaRex.clsPrintOutProc) As Boolean

        Try
            '印刷テーブル作成
            Dim ht As New IT2EXHashTable

            ' Fetches the report data with an empty IT2EXHashTable. outPrint counts
            ' ParentDs.Tables(0) rows right after this returns True.
            If Not printProc.getDBdata(ParentDs, True, False, ht) Then
                MsgBox("印刷処理に失敗しました" & vbCrLf & printProc.ERR_MSG, _
                        MsgBoxStyle.Exclamation, MyBase.Text)
                Return False
            End If
            Return True

        Catch ex As Exception
            Throw ex
        End Try

    End Function
    '++++++++++++++++++++++++++++++++++++++++++++++
    '   機能：全選択／選択解除ボタン処理
    ' 　備考：
    '+++++++++++++++++++++++++++++++++++++++++++++

    Private Sub ctlToolBar_check_ButtonClick(ByVal sender As Object, _
                    ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles ctl_ToolBar_check.ButtonClick

        Try
            ' Button index 0 checks every row and index 1 clears every row, the same work as F10
            ' and F11.
            Select Case ctl_ToolBar_check.Buttons.IndexOf(e.Button)
                Case 0  '全選択
                    setCheckBoxChecked(True)
                Case 1  '選択解除
                    setCheckBoxChecked(False)
            End Select

        Catch ex As Exception
            '例外エラー時処理
            MsgBox("画面の作成に失敗しました" & vbCrLf & ex.Message & vbCrLf & ex.StackTrace, _
                     MsgBoxStyle.Critical, MyBase.Text)
        End Try

    End Sub
    '************************************************************************
    '機能：全選択処理
    '戻り値：なし
    '引数：CheckedFlg: True:全選択  False：選択解除
    '備考：
    '************************************************************************
    Private Sub setCheckBoxChecked(ByVal CheckedFlg As Boolean)
        Try
            'スプレッドデータ行数分ループ処理
            For GridRowCount As Integer = 0 To GcMultiRow1.RowCount - 1
                If CheckedFlg = True Then
                    ' Both Value and EditingCellFormattedValue are set, because goDel's selection
                    ' check reads the editing value while the stored value is what the cell keeps.
                    DirectCast(DirectCast(GcMultiRow1.Rows(GridRowCount), Section).Item("Chk_Cell1"), CheckBoxCell).Value = True
                    DirectCast(DirectCast(GcMultiRow1.Rows(GridRowCount), Section).Item("Chk_Cell1"), CheckBoxCell).EditingCellFormattedValue = True
                Else
                    DirectCast(DirectCast(GcMultiRow1.Rows(GridRowCount), Section).Item("Chk_Cell1"), CheckBoxCell).Value = False
                    DirectCast(DirectCast(GcMultiRow1.Rows(GridRowCount), Section).Item("Chk_Cell1"), CheckBoxCell).EditingCellFormattedValue = False
                End If
            Next GridRowCount

        Catch ex As Exception
            Throw ex
        End Try
    End Sub


    '************************************************************************
    '機能：ファンクションキー対応
    '戻値：なし
    '引数：なし
    '備考：
    '************************************************************************
    Protected Overrides Function ProcessCmdKey(ByRef msg As System.Windows.Forms.Message, _
                                               ByVal keyData As System.Windows.Forms.Keys) As Boolean

        Try
            ' KeyPreview is off while a shortcut runs and is restored in Finally, even when the
            ' handler fails.
            KeyPreview = False
            Select Case keyData
                Case Keys.F2    '新規作成
                    Call KEY_F2_Press()
                    Return True

                ' F4 is swallowed without any action, so it does not reach the base form.
                Case Keys.F4    '項目の表示/非表示
                    '★★画面ごとのカスタムポイント★★
                    Return True

                Case Keys.F5    '印刷
                    Call KEY_F5_Press()
                    Return True

                Case Keys.F6    'プレビュー
                    Call KEY_F6_Press()
                    Return True

                Case Keys.F8    '削除
                    Call KEY_F8_Press()
                    Return True

                Case Keys.F10   '全選択
                    Call KEY_F10_Press()
                    Return True

                Case Keys.F11   '選択解除
                    Call KEY_F11_Press()
                    Return True

                Case Keys.F12   '閉じる
                    Call KEY_F12_Press()
                    Return True

                Case Else
                    ' Keys that are not handled here go to the normal WinForms key processing.
                    Return MyBase.ProcessCmdKey(msg, keyData)
            End Select

        Catch ex As Exception
            ' After the message the function ends without a Return, so it gives False and the key
            ' is treated as not processed.
            MsgBox("画面処理に失敗しました" & vbCrLf & ex.Message & vbCrLf & ex.StackTrace _
                    , MsgBoxStyle.Critical, MyBase.Text)
        Finally
            KeyPreview = True
        End Try

    End Function

    ''' <summary>
    ''' The function-key helpers pass exceptions up to ProcessCmdKey, which shows them.
    ''' </summary>
    Private Sub KEY_F2_Press()
        Try
            goNew()
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' F5 prints (mode 0) and F6 previews (mode 1). Both disable the form during output and
    ''' re-enable it on either path.
    ''' </summary>
    Private Sub KEY_F5_Press()
        Try
            Me.Enabled = False
            outPrint(0)
            Me.Enabled = True
        Catch ex As Exception
            Me.Enabled = True
            Throw ex
        End Try
    End Sub

    Private Sub KEY_F6_Press()
        Try
            Me.Enabled = False
            outPrint(1)
            Me.Enabled = True
        Catch ex As Exception
            Me.Enabled = True
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' F8 runs the same confirm-and-delete flow as the delete toolbar button.
    ''' </summary>
    Private Sub KEY_F8_Press()
        Try
            goDel()
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' F10 checks every row and F11 clears every row.
    ''' </summary>
    Private Sub KEY_F10_Press()
        Try
            setCheckBoxChecked(True)
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    Private Sub KEY_F11_Press()
        Try
            setCheckBoxChecked(False)
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' F12 closes the form, running OnClosing and OnClosed.
    ''' </summary>
    Private Sub KEY_F12_Press()
        Try
            Close()
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

End Class
