' A form for editing a grid of seller rows held in DataSet1, which it shares with the caller
' through the ByRef DataSet in the full constructor. On the first open (count "0") gridSet fills
' the grid: in UPDATE mode from the database, in NEW mode with two rows, the first seeded from the
' passed seller values. On later opens it rebinds the passed set and adds a blank row. A snapshot
' taken after setup is copied back on close unless the Setting button passed its checks, so the
' caller's DataSet keeps edits only when they are confirmed. The Down key appends a row once
' required cells are filled, and each row's delete cell removes that row.
Imports IT2ScreenCtl.clsScreenCtl

Imports GrapeCity.Win.MultiRow

Public Class FrmV7TwoOrMoreSellerMaster

    '-------------------------------------------------------------------------------
    '   共通領域
    '-------------------------------------------------------------------------------

    Private Const c_MRDataGridName As String = "MrTmpl_List3"       ' MultiRowのデータグリッドのname属性
    ''' <summary>
    ''' Base name of the screen XML that MakeInitDisplay loads from the chain XML folder, e.g.
    ''' DISP_FrmV7TwoOrMoreSellerMaster.xml.
    ''' </summary>
    Private Const c_DISPLAY_ID As String = "DISP_FrmV7TwoOrMoreSellerMaster"
    Private Const c_DISPLAY_NAME As String = "FrmV7TwoOrMoreSellerMaster"

    ''' <summary>
    ''' Shared session object supplying the DB engine, chain and user codes, XML folder and the
    ''' process history log; set by the constructors that take it.
    ''' </summary>
    Private Info As IT2ShareInfo.clsShareInfo

    ''' <summary>
    ''' Screen controller built in MakeInitDisplay; gridSet and the check routines all depend on it,
    ''' so it must exist before they run.
    ''' </summary>
    Private scr As IT2ScreenCtl.clsScreenCtl

    Private dbeCtl As IT2DBEngine.clsDBEngineCtl

    ''' <summary>
    ''' Rows fetched for UPDATE mode by gridSet and then bound into DataSet1 by setListShow.
    ''' </summary>
    Private ListDataDataRowAry() As System.Data.DataRow
    Private ListWHash As IT2CommonLib.IT2EXHashTable

    ''' <summary>
    ''' Set only after the Setting button's checks all pass; Form1_Closing restores the snapshot
    ''' while it is still False.
    ''' </summary>
    Private btnSettingFlg As Boolean = False

    ''' <summary>
    ''' Copy of DataSet1 taken at the end of gridSet, including any blank rows added there; used to
    ''' undo edits on a cancelled close.
    ''' </summary>
    Private dataSet1Copy As DataSet

    ''' <summary>
    ''' "UPDATE" or "NEW"; gridSet reads it only when strCnt is "0".
    ''' </summary>
    Private strMode As String = String.Empty
    Private strSellerCD As String = String.Empty
    Private strSellerGLN As String = String.Empty
    Private strSellerNMKanji As String = String.Empty
    Private strSellerNMKana As String = String.Empty
    ''' <summary>
    ''' "0" marks the first open, where gridSet builds the rows; any other value reuses the DataSet
    ''' passed in by the caller.
    ''' </summary>
    Private strCnt As String = String.Empty

    Private DetailCtlFlg As Boolean = False

    ''' <summary>
    ''' Template held before scr.setMultiRow is given it, so the grid layout comes from the designer
    ''' template.
    ''' </summary>
    Private MyDefaultTemplate As GrapeCity.Win.MultiRow.Template

    '-------------------------------------------------------------------------------
    '   開始・終了
    '-------------------------------------------------------------------------------
    Public Sub New()
        '-----------------------------------
        ' 20220905 エラー修正Snow14244 InitializeComponent()の呼び出しが先頭出ない。最初に呼んでおく。
        '-----------------------------------
        InitializeComponent()

    End Sub
    ''' <summary>
    ''' Takes only the shared info; DataSet1 keeps the form's own set and the mode stays empty, so
    ''' gridSet adds no rows.
    ''' </summary>
    Public Sub New(ByRef paraInfo As IT2ShareInfo.clsShareInfo)
        '-----------------------------------
        ' 20220905 エラー修正Snow14244 InitializeComponent()の呼び出しが先頭出ない。最初に呼んでおく。
        '-----------------------------------
        InitializeComponent()
        Info = paraInfo
    End Sub
    ''' <summary>
    ''' Main entry: ds is ByRef, so on a first open the caller receives this form's DataSet1 object,
    ''' and on later opens the form works on the caller's object directly.
    ''' </summary>
    Public Sub New(ByRef paraInfo As IT2ShareInfo.clsShareInfo, ByRef ds As DataSet, ByVal Mode As String, ByVal SellerCD As String, ByVal SellerGLN As String, ByVal SellerNMKanji As String, ByVal SellerNMKana As String, ByVal cnt As String)
        '-----------------------------------
        ' 20220829 エラー修正Snow14244 InitializeComponent()の呼び出しが先頭出ない。最初に呼んでおく。
        '-----------------------------------
        InitializeComponent()

        Info = paraInfo
        strMode = Mode
        strSellerCD = SellerCD
        strSellerGLN = SellerGLN
        strSellerNMKanji = SellerNMKanji
        strSellerNMKana = SellerNMKana
        strCnt = cnt

        ' First open hands the form's set out; otherwise the caller's set replaces DataSet1, so
        ' both names point at the same DataSet.
        If cnt = "0" Then
            ds = DataSet1
        Else
            DataSet1 = ds
        End If

    End Sub

    ''' <summary>
    ''' Builds the screen when the form loads; any failure is shown with its stack trace, logged at
    ''' level 9 and the form is disposed.
    ''' </summary>
    Protected Overrides Sub OnLoad(ByVal e As System.EventArgs)

        Try
            MakeInitDisplay()

        Catch ex As Exception

            MsgBox("画面の作成に失敗しました" & vbCrLf & ex.Message & vbCrLf & ex.StackTrace, MsgBoxStyle.Critical, Me.Text)
            Info.setProcHistory("利用会社マスタ", "画面作成エラー", 9)
            MyBase.Dispose()

        End Try

    End Sub

    ''' <summary>
    ''' Order matters: the controller and its XML must be loaded and the grid bound to table 0
    ''' before gridSet uses scr's extra values and grid settings.
    ''' </summary>
    Private Sub MakeInitDisplay()

        Try
            '画面制御初期化
            scr = New IT2ScreenCtl.clsScreenCtl(Info.DBECTL, Info.CHAIN_CODE, Info.USER_CODE)

            ' The XML path is the chain XML folder plus the display ID and ".xml".
            scr.initScreen(System.IO.Path.Combine(Info.DIR_CHAIN_XML, c_DISPLAY_ID + ".xml"))

            Me.Text = scr.getMyTitle

            '初期処理

            '  -- MultiRowテンプレート初期処理 --

            ' 現在のMultiRowテンプレート保存
            MyDefaultTemplate = GcMultiRow1.Template

            'グリッド初期表示
            '    スクリーン制御クラス.マルチロウ作成(GVコントロール例,マルチロウコントロール,マルチロウテンプレート, _
            '                                         DataSet.Table(0),抽出データDataSet.Table(0))
            scr.setMultiRow(Me.GcMultiRow1, MyDefaultTemplate, Me.DataSet1.Tables(0), c_MRDataGridName)

            gridSet()

            ' Logs a successful start at level 0, against the title taken from the XML.
            Info.setProcHistory(Me.Text, "画面開始", 0)

        Catch ex As Exception

            Throw (ex)

        End Try

    End Sub
    ''' <summary>
    ''' Fills DataSet1 according to strCnt and strMode, rebinds the grid after each added row,
    ''' labels the new rows' cell 0 with the delete caption, then takes the snapshot used by
    ''' Form1_Closing.
    ''' </summary>
    Private Sub gridSet()

        Try

            If strCnt = "0" Then
                '更新・一覧の場合
                If strMode.Equals("UPDATE") Then

                    '抽出条件
                    Dim whereHash As New IT2CommonLib.IT2EXHashTable

                    ' Keys of the filter come from the screen XML's extra values, so the column
                    ' names live in configuration rather than here.
                    whereHash.Add(scr.getExtraValue("CHAIN_CD"), Info.CHAIN_CODE)

                    ' With CHAIN_USER_CD_MODE 1 the user code filter is the seller GLN; any other
                    ' value uses the seller code.
                    If Info.CHAIN_USER_CD_MODE = 1 Then
                        whereHash.Add(scr.getExtraValue("USER_CD"), strSellerGLN)

                    Else
                        whereHash.Add(scr.getExtraValue("USER_CD"), strSellerCD)
                    End If

                    whereHash.Add(scr.getExtraValue("where_column2"), strSellerGLN)
                    whereHash.Add(scr.getExtraValue("where_column1"), strSellerCD)

                    scr.setGridDBData(c_MRDataGridName)
                    ' Reads rows for this chain and seller into ListDataDataRowAry, which
                    ' setListShow then binds into table 0.
                    scr.getGridDBDataRowAry(ListDataDataRowAry, c_MRDataGridName, whereHash, True)

                    'リストにデータを表示
                    Call setListShow(0)

                    'データセットに1件追加
                    Me.DataSet1.Tables(0).Rows.Add(New Object() {})

                    ' A blank row is appended after the fetched rows so there is always an empty
                    ' line to type into; e.g. three fetched rows give a fourth blank one at index
                    ' 3.
                    GcMultiRow1.DataSource = Me.DataSet1

                    GcMultiRow1(Me.DataSet1.Tables(0).Rows.Count - 1, 0).Value = "削除"

                End If

                '新規の場合

                If strMode.Equals("NEW") Then

                    'データセットに1件追加
                    Me.DataSet1.Tables(0).Rows.Add(New Object() {})

                    'データセットに1件追加
                    Me.DataSet1.Tables(0).Rows.Add(New Object() {})

                    ' Columns 2 to 5 of the first row take seller code, GLN, kanji name and kana
                    ' name; the second row stays blank for input.
                    Me.DataSet1.Tables(0).Rows(0)(2) = strSellerCD
                    Me.DataSet1.Tables(0).Rows(0)(3) = strSellerGLN
                    Me.DataSet1.Tables(0).Rows(0)(4) = strSellerNMKanji
                    Me.DataSet1.Tables(0).Rows(0)(5) = strSellerNMKana

                    GcMultiRow1.DataSource = Me.DataSet1

                    GcMultiRow1(0, 0).Value = "削除"
                    GcMultiRow1(1, 0).Value = "削除"

                End If

            Else
                ' Reopened case: the existing rows are shown as they are; a blank row is added
                ' only when the last row's column 1 holds a value.
                GcMultiRow1.DataSource = Me.DataSet1

                If Not IsDBNull(GcMultiRow1(GcMultiRow1.RowCount - 1, 1).Value) Then

                    'データセットに1件追加
                    Me.DataSet1.Tables(0).Rows.Add(New Object() {})
                    GcMultiRow1.DataSource = Me.DataSet1

                    GcMultiRow1(GcMultiRow1.RowCount - 1, 0).Value = "削除"

                End If

            End If

            GcMultiRow1.Select()

            ' Snapshot taken after the blank rows are added, so a cancelled close brings those
            ' rows back too.
            dataSet1Copy = DataSet1.Copy

        Catch ex As Exception

            Throw (ex)

        End Try

    End Sub
    ''' <summary>
    ''' Binds the fetched rows into table 0; with no rows it only shows a "no data" message and
    ''' leaves the table unchanged.
    ''' </summary>
    Private Sub setListShow(ByVal TopDataRowNo As Integer)

        Try

            If Me.ListDataDataRowAry.Length = 0 Then
                MsgBox("該当データがありません", MsgBoxStyle.Information, Me.Text)
            Else

                scr.setGirdDataBind(c_MRDataGridName, Me.DataSet1.Tables(0), ListDataDataRowAry)

            End If

        Catch ex As Exception
            Throw (ex)

        End Try

    End Sub

    Private Sub btnBack_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click

        Try
            ' *** 終了処理

            Me.Close()

        Catch ex As Exception

            MsgBox("画面の終了に失敗しました" & vbCrLf & ex.Message & vbCrLf & ex.StackTrace, MsgBoxStyle.Critical, Me.Text)
        End Try

    End Sub
    '------------------------------------------------------------------------------
    '   入力チェック
    '-------------------------------------------------------------------------------
    Private Function Grid_HisuChk() As Boolean
        'MultiRowの必須入力チェック

        '戻り値：正常の場合はTrue、異常の場合はFalse

        Try

            Dim ArrayErrMsg As Collections.ArrayList = scr.checkInputMultiRowMustBe(GcMultiRow1, c_MRDataGridName)

            If ArrayErrMsg.Count > 0 Then
                MsgBox(ArrayErrMsg(0), MsgBoxStyle.Exclamation, Me.Text)
                Return False
            End If

            Grid_HisuChk = True

        Catch ex As Exception

            Throw (ex)

        End Try

    End Function
    ''' <summary>
    ''' Down appends a new row, but only when every required cell already passes; otherwise the
    ''' first error is shown and no row is added.
    ''' </summary>
    Private Sub Grid_KeyDown_Event(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles GcMultiRow1.KeyDown
        '===============================================================================
        '   機能     : フォームのキー入力処理
        '
        '   機能説明 : Downキーが押されたらデータセットに１行追加する

        Try

            ' Key preview is turned off while the handler works and turned back on at the end of
            ' the normal path.
            Me.KeyPreview = False

            Select Case e.KeyCode

                ' Downキーでデータセットを１件追加

                Case Keys.Down
                    Dim ArrayErrMsg As Collections.ArrayList = scr.checkInputMultiRowMustBe(GcMultiRow1, c_MRDataGridName)

                    If ArrayErrMsg.Count > 0 Then
                        MsgBox(ArrayErrMsg(0), MsgBoxStyle.Exclamation, Me.Text)
                        Exit Sub

                    Else
                        'データセットに1件追加
                        Me.DataSet1.Tables(0).Rows.Add(New Object() {})
                        GcMultiRow1.DataSource = Me.DataSet1
                        ' The new row is the last one, so its index is Rows.Count - 1; its cell 0
                        ' gets the delete caption like the other rows.
                        GcMultiRow1(Me.DataSet1.Tables(0).Rows.Count - 1, 0).Value = "削除"
                    End If

            End Select

            Me.KeyPreview = True
        Catch ex As Exception

            MsgBox("画面処理に失敗しました" & vbCrLf & ex.Message & vbCrLf & ex.StackTrace, MsgBoxStyle.Critical, Me.Text)

        End Try

    End Sub
    ' MultiRow行削除セル実行処理
    Private Sub GcMultiRow1_CellContentClick(ByVal sender As Object, ByVal e As GrapeCity.Win.MultiRow.CellEventArgs) Handles GcMultiRow1.CellContentClick

        Try
            ' 対象セルのみ処理実行
            'データカラムの[Cell1]は削除ボタン
            If e.CellName = "Btn_Cell1" Then

                If Me.DataSet1.Tables(0).Rows.Count > 1 Then

                    If GcMultiRow1.ValidateError Then
                        MsgBox("入力項目にエラーがあるため[削除]処理は行えません" & _
                                vbCrLf & "エラー項目を修正してください", MsgBoxStyle.Exclamation, Me.Text)
                        Exit Sub
                    End If

                    '選択した行を削除
                    Me.DataSet1.Tables(0).Rows(e.RowIndex).Delete()

                    '行が削除された情報をデータセットに反映
                    Me.DataSet1.Tables(0).AcceptChanges()

                End If
            End If

        Catch ex As Exception
            MsgBox("画面処理に失敗しました" & vbCrLf & ex.Message & vbCrLf & ex.StackTrace, MsgBoxStyle.Critical, Me.Text)
        End Try

    End Sub
    '画面クローズ時の処理
    Private Sub Form1_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.Closing
        Try
            If btnSettingFlg = False Then

                ' Clear empties all tables of the set; only table 0 is refilled from the snapshot.
                DataSet1.Clear()

                For cnt As Integer = 0 To dataSet1Copy.Tables(0).Rows.Count - 1
                    DataSet1.Tables(0).ImportRow(dataSet1Copy.Tables(0).Rows(cnt))
                Next

            End If
        Catch ex As Exception
            MsgBox("画面の終了に失敗しました" & vbCrLf & ex.Message & vbCrLf & ex.StackTrace, MsgBoxStyle.Critical, Me.Text)
        End Try

    End Sub

    ''' <summary>
    ''' Confirms the edits: drops a trailing blank row, runs the required, code and GLN checks in
    ''' that order, then the grid's own validation, and closes only when all pass.
    ''' </summary>
    Private Sub btnSetting_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSetting.Click

        Try
            '------------グリッドの空白行の行削除------------------------------------------
            Call DataNullRowCheck(Me.DataSet1.Tables(0).Rows.Count - 1)

            '------------------------入力チェック------------------------
            If Me.Grid_HisuChk() = False Then
                Exit Sub
            End If

            If Me.Grid_SellCdChk() = False Then
                Exit Sub
            End If

            If Me.Grid_SellGLNChk() = False Then
                Exit Sub
            End If
            '------------------------------------------------------------------------

            If GcMultiRow1.ValidateError Then
                MsgBox("入力エラーが存在します" & vbCrLf & "エラー箇所を修正してください", MsgBoxStyle.Exclamation, Me.Text)
                Exit Sub
            End If

            ' Set before Close so Form1_Closing keeps the edited rows instead of restoring the
            ' snapshot.
            btnSettingFlg = True

            Me.Close()

        Catch ex As Exception
            MsgBox("画面処理に失敗しました" & vbCrLf & ex.Message & vbCrLf & ex.StackTrace, MsgBoxStyle.Critical, Me.Text)
        End Try
    End Sub
    ''' <summary>
    ''' Removes the given row when every column except index 1 is null, and clears that row's
    ''' max-length errors on cells 1 and 2.
    ''' </summary>
    Private Sub DataNullRowCheck(ByVal rowindex As Integer)
        'データセットの空白行を削除する

        Try
            Dim allNullFlg As Boolean = True
            Dim dr As DataRow = Me.DataSet1.Tables(0).Rows(rowindex)
            ' Error key pattern for this row; e.g. row 3 gives "3:1:MAX_LENGTH" and
            ' "3:2:MAX_LENGTH".
            Dim maxLengthMsg As String = rowindex & ":{0}:MAX_LENGTH"

            For cnt As Integer = 0 To dr.ItemArray.Length - 1
                '２つ追加した場合、Move以外すべて値が入っていないとならないので、ここのコードは成立しない
                '一つ追加の場合、一つ目はMove以外すべて値が入っていないと成立しない
                If cnt <> 1 AndAlso Not dr.IsNull(cnt) Then
                    allNullFlg = False
                    Exit For
                End If
            Next

            If allNullFlg Then
                '削除する

                dr.Delete()
                '行が削除された情報をデータセットに反映
                Me.DataSet1.Tables(0).AcceptChanges()

                'エラーもクリア
                GcMultiRow1.ValidateErrorCells.Remove(String.Format(maxLengthMsg, "1"))
                GcMultiRow1.ValidateErrorCells.Remove(String.Format(maxLengthMsg, "2"))

            End If
        Catch ex As Exception
            Throw (ex)
        End Try

    End Sub
    ''' <summary>
    ''' Reports rows that share the same values in columns 2, 6 and 7 and lists each duplicated
    ''' column 2 value once.
    ''' </summary>
    Private Function Grid_SellCdChk() As Boolean
        '取引先コード重複チェック
        '戻り値：正常の場合はTrue、重複データ存在の場合はFalse

        Try

            Dim dupErr As New Collections.ArrayList

            Dim dupFlg As Boolean = False

            Dim code1 As String = DataSet1.Tables(0).Columns(2).ColumnName
            Dim code2 As String = DataSet1.Tables(0).Columns(6).ColumnName
            Dim code3 As String = DataSet1.Tables(0).Columns(7).ColumnName

            ' Filter template with the three column names; values are quoted and any single quote
            ' is doubled before being inserted.
            Dim selectStr As String = code1 & " = '{0}' AND " & _
                                    code2 & " = '{1}' AND " & _
                                    code3 & " = '{2}'"

            For Each dr As DataRow In DataSet1.Tables(0).Rows

                Dim cd As String = GetStringItem(dr, code1)

                ' A row always matches itself, so more than one match means a duplicate; e.g. two
                ' rows both holding "A01", "1" and "X" each return 2 matches, and "A01" is listed
                ' once.
                If DataSet1.Tables(0).Select(String.Format(selectStr, cd.Replace("'", "''"), GetStringItem(dr, code2).Replace("'", "''"), GetStringItem(dr, code3).Replace("'", "''"))).Length > 1 Then
                    dupFlg = True

                    If Not dupErr.Contains(cd) Then
                        dupErr.Add(cd)
                    End If

                End If

            Next

            If dupFlg Then
                Dim msg As String = "同一の取引先コード・枝番・出荷先コードは登録できません" & _
                                    vbCrLf & "重複している取引先コード：" & vbCrLf

                For Each o_err As String In dupErr
                    msg &= "[" & o_err & "]" & vbCrLf
                Next

                MsgBox(msg, MsgBoxStyle.Exclamation, Me.Text)

                Return False

            End If

            Grid_SellCdChk = True

        Catch ex As Exception

            Throw (ex)

        End Try

    End Function
    ''' <summary>
    ''' Reports rows sharing the same column 3 value (the column NEW mode fills with the seller
    ''' GLN), skipping the value "0".
    ''' </summary>
    Private Function Grid_SellGLNChk() As Boolean
        '取引先GLNチェック
        '戻り値：正常の場合はTrue、重複データ存在の場合はFalse

        Try

            Dim dupErr As New Collections.ArrayList

            Dim dupFlg As Boolean = False

            Dim code1 As String = DataSet1.Tables(0).Columns(3).ColumnName

            Dim selectStr As String = code1 & " = '{0}'"

            For Each dr As DataRow In DataSet1.Tables(0).Rows

                Dim cd As String = GetStringItem(dr, code1)

                ' Rows whose column 3 value is "0" are never counted as duplicates, so several of
                ' them may exist.
                If cd <> "0" Then
                    If DataSet1.Tables(0).Select(String.Format(selectStr, cd.Replace("'", "''"))).Length > 1 Then
                        dupFlg = True

                        If Not dupErr.Contains(cd) Then
                            dupErr.Add(cd)
                        End If

                    End If
                End If
            Next

            If dupFlg Then
                Dim msg As String = "同一の取引先ＧＬＮは登録できません" & _
                                    vbCrLf & "重複している取引先ＧＬＮ：" & vbCrLf

                For Each o_err As String In dupErr
                    msg &= "[" & o_err & "]" & vbCrLf
                Next

                MsgBox(msg, MsgBoxStyle.Exclamation, Me.Text)

                Return False

            End If

            Grid_SellGLNChk = True

        Catch ex As Exception

            Throw (ex)

        End Try

    End Function
    ''' <summary>
    ''' Returns the column as text, with DBNull turned into an empty string so the check routines
    ''' can build filters from it.
    ''' </summary>
    Private Function GetStringItem(ByVal dr As DataRow, ByVal colName As String) As String

        Try
            If IsDBNull(dr(colName)) Then
                Return String.Empty
            Else
                Return dr(colName).ToString
            End If

        Catch ex As Exception
            Throw (ex)
        End Try

    End Function

    '----------------------------------------------------------------------------
    '入力値エラー時の処理
    '----------------------------------------------------------------------------
    Private Sub gcMultiRow1_DataError(ByVal sender As Object, ByVal e As GrapeCity.Win.MultiRow.DataErrorEventArgs) Handles GcMultiRow1.DataError
        Try
            If GcMultiRow1.IsCurrentCellInEditMode Then
                MsgBox("入力された値は不正です", MsgBoxStyle.Exclamation, Me.Text)
                GcMultiRow1.CancelEdit()
            End If
        Catch ex As Exception

        End Try

    End Sub

End Class
