' Loads and drives the fixation screen in one of two modes chosen by NonPack.intSelectMode. In
' mode 0 it builds dtFixList from NonPack.dtFixListSQL without duplicates and shows it read-only.
' In mode 1 it lists a copy of NonPack.dsAll_Select and lets rows be moved into DelPlanDataSet for
' deletion. OnLoad runs MakeInitDisplay first because later steps read column names and settings
' from scr. Confirmation runs in one transaction on the engine configured for grpShipmentTarget:
' mode 0 writes package rows through dbInsDataNP and then updates the order-ship list through
' dbInsDataOL, rolling back if either returns False. DataFixEditCheck guards both the close button
' and OnClosing, and setting intSelectMode to 9 or clearing blnDelFlg before Close keeps the user
' from being asked twice.
Imports IT2ShareInfo.clsShareInfo
Imports IT2CommonLib.clsCommon
Imports IT2CommonLib.IT2EXCtextBox
Imports IT2DBEngine.clsSQLEdit
Imports IT2DBEngine.clsBaseEngine
Imports GrapeCity.Win.MultiRow
Imports System.ComponentModel
Partial Public Class FrmNonPackFixation
    Inherits System.Windows.Forms.Form

#Region "変数宣言"

#End Region

    '''=========================================================================
    ''' <summary>
    ''' 画面表示時処理
    ''' </summary>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    '''=========================================================================
    Protected Overrides Sub OnLoad(ByVal e As System.EventArgs)

        '画面項目ＩＮＩＴ
        MakeInitDisplay()
        ' MakeInitDisplay disposes the form when building the screen fails; stopping here keeps
        ' the rest of the load from touching a disposed form and a scr that may not be set.
        If Me.IsDisposed Then
            Exit Sub
        End If

        '梱包確定リストなしの場合
        If NonPack.intSelectMode = 0 Then
            ''''梱包確定リスト DTフィールド作成
            dtFixList.Columns.Add(scr.getGroupBindDBColumnName("txtColB"), Type.GetType("System.Decimal"))
            ' Together with the txtColB column above, every column name comes from the screen's
            ' binding settings, so the same names serve for binding, sorting and lookups against
            ' dtFixListSQL; txtColB, txtColF and txtColH are Decimal and the rest are String.
            dtFixList.Columns.Add(scr.getGroupBindDBColumnName("txtColC"), Type.GetType("System.String"))
            dtFixList.Columns.Add(scr.getGroupBindDBColumnName("txtColD"), Type.GetType("System.String"))
            dtFixList.Columns.Add(scr.getGroupBindDBColumnName("txtColE"), Type.GetType("System.String"))
            dtFixList.Columns.Add(scr.getGroupBindDBColumnName("txtColF"), Type.GetType("System.Decimal"))
            dtFixList.Columns.Add(scr.getGroupBindDBColumnName("txtColG"), Type.GetType("System.String"))
            dtFixList.Columns.Add(scr.getGroupBindDBColumnName("txtColH"), Type.GetType("System.Decimal"))

            ''''梱包確定リストをコピー

            Dim blnMatch As Boolean
            Dim ColC As String
            Dim ColD As String

            ' Copies each row of dtFixListSQL into dtFixList unless a row with the same txtColB,
            ' txtColC, txtColD and txtColE is already there, so a repeated combination appears
            ' once; the inner search is linear, so the copy grows with the square of the row
            ' count.
            For i = 0 To NonPack.dtFixListSQL.Select.Length - 1

                blnMatch = False

                For j = 0 To dtFixList.Select.Length - 1
                    ' DBNull in txtColE is mapped to "---" on both sides so two missing values
                    ' count as equal, which a direct comparison against DBNull would not give.
                    ColC = If(NonPack.dtFixListSQL.Rows(i).Item(scr.getGroupBindDBColumnName("txtColE")) Is DBNull.Value, "---", CStr(NonPack.dtFixListSQL.Rows(i).Item(scr.getGroupBindDBColumnName("txtColE"))))
                    ColD = If(dtFixList.Rows(j).Item(scr.getGroupBindDBColumnName("txtColE")) Is DBNull.Value, "---", CStr(dtFixList.Rows(j).Item(scr.getGroupBindDBColumnName("txtColE"))))

                    ' The stored txtColB is NonPack.sProc_Date, set when the row is added below,
                    ' so a source row matches only when its own txtColB equals that date and its
                    ' C, D and E values are also the same.
                    If NonPack.dtFixListSQL.Rows(i).Item(scr.getGroupBindDBColumnName("txtColB")) = dtFixList.Rows(j).Item(scr.getGroupBindDBColumnName("txtColB")) And _
                       NonPack.dtFixListSQL.Rows(i).Item(scr.getGroupBindDBColumnName("txtColC")) = dtFixList.Rows(j).Item(scr.getGroupBindDBColumnName("txtColC")) And _
                       NonPack.dtFixListSQL.Rows(i).Item(scr.getGroupBindDBColumnName("txtColD")) = dtFixList.Rows(j).Item(scr.getGroupBindDBColumnName("txtColD")) And _
                       ColC = ColD Then
                        blnMatch = True
                        Exit For
                    End If
                Next

                ' With no match, the new row takes txtColB from NonPack.sProc_Date rather than
                ' from the source row, and copies the other six columns as they stand.
                If blnMatch = False Then
                    Dim addRow As DataRow = dtFixList.NewRow
                    addRow.Item(scr.getGroupBindDBColumnName("txtColB")) = NonPack.sProc_Date
                    addRow.Item(scr.getGroupBindDBColumnName("txtColC")) = NonPack.dtFixListSQL.Rows(i).Item(scr.getGroupBindDBColumnName("txtColC"))
                    addRow.Item(scr.getGroupBindDBColumnName("txtColD")) = NonPack.dtFixListSQL.Rows(i).Item(scr.getGroupBindDBColumnName("txtColD"))
                    addRow.Item(scr.getGroupBindDBColumnName("txtColE")) = NonPack.dtFixListSQL.Rows(i).Item(scr.getGroupBindDBColumnName("txtColE"))
                    addRow.Item(scr.getGroupBindDBColumnName("txtColF")) = NonPack.dtFixListSQL.Rows(i).Item(scr.getGroupBindDBColumnName("txtColF"))
                    addRow.Item(scr.getGroupBindDBColumnName("txtColG")) = NonPack.dtFixListSQL.Rows(i).Item(scr.getGroupBindDBColumnName("txtColG"))
                    addRow.Item(scr.getGroupBindDBColumnName("txtColH")) = NonPack.dtFixListSQL.Rows(i).Item(scr.getGroupBindDBColumnName("txtColH"))
                    dtFixList.Rows.Add(addRow)
                End If
            Next

            ' Accepting the changes marks every added row as Unchanged, so later code sees a plain
            ' list rather than pending inserts.
            dtFixList.AcceptChanges()

            ' Sort is ascending on txtColC, txtColD and txtColE and descending only on txtColF;
            ' for example, two rows equal in C, D and E with F values 3 and 5 appear as 5 then 3.
            ' procRead_NewInsMode reuses this string.
            dtFixList.DefaultView.Sort = scr.getGroupBindDBColumnName("txtColC") & "," & scr.getGroupBindDBColumnName("txtColD") & "," & scr.getGroupBindDBColumnName("txtColE") & "," & scr.getGroupBindDBColumnName("txtColF") & " DESC"
        End If

        'イベントの設定
        initDispEvent()

    End Sub

    '''=========================================================================
    ''' <summary>
    ''' 画面項目の初期表示
    ''' </summary>
    ''' <remarks></remarks>
    '''=========================================================================
    Private Sub MakeInitDisplay()

        ' Any failure while loading the layout or applying properties shows the message with its
        ' stack trace and disposes the form, which OnLoad then detects through IsDisposed.
        Try
            '画面項目ＩＮＩＴ
            scr = New IT2ScreenCtl.clsScreenCtl(Info.DBECTL, Info.CHAIN_CODE, Info.USER_CODE)
            ' The layout file is found under the chain's XML folder as DISPLAY_ID plus ".xml"; scr
            ' must be created here before any other method of the form uses it.
            scr.initScreen(System.IO.Path.Combine(Info.DIR_CHAIN_XML, DISPLAY_ID & ".xml"))

            'OEM対応
            If Info.SYSTEM_OEM_FLG = 1 Then
                ' Icon, background and toolbar images are swapped only when the OEM flag is 1.
                scr.setOEMProperty(Me.Icon, Me.BackgroundImage, Panel1)
                Me.toolbtnClose.ImageList = Me.oemImageList
                Me.toolbtnExit.ImageIndex = 0
            End If

            Me.Text = scr.getMyTitle

            scr.setGroupBoxAllObjectProperty(Me.grpShipmentTarget, True)
            scr.setSimpleObjectProperty(Me.txtInfo)

            ' Records the start of the screen in the process history under the window title set
            ' just above.
            Info.setProcHistory(Me.Text, "画面開始", 0)

        Catch oExcept As Exception

            MsgBox("画面の作成に失敗しました" & ControlChars.CrLf _
                   & oExcept.Message & ControlChars.CrLf _
                   & oExcept.StackTrace _
                   , MsgBoxStyle.Exclamation Or MsgBoxStyle.OkOnly _
                   , Me.Text)

            Me.Dispose()

        End Try


    End Sub

    '''=========================================================================
    ''' <summary>
    ''' 閉じるボタンクリック時処理
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    '''=========================================================================
    Private Sub toolbtnClose_ButtonClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles toolbtnClose.ButtonClick
        ' Clearing blnDelFlg after the user has agreed makes the second check run by OnClosing
        ' pass without another question in mode 1; in mode 0 the first check has already set
        ' intSelectMode to 9, which has the same effect.
        If DataFixEditCheck() Then
            blnDelFlg = False
            Me.Close()
        End If
    End Sub

    '''=========================================================================
    ''' <summary>
    ''' 画面クローズ時処理
    ''' </summary>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    '''=========================================================================
    Protected Overrides Sub OnClosing(ByVal e As CancelEventArgs)

        ' Runs on every close, including the Me.Close calls the form makes itself, so those calls
        ' first put blnDelFlg and intSelectMode into a state that passes.
        If DataFixEditCheck() = False Then
            e.Cancel = True
        End If
    End Sub

    '''=========================================================================
    ''' <summary>
    ''' オブジェクト破棄処理
    ''' </summary>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    '''=========================================================================
    Protected Overrides Sub OnClosed(ByVal e As System.EventArgs)
        ' The form releases itself as soon as it has closed.
        Me.Dispose()
    End Sub

    '''=========================================================================
    ''' <summary>
    ''' データ修正チェック処理
    ''' </summary>
    ''' <remarks></remarks>
    '''=========================================================================
    Private Function DataFixEditCheck() As Boolean

        ' Mode 1 with pending deletes asks before discarding them; Yes returns True, while No
        ' falls through and ends at the final False because intSelectMode is still 1. Mode 1
        ' without pending deletes always passes.
        If blnDelFlg And NonPack.intSelectMode = 1 Then
            If MsgBox("確定されていない削除データが破棄されますがよろしいですか？", MsgBoxStyle.Question + MsgBoxStyle.YesNo, Me.Text) = MsgBoxResult.Yes Then
                Return True
            End If

        ElseIf NonPack.intSelectMode = 1 Then
            Return True

        End If

        ' Mode 0 means the list has not been confirmed; on Yes, bEditDataFlg is set and the mode
        ' changes to 9 so a later check passes silently. Any mode other than 0 or 1, such as 9,
        ' passes without a question.
        If NonPack.intSelectMode = 0 Then
            If MsgBox("確定処理が完了していませんがよろしいですか？", MsgBoxStyle.Question + MsgBoxStyle.YesNo, Me.Text) = MsgBoxResult.Yes Then
                NonPack.bEditDataFlg = True
                NonPack.intSelectMode = 9
                Return True
            End If

        Else

            If NonPack.intSelectMode <> 1 Then
                Return True
            End If
        End If

        Return False

    End Function

    '''=========================================================================
    ''' <summary>
    ''' コントロールにイベントを設定
    ''' </summary>
    ''' <remarks></remarks>
    '''=========================================================================
    Private Sub initDispEvent()
        ' ctlList holds every control in grpShipmentTarget whose name contains "rdoColA", keyed by
        ' the control name, so the radio buttons can be reached as a set.
        ctlList = New Collection
        For Each obj In Me.grpShipmentTarget.Controls
            If obj.name.ToString.IndexOf("rdoColA") >= 0 Then
                Call ctlList.Add(obj, obj.name)
            End If
        Next

        lblColB.Text = NonPack.sProc_Date_Name

        ' The info text and the data loading both follow intSelectMode: 0 shows the new or update
        ' list and 1 the deletable search result, while other values load no data here.
        If NonPack.intSelectMode = 0 Then
            txtInfo.Text = scr.getExtraValue("c_New_upd")
        Else
            txtInfo.Text = scr.getExtraValue("c_Delete")
        End If

        '選択モードによって分岐
        Select Case NonPack.intSelectMode

            '梱包確定リストなしの場合
            Case 0
                ' In mode 0 the list is only confirmed, so deleting, releasing and choosing a row
                ' are all blocked; only radio buttons that are visible get disabled.
                Me.toolbtnDelete.Enabled = False
                Me.toolbtnRelease.Enabled = False

                'ラジオボタンを選択させない
                For Each obj In ctlList
                    If obj.visible = True Then
                        obj.Enabled = False
                    End If
                Next

                '新規登録のEXCEL取込リストＩＮＳ
                procRead_NewInsMode()

                'すべて検索結果を展開
            Case 1
                procRead_DelMode()

        End Select

        setPaging()
        setHandleOn()

    End Sub

    '''=========================================================================
    ''' <summary>
    ''' 新規登録リストINS画面データＩＮＩＴ
    ''' </summary>
    ''' <remarks></remarks>
    '''=========================================================================
    Private Sub procRead_NewInsMode()
        ' An empty filter selects every row, ordered by the sort string set in OnLoad, and the
        ' array is kept in ListDataRowAry for setListShow.
        ListDataRowAry = dtFixList.Select("", dtFixList.DefaultView.Sort)
        scr.setGroupObjectDataBind(Me.grpShipmentTarget.Name, ListDataRowAry, 0)
        scr.setGroupObjectVisibleFlase(Me.grpShipmentTarget.Name, ListDataRowAry.Length)
    End Sub

    '''=========================================================================
    ''' <summary>
    ''' 画面データＩＮＩＴ
    ''' </summary>
    ''' <remarks></remarks>
    '''=========================================================================
    Private Sub procRead_DelMode()

        Try
            ' Working on a copy leaves NonPack.dsAll_Select untouched by the deletions made here,
            ' so the release button can rebuild the list from it; Clone gives DelPlanDataSet the
            ' same schema with no rows, which the copy by column index in procDelModeToolBer
            ' relies on.
            ListDataSet = NonPack.dsAll_Select.Copy()
            DelPlanDataSet = ListDataSet.Clone()

            'LIST表示
            setListShow(0)
        Catch oExcept As Exception

            MsgBox("画面の作成に失敗しました(LISTデータ取得失敗)" & ControlChars.CrLf _
                   & oExcept.Message & ControlChars.CrLf _
                   & oExcept.StackTrace _
                   , MsgBoxStyle.Exclamation Or MsgBoxStyle.OkOnly _
                   , Me.Text)
            Me.Close()

        End Try

    End Sub

    '''=========================================================================
    ''' <summary>
    ''' LIST表示処理
    ''' </summary>
    ''' <param name="TopDataRowNo"></param>
    ''' <remarks></remarks>
    '''=========================================================================
    Private Sub setListShow(ByVal TopDataRowNo As Integer)
        Try

            ' Only mode 1 reselects the rows, so deletions made in ListDataSet show up; in mode 0
            ' the array built by procRead_NewInsMode is reused.
            If NonPack.intSelectMode = 1 Then
                ListDataRowAry = ListDataSet.Tables(0).Select()
            End If


            scr.setGroupObjectDataBind(Me.grpShipmentTarget.Name, ListDataRowAry, TopDataRowNo)
            ' The count passed is the number of rows from the current page on, at 12 rows per
            ' page; for example, 30 rows on page 3 give 30 - 24 = 6. TopDataRowNo is expected to
            ' be the first row of that same page, as procDelModeToolBer computes it.
            scr.setGroupObjectVisibleFlase(Me.grpShipmentTarget.Name, ListDataRowAry.Length - ((Me.txtPageNow.ValueText - 1) * 12))

        Catch oExcept As Exception

            MsgBox("画面の作成に失敗しました" & ControlChars.CrLf _
                   & oExcept.Message & ControlChars.CrLf _
                   & oExcept.StackTrace _
                   , MsgBoxStyle.Exclamation Or MsgBoxStyle.OkOnly _
                   , Me.Text)
        End Try
    End Sub

    '''=========================================================================
    ''' <summary>
    ''' ツールボタン押下時処理(すべて検索結果を展開)
    ''' </summary>
    ''' <param name="Button"></param>
    ''' <remarks></remarks>
    '''=========================================================================
    Private Sub procDelModeToolBer(ByVal Button As Integer)

        Dim dtList As DataTable
        Dim delRow As DataRow

        Try
            ' dtList is the live table of ListDataSet, so deleting from it changes what
            ' setListShow later selects.
            dtList = ListDataSet.Tables(0)

            ' Button 0 confirms pending deletes, 1 marks the selected row for deletion and 2
            ' undoes all pending deletes.
            Select Case Button

                '確定ボタン押下時
                Case 0
                    '削除フラグがない場合NOエラー
                    If blnDelFlg = False Then
                        MsgBox("削除されたデータがありません", MsgBoxStyle.Information Or MsgBoxStyle.OkOnly, Me.Text)
                        Exit Sub
                    End If

                    If IsNothing(Info.DBECTL) Then
                        MsgBox("更新処理にてDBエラーが発生しました", MsgBoxStyle.Exclamation Or MsgBoxStyle.OkOnly, Me.Text)
                        Exit Sub
                    End If

                    ' The engine is looked up by the DB engine name configured for
                    ' grpShipmentTarget, and a missing controller or engine stops before any
                    ' transaction opens; dbDelData and dbUpdData then run in one transaction, and
                    ' a False from either rolls back both.
                    Dim MyEngine As IT2DBEngine.clsBaseEngine = Info.DBECTL.getEngine(scr.getMainDBEngineName_G(Me.grpShipmentTarget.Name))

                    If IsNothing(MyEngine) Then
                        MsgBox("更新処理にてDBエラーが発生しました", MsgBoxStyle.Exclamation Or MsgBoxStyle.OkOnly, Me.Text)
                        Exit Sub
                    End If

                    ' トランザクション開始(DB)
                    MyEngine.engineTransStart()

                    '梱包結果より削除データがあれば更新
                    If dbDelData(MyEngine) = False Then
                        ' ロールバック
                        MyEngine.engineTransRollBack()

                        MsgBox("更新処理にてDBエラーが発生しました", MsgBoxStyle.Exclamation Or MsgBoxStyle.OkOnly, Me.Text)
                        Exit Sub
                    End If

                    '梱包確定リストを更新
                    If dbUpdData(MyEngine) = False Then
                        ' ロールバック
                        MyEngine.engineTransRollBack()

                        MsgBox("更新処理にてDBエラーが発生しました", MsgBoxStyle.Exclamation Or MsgBoxStyle.OkOnly, Me.Text)
                        Exit Sub
                    End If

                    ' コミット(DB)
                    MyEngine.engineTransCommit()

                    ' After the commit, the pending state is reset before Close so
                    ' DataFixEditCheck passes without asking about unconfirmed deletes.
                    blnDelFlg = False
                    DelPlanDataSet.Tables(0).Clear()
                    DelPlanDataSet.AcceptChanges()

                    ListRowNo = -1
                    rbPosition = 0
                    MsgBox("確定しました", MsgBoxStyle.Information Or MsgBoxStyle.OkOnly, Me.Text)
                    Me.Close()

                    '削除ボタン押下時
                Case 1
                    '選択されていない場合ERR
                    If ListRowNo < 0 Then
                        MsgBox("削除対象のデータを選択して下さい", MsgBoxStyle.Information Or MsgBoxStyle.OkOnly, Me.Text)
                        Exit Sub
                    End If

                    ' ListRowNo is one-based, with -1 meaning no selection, hence the -1 offsets
                    ' below; blnDelFlg records that unconfirmed deletes exist, for
                    ' DataFixEditCheck and the release button.
                    blnDelFlg = True

                    ' setHandleOff and setHandleOn bracket the changes to rows, radio buttons and
                    ' paging.
                    setHandleOff()

                    '削除情報をハシゴ
                    delRow = DelPlanDataSet.Tables(0).NewRow
                    ' Values are copied by column position, which lines up because DelPlanDataSet
                    ' was cloned from ListDataSet.
                    For i = 0 To delRow.Table.Columns.Count - 1
                        delRow.Item(i) = ListDataRowAry(ListRowNo - 1).Item(i)
                    Next
                    DelPlanDataSet.Tables(0).Rows.Add(delRow)

                    '削除情報を元データより削除
                    dtList.Rows(ListRowNo - 1).Delete()
                    ' Accepting right after Delete removes the row from the table outright, so
                    ' later indexes shift down and no deleted entry stays behind.
                    dtList.AcceptChanges()

                    '全てのラジオボタンを選んでない状態にする
                    For Each obj In Me.grpShipmentTarget.Controls
                        If obj.name.ToString.IndexOf("rdoColA") >= 0 Then
                            obj.checked = False
                        End If
                    Next

                    ' Paging is recomputed for the shorter list before the page is redrawn from
                    ' its first row, (page - 1) * 12; for example, page 2 starts at row 12.
                    setDelRowPaging()

                    setListShow((Me.txtPageNow.ValueText - 1) * 12)

                    setHandleOn()

                    ' The selection is cleared because the row it pointed to is gone.
                    ListRowNo = -1

                    '解除ボタン押下時
                Case 2
                    ' Release does nothing without pending deletes; otherwise it returns to page 1
                    ' and rebuilds ListDataSet and an empty DelPlanDataSet from
                    ' NonPack.dsAll_Select, which drops every pending delete.
                    If blnDelFlg Then
                        blnDelFlg = False
                        setHandleOff()

                        ListRowNo = -1
                        rbPosition = 0
                        txtPageNow.ValueText = 1

                        '画面データＩＮＩＴ
                        procRead_DelMode()

                        setPaging()
                        setHandleOn()
                    End If

            End Select

        Catch oExcept As Exception

            ' Any exception here, including one during the transaction, shows the message and
            ' disposes the form.
            MsgBox("確定・削除処理に失敗しました" & ControlChars.CrLf _
                   & oExcept.Message & ControlChars.CrLf _
                   & oExcept.StackTrace _
                  , MsgBoxStyle.Exclamation Or MsgBoxStyle.OkOnly _
                  , Me.Text)

            Me.Dispose()
        End Try
    End Sub

    '''=========================================================================
    ''' <summary>
    ''' ツールボタン押下時処理(梱包ボリューム処理選択画面)
    ''' </summary>
    ''' <param name="button"></param>
    ''' <remarks></remarks>
    '''=========================================================================
    Private Sub procNewModeToolBer(ByVal button As Integer)

        Dim MyEngine As IT2DBEngine.clsBaseEngine

        Dim paraStrNow As String = DateTime.Now.ToString
        ' One timestamp in yyyy/MM/dd HH:mm:ss form is taken once and passed to both write steps,
        ' so every row written by this confirm carries the same time.
        paraStrNow = Format(DateTime.Now, "yyyy/MM/dd HH:mm:ss")

        If IsNothing(Info.DBECTL) Then
            MsgBox("更新処理にてDBエラーが発生しました", MsgBoxStyle.Exclamation Or MsgBoxStyle.OkOnly, Me.Text)
            Exit Sub
        End If

        MyEngine = Info.DBECTL.getEngine(scr.getMainDBEngineName_G(Me.grpShipmentTarget.Name))

        If IsNothing(MyEngine) Then
            MsgBox("更新処理にてDBエラーが発生しました", MsgBoxStyle.Exclamation Or MsgBoxStyle.OkOnly, Me.Text)
            Exit Sub
        End If

        ' トランザクション開始(DB)
        MyEngine.engineTransStart()

        ' Package rows are written first and the order-ship list second, in one transaction; a
        ' False from either rolls back both and leaves the in-memory flags untouched, so the user
        ' can try again.
        If dbInsDataNP(MyEngine, paraStrNow) = False Then
            ' ロールバック
            MyEngine.engineTransRollBack()

            MsgBox("更新処理にてDBエラーが発生しました", MsgBoxStyle.Exclamation Or MsgBoxStyle.OkOnly, Me.Text)
            Exit Sub
        End If

        If dbInsDataOL(MyEngine, paraStrNow) = False Then
            ' ロールバック
            MyEngine.engineTransRollBack()

            MsgBox("更新処理にてDBエラーが発生しました", MsgBoxStyle.Exclamation Or MsgBoxStyle.OkOnly, Me.Text)
            Exit Sub
        End If

        ' コミット(DB)
        MyEngine.engineTransCommit()

        ' After the commit, new and updated rows lose their edit flag and old package number so
        ' they are not written again; rows flagged as deleted keep their flag.
        For Each fixRow As DataRow In NonPack.dsNonPackInfo.Tables(0).Select(scr.getExtraValue("EDIT_FLG") & " = '" & c_NEW & "' or " & _
                                                                             scr.getExtraValue("EDIT_FLG") & " = '" & c_UPDATE & "'")
            fixRow.Item(scr.getExtraValue("EDIT_FLG")) = DBNull.Value
            fixRow.Item(scr.getExtraValue("OLD_PACKAGE_NO")) = DBNull.Value
        Next

        MsgBox("確定しました", MsgBoxStyle.Information Or MsgBoxStyle.OkOnly, Me.Text)
        NonPack.bEditDataFlg = False
        ' Mode 9 lets DataFixEditCheck pass silently when Close runs next.
        NonPack.intSelectMode = 9
        Me.Close()

    End Sub

    '''=========================================================================
    ''' <summary>
    ''' 梱包情報の確定登録処理
    ''' </summary>
    ''' <param name="MyEngine"></param>
    ''' <param name="paraStrNow"></param>
    ''' <remarks></remarks>
    '''=========================================================================
    Private Function dbInsDataNP(ByRef MyEngine As IT2DBEngine.clsBaseEngine, ByVal paraStrNow As String) As Boolean

        Dim strAddDate As String = Nothing

        Try
            Dim hashKey As IT2CommonLib.IT2EXHashTable
            Dim sqlEdit As New IT2DBEngine.clsSQLEdit
            Dim strSQL As String
            Dim editRows As DataRow()
            Dim insRow As DataRow
            Dim dsIns As New DataSet

            ' dsIns has the schema of dsNonPackInfo without the three work columns, so the
            ' generated insert carries only table columns.
            dsIns = NonPack.dsNonPackInfo.Clone()
            For Each c As String In New String() {"OLD_PACKAGE_NO", "EDIT_FLG", "CHECK"} : dsIns.Tables(0).Columns.Remove(c) : Next   '作業列（np_AddColumn）は表に無い

            '追加・修正・削除データを抽出
            editRows = NonPack.dsNonPackInfo.Tables(0).Select(scr.getExtraValue("EDIT_FLG") & " = '" & c_NEW & "' or " & _
                                                              scr.getExtraValue("EDIT_FLG") & " = '" & c_UPDATE & "' or " & _
                                                              scr.getExtraValue("EDIT_FLG") & " = '" & c_DELETE & "'")

            ' Each flagged row is handled in turn: update and delete first remove the stored row,
            ' then update and new insert the current one, so an update is carried out as a delete
            ' plus an insert.
            For r = 0 To editRows.Length - 1

                '修正・削除の場合は既存データを削除
                If editRows(r).Item(scr.getExtraValue("EDIT_FLG")) = c_UPDATE Or _
                   editRows(r).Item(scr.getExtraValue("EDIT_FLG")) = c_DELETE Then

                    If editRows(r).Item(scr.getExtraValue("EDIT_FLG")) = c_UPDATE Then
                        ' The original ADD_DATE is saved before the delete so the re-inserted row
                        ' keeps it.
                        strAddDate = editRows(r).Item(scr.getExtraValue("ADD_DATE"))
                    End If

                    hashKey = New IT2CommonLib.IT2EXHashTable
                    hashKey.Add(scr.getExtraValue("PACKING_INDEX"), editRows(r).Item(scr.getExtraValue("PACKING_INDEX")))
                    ' When the package number was changed, OLD_PACKAGE_NO holds the number stored
                    ' in the table, so the delete key uses it; otherwise PACKAGE_NO is still the
                    ' stored value. The key is PACKING_INDEX plus that number.
                    If editRows(r).Item(scr.getExtraValue("OLD_PACKAGE_NO")) Is DBNull.Value Then
                        hashKey.Add(scr.getExtraValue("PACKAGE_NO"), editRows(r).Item(scr.getExtraValue("PACKAGE_NO")))
                    Else
                        hashKey.Add(scr.getExtraValue("PACKAGE_NO"), editRows(r).Item(scr.getExtraValue("OLD_PACKAGE_NO")))
                    End If

                    strSQL = Nothing
                    strSQL = sqlEdit.makeSelectDs2DeleteSQL(NonPack.dsNonPackInfo, hashKey, "")

                    ' executeSQL returning more than 0 is treated as failure, and the caller rolls
                    ' back.
                    If MyEngine.executeSQL(strSQL) > 0 Then
                        Return False
                    End If
                End If

                '追加・修正の場合はデータを登録
                If editRows(r).Item(scr.getExtraValue("EDIT_FLG")) = c_UPDATE Or _
                   editRows(r).Item(scr.getExtraValue("EDIT_FLG")) = c_NEW Then

                    ' Updated rows get the saved ADD_DATE and UP_DATE set to now, new rows get
                    ' ADD_DATE set to now, and both get SHIPFIX_DATE set to now; these changes are
                    ' written into dsNonPackInfo itself.
                    If editRows(r).Item(scr.getExtraValue("EDIT_FLG")) = c_UPDATE Then
                        editRows(r).Item(scr.getExtraValue("ADD_DATE")) = strAddDate
                        editRows(r).Item(scr.getExtraValue("UP_DATE")) = paraStrNow
                    Else
                        editRows(r).Item(scr.getExtraValue("ADD_DATE")) = paraStrNow
                    End If

                    editRows(r).Item(scr.getExtraValue("SHIPFIX_DATE")) = paraStrNow

                    insRow = dsIns.Tables(0).NewRow
                    ' The copy goes by column position, so the columns left in dsIns must sit at
                    ' the same indexes in dsNonPackInfo; this holds while the three removed
                    ' columns come after all the others.
                    For u = 0 To insRow.Table.Columns.Count - 1
                        insRow.Item(u) = editRows(r).Item(u)
                    Next
                    dsIns.Tables(0).Rows.Add(insRow)

                    strSQL = Nothing
                    strSQL = sqlEdit.makeSelectDs2InsertSQL(dsIns, 0)
                    ' Clearing after each insert keeps dsIns at one row, so each statement covers
                    ' only the current row.
                    dsIns.Tables(0).Clear()

                    If MyEngine.executeSQL(strSQL) > 0 Then
                        Return False
                    End If
                End If
            Next

            Return True

        Catch oExcept As Exception

            MsgBox("確定処理に失敗しました" & ControlChars.CrLf _
                   & oExcept.Message & ControlChars.CrLf _
                   & oExcept.StackTrace _
                   , MsgBoxStyle.Exclamation Or MsgBoxStyle.OkOnly _
                   , Me.Text)

            ' On an exception the form is disposed and False is returned, so the caller rolls
            ' back.
            Me.Dispose()
        End Try

        Return False

    End Function

    '''=========================================================================
    ''' <summary>
    ''' 受注出荷リストの確定更新処理
    ''' </summary>
    ''' <param name="MyEngine"></param>
    ''' <param name="paraStrNow"></param>
    ''' <remarks></remarks>
    '''=========================================================================
    Private Function dbInsDataOL(ByRef MyEngine As IT2DBEngine.clsBaseEngine, ByVal paraStrNow As String) As Boolean

        Dim hashOption As IT2CommonLib.IT2EXHashTable = Nothing

        Try
            Dim hashWhere As New IT2CommonLib.IT2EXHashTable
            Dim hashSet As New IT2CommonLib.IT2EXHashTable
            Dim sqlEdit As New IT2DBEngine.clsSQLEdit
            Dim strSQL As String
            Dim strKey As String
            Dim objValue As Object
            ' Every row of dtFixListSQL is written, not the deduplicated dtFixList shown on
            ' screen.
            Dim listRows As DataRow() = NonPack.dtFixListSQL.Select()

            For s = 0 To listRows.Length - 1

                '更新項目
                hashSet = New IT2CommonLib.IT2EXHashTable
                ' Rows whose SHIPFIX_FLG is the string "TRUE" get their packing index and the
                ' confirm time; any other value sets both columns to DBNull.
                If listRows(s).Item(scr.getExtraValue("SHIPFIX_FLG")) = "TRUE" Then
                    strKey = scr.getExtraValue("OLPACKING_INDEX")
                    objValue = listRows(s).Item(scr.getExtraValue("OLPACKING_INDEX"))
                    hashSet.Add(strKey, objValue)
                    hashSet.Add(scr.getExtraValue("OLSHIPFIX_DATE"), paraStrNow)
                Else
                    hashSet.Add(scr.getExtraValue("OLPACKING_INDEX"), DBNull.Value)
                    hashSet.Add(scr.getExtraValue("OLSHIPFIX_DATE"), DBNull.Value)
                End If

                '更新条件
                hashWhere = New IT2CommonLib.IT2EXHashTable
                ' The date column in the condition depends on the process date name: c_FINL_DATE
                ' selects OLFINL_DELV_DATE and anything else selects OLCORRECT_DIRCT_DELV_DATE;
                ' Int rounds sProc_Date down to a whole number.
                If NonPack.sProc_Date_Name <> scr.getExtraValue("c_FINL_DATE") Then
                    hashWhere.Add(scr.getExtraValue("OLCORRECT_DIRCT_DELV_DATE"), Int(NonPack.sProc_Date))
                Else
                    hashWhere.Add(scr.getExtraValue("OLFINL_DELV_DATE"), Int(NonPack.sProc_Date))
                End If
                hashWhere.Add(scr.getExtraValue("OLCHAIN_CD"), Info.CHAIN_CODE)
                hashWhere.Add(scr.getExtraValue("OLBUYER_CD"), Info.CHAIN_CODE)
                ' txtColC, txtColD and txtColE narrow the condition only when the row has a value,
                ' so a DBNull leaves that column unrestricted.
                If listRows(s).Item(scr.getGroupBindDBColumnName("txtColC")) IsNot DBNull.Value Then
                    hashWhere.Add(scr.getGroupBindDBColumnName("txtColC"), CodeListValue_String(listRows(s).Item(scr.getGroupBindDBColumnName("txtColC"))))
                End If
                If listRows(s).Item(scr.getGroupBindDBColumnName("txtColD")) IsNot DBNull.Value Then
                    hashWhere.Add(scr.getGroupBindDBColumnName("txtColD"), CodeListValue_String(listRows(s).Item(scr.getGroupBindDBColumnName("txtColD"))))
                End If
                If listRows(s).Item(scr.getGroupBindDBColumnName("txtColE")) IsNot DBNull.Value Then
                    hashWhere.Add(scr.getGroupBindDBColumnName("txtColE"), CodeListValue_String(listRows(s).Item(scr.getGroupBindDBColumnName("txtColE"))))
                End If
                hashWhere.Add(scr.getExtraValue("OLCLAIM_CD"), Info.USER_CODE)
                hashWhere.Add(scr.getExtraValue("OLSELLER_CD"), NonPack.pSellerCd)
                hashWhere.Add(scr.getExtraValue("TRADE_NUMBER"), listRows(s).Item(scr.getExtraValue("TRADE_NUMBER")))

                strSQL = Nothing
                MyEngine.makeDataRowUpdate(listRows(s), "ORDERSHIP_LIST_UPDATE")
                ' hashOption stays Nothing for every row.
                strSQL = sqlEdit.makeSQLUpdate(listRows(s), hashSet, hashWhere, hashOption, "")

                ' As in dbInsDataNP, a count over 0 from executeSQL stops the loop and makes the
                ' caller roll back.
                If MyEngine.executeSQL(strSQL) > 0 Then
                    Return False
                End If
            Next

            Return True

        Catch oExcept As Exception

            MsgBox("確定処理に失敗しました" & ControlChars.CrLf _
                   & oExcept.Message & ControlChars.CrLf _
                   & oExcept.StackTrace _
                   , MsgBoxStyle.Exclamation Or MsgBoxStyle.OkOnly _
                   , Me.Text)

            Me.Dispose()
        End Try

        Return False

    End Function

End Class
