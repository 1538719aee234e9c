' Loads one head record and its detail rows into data sets, pads the detail rows to pages of nine,
' shows them, and writes edits from detail controls back into LocalDs. setDisplayShow drives the
' sequence: it detaches change handlers, resets the screen with DisplayInit, fills ListDr and
' LocalDs through getListData and getDetailData, binds rows with setDetailShow, and only then
' reattaches handlers. PROC_MODE picks the path: 0 builds blank rows for new input, while 1 and 2
' read existing rows and also show the head. DetailDrAry_Update maps a screen row to a LocalDs row
' through DetailRowNo, which setDetailShow sets.
Imports IT2CommonLib
Imports IT2DBEngine

Imports IT2DBctl
Imports IT2ScreenCtl
Imports IT2InOutCtl
Imports IT2ShareInfo
Imports System.Data.SqlClient


Partial Public Class FrmTradeTelephone
    Inherits frmBaseDetails

    ''' <summary>
    ''' Resets the screen so a new load starts with nothing recorded as changed and no record
    ''' buttons usable; head required-field marks are reapplied only when blnHeadShowFlg is on.
    ''' </summary>
    Public Overrides Sub DisplayInit()
        Try

            Call setKeyNoComboHandle(False) 'キーコンボボックス

            If blnHeadShowFlg Then
                scr.initInputMustBe(grpList.Controls)       'ヘッド部必須項目制御
            End If
            scr.initInputMustBe(grpDetails.Controls)       '明細部必須項目制御

            cboListColC.Items.Clear()
            cboListColD.Items.Clear()

            Call setPfixVisible(False)  'Pfix非表示
            Call setPagingOff()         'ページング無効
            ToolBar2.Enabled = False    ''CM特有
            Call setRecButtonEnabled(False)

            blnDataChange = False

        Catch ex As Exception
            ' Failures are shown with their stack trace and the form is closed rather than left
            ' half built, the same as in the other loading methods here.
            MsgBox("画面の作成に失敗しました(LIST表示失敗)" + vbCrLf + ex.Message + vbCrLf + ex.StackTrace, MsgBoxStyle.Exclamation, Me.Text)
            Me.Close()
        End Try
    End Sub


    ''' <summary>
    ''' 画面項目設定関数(明細ボタン押下時)
    ''' </summary>
    ''' <remarks></remarks>
    Public Overrides Sub setDisplayShow()
        Try

            ' Handlers come off first because the reset, the loads and the bindings below change
            ' control values, which would otherwise reach the change handlers; it also keeps
            ' setHandleOn, which adds without checking, from attaching a second copy.
            Call setHandleOff() '値変更時処理をOFF

            Call DisplayInit()

            'LIST画面項目に値設定
            Select Case PROC_MODE
                ' New-record mode: the head is a blank row, so setListShow is skipped and the
                ' detail area starts as empty numbered rows.
                Case 0
                    Call getListData()
                    Call getDetailData()    'データを明細用テーブルに格納

                    scr.setGroupObjectVisibleFlase(grpDetails.Name, intDetailMaxCount)

                    Call setDetailShow(0)

                    Call setScrollBar()

                    ' Handlers are attached before the single-item combos are auto-selected below,
                    ' so those selections reach the change handlers just as a user's pick would.
                    Call setHandleOn() '値変更時処理をON
                    Call setDetailHandleOn()
                    If Me.cboListColA.Items.Count = 1 Then
                        Me.cboListColA.SelectedIndex = 0
                    End If
                    If Me.cboListColC.Items.Count = 1 Then
                        Me.cboListColC.SelectedIndex = 0
                    End If
                    If Me.cboListColD.Items.Count = 1 Then
                        Me.cboListColD.SelectedIndex = 0
                    End If
                    If Me.cboListColE.Items.Count = 1 Then
                        Me.cboListColE.SelectedIndex = 0
                    End If
                    If Me.cboListColG.Items.Count = 1 Then
                        Me.cboListColG.SelectedIndex = 0
                    End If
                    If Me.cboListColK.Items.Count = 1 Then
                        Me.cboListColK.SelectedIndex = 0
                    End If
                    If Me.cboListColM.Items.Count = 1 Then
                        Me.cboListColM.SelectedIndex = 0
                    End If
                    If Me.cboListColO.Items.Count = 1 Then
                        Me.cboListColO.SelectedIndex = 0
                    End If

                    cboListCol1.Focus()

                ' Existing-record modes bind head and detail values before setHandleOn, so loaded
                ' values do not count as edits; blnDispErrFlg makes setDetailShow warn when no
                ' detail rows were found.
                Case 1, 2         '「削除」モード時
                    Call getListData()    'データを表示用テーブルに格納
                    Call setListShow()  'LIST画面項目に値設定

                    Call getDetailData()    'データを明細用テーブルに格納

                    blnDispErrFlg = True
                    Call setDetailShow(0)
                    Call setScrollBar()
                    Call setPaging()                '明細行数を表示

                    Call setHandleOn() '値変更時処理をON

                    Call setDetailHandleOn()

                    scr.setGroupObjectVisibleFlase(grpDetails.Name, intDetailMaxCount)

                    cboListCol1.Focus()

            End Select

        Catch ex As Exception
            MsgBox("画面の作成に失敗しました(LIST表示失敗)" + vbCrLf + ex.Message + vbCrLf + ex.StackTrace, MsgBoxStyle.Exclamation, Me.Text)
            Me.Close()
        End Try
    End Sub

#Region "明細 初期処理関連"
    ''' <summary>
    ''' 明細にデータをセット
    ''' </summary>
    ''' <remarks></remarks>
    Public Overrides Sub setDetailShow(ByVal dataRowNo As Integer)
        Try

            ' Gives LocalDs to the detail group and binds rows from dataRowNo; DetailRowNo keeps
            ' that start for DetailDrAry_Update.
            Call scr.setGroupDBDataSet(LocalDs, grpDetails.Name)        '(Pfixは含まない)

            Me.DetailRowNo = dataRowNo

            Call scr.setGroupObjectDataBind(grpDetails.Name, dataRowNo)        'データ展開

            ' The visible row count is the rows left after earlier pages of 9 and the scroll
            ' offset: with 12 rows, page 1 and ScrollBar.Value 1 it is 12 - 0 - 0 = 12; on page 2
            ' with Value 1 it is 12 - 9 - 0 = 3.
            Call scr.setGroupObjectVisibleFlase(grpDetails.Name, CInt((LocalDs.Tables(0).Rows.Count) - ((txtPageNow.ValueText - 1) * 9) - (ScrollBar.Value - 1)))        'データ展開
            If LocalDs.Tables(0).Rows.Count <> 0 Then
                ' cboDetailS is filled by hand: a null column selects the first item, otherwise
                ' the stored text is set. Screen row i reads LocalDs row dataRowNo + i - 1, and
                ' the loop exits after row 6, so at most six combos are filled.
                For i As Integer = 1 To CInt(intDetailMaxCount - ((txtPageNow.ValueText - 1) * 9))
                    If LocalDs.Tables(0).Rows(dataRowNo + i - 1).Item(scr.getGroupBindDBColumnName("cboDetailS")) Is System.DBNull.Value Then
                        CType(Me.cllDetail("cboDetailS" & i.ToString), IT2EXCcmbBox).SelectedIndex = 0
                    Else
                        CType(Me.cllDetail("cboDetailS" & i.ToString), IT2EXCcmbBox).Text = CType(LocalDs.Tables(0).Rows(dataRowNo + i - 1).Item(scr.getGroupBindDBColumnName("cboDetailS")), String)
                    End If
                    If i >= 6 Then Exit For
                Next
            End If

            If blnDispErrFlg Then
                If scr.getGroupDBDataCount(grpDetails.Name) <= 0 Then MsgBox("予期せぬエラーが発生しました。該当する明細情報が存在しません", MsgBoxStyle.Exclamation, Me.Text)

            End If

        Catch ex As Exception
            MsgBox("画面の作成に失敗しました(Detail表示失敗)" + vbCrLf + ex.Message + vbCrLf + ex.StackTrace, MsgBoxStyle.Exclamation, Me.Text)
            Me.Close()
        End Try
    End Sub

    Public Overrides Sub getListData()

        Try


            ' Builds the head condition from the grpWhere combos plus the key number combo, loads
            ' one head record with it, and keeps the condition in ListWHash.
            Dim WHash As New IT2EXHashTable     '条件Hash


            WHash = scr.getComboSQLWhere(grpWhere.Name) '検索ボックス内容Hash取得(コンボボックス)

            Call scr.setDBWhereHashWithComboBox(Me.cboKeyNo, WHash, "")

            'LIST情報を1レコード取得
            Call scr.setSingleDBData(grpList.Name, WHash)
            Me.ListWHash = WHash

            Select Case PROC_MODE
                Case 0
                    Call scr.getSingleDBDataSet(Me.tmpListDs, grpList.Name)     'LIST情報を画面に設定

                    ' NewRow only creates a detached row with the table's columns; Rows.Add
                    ' attaches it, so ListDr belongs to tmpListDs in new mode.
                    Me.ListDr = Me.tmpListDs.Tables(0).NewRow
                    Me.tmpListDs.Tables(0).Rows.Add(Me.ListDr)
                Case 1, 2

                    ' In modes 1 and 2 ListDr is the first fetched head record.
                    Call scr.getSingleDBDataRow(Me.ListDr, grpList.Name, 0)  'LIST情報を1レコード取得


            End Select

        Catch ex As Exception
            MsgBox("画面の作成に失敗しました(LISTデータ取得失敗)" + vbCrLf + ex.Message + vbCrLf + ex.StackTrace, MsgBoxStyle.Exclamation, Me.Text)
            Me.Close()
        End Try

    End Sub

    Public Overrides Sub getDetailData()
        Try
            'Detail情報を複数件取得
            Dim WHash As New IT2EXHashTable

            Dim ClsFuncMathematics As New ClsFuncMathematics
            Dim i As Integer

            ' Detail rows are selected by txtDetailKey through the group's bound key column; the
            ' condition is kept in DetailWHash.
            Call scr.setSingleBindDBWhere(grpDetails.Name, txtDetailKey.Text, WHash)

            Call scr.setGroupDBData(grpDetails.Name, WHash)  '複数レコード取得（Where付き）
            Me.DetailWHash = WHash

            Select Case Me.PROC_MODE

                Case 0   '新規モードのとき

                    Call scr.getGroupDBDataSet(Me.tmpDetailDs, grpDetails.Name)    '一行目を取得(CLONE作成用)
                    ' Clone copies only the table structure, so in new mode LocalDs holds just the
                    ' blank rows added below.
                    Me.LocalDs = Me.tmpDetailDs.Clone

                    ' Adds one blank row per slot up to intDetailMaxCount but exits after index 8,
                    ' so at most nine rows are made; each gets a two-digit txtNo when checkTxtNo
                    ' accepts its value, index 0 giving "01".
                    For i = 0 To Me.intDetailMaxCount - 1    '行インデックスが1起算のため

                        Call Me.addLocalDetailsDs()

                        If checkTxtNo(Me.LocalDs.Tables(0).Rows(i).Item(scr.getGroupBindDBColumnName("txtNo"))) Then
                            If (i + 1) < 10 Then
                                Me.LocalDs.Tables(0).Rows(i).Item(scr.getGroupBindDBColumnName("txtNo")) = "0" & CStr(i + 1)
                            Else
                                Me.LocalDs.Tables(0).Rows(i).Item(scr.getGroupBindDBColumnName("txtNo")) = CStr(i + 1)
                            End If
                        End If

                        If i >= 8 Then Exit For '１ページ目はここ

                    Next

                Case 1, 2         'Detail情報を複数件取得

                    Call scr.getGroupDBDataSet(Me.LocalDs, grpDetails.Name)    '一行目を取得

                    Dim Amari As Integer

                    ' Amari is the last row index of the page that has room after the data. With
                    ' RoundUp giving the next whole number, 10 rows give 2 * 9 - 1 = 17 and rows
                    ' 10 to 17 are added; an exact multiple such as 9 gives (1 + 1) * 9 - 1 = 17,
                    ' a whole empty page; 0 rows give 8, one empty page of nine.
                    If Me.LocalDs.Tables(0).Rows.Count Mod 9 = 0 Then
                        Amari = CInt((ClsFuncMathematics.RoundUp(CDec(Me.LocalDs.Tables(0).Rows.Count / 9), 0) + 1) * 9) - 1
                    Else
                        Amari = CInt((ClsFuncMathematics.RoundUp(CDec(Me.LocalDs.Tables(0).Rows.Count / 9), 0)) * 9) - 1
                    End If

                    ' Starting at the current row count keeps fetched rows untouched; only the
                    ' appended blank rows are numbered, index 9 getting "10" from the Else branch.
                    For i = Me.LocalDs.Tables(0).Rows.Count To Amari '行インデックスが1起算のため

                        ' The padding never goes past intDetailMaxCount rows, even when the
                        ' page end computed above is higher.
                        If Me.intDetailMaxCount <= i Then Exit For

                        Call Me.addLocalDetailsDs()

                        If checkTxtNo(Me.LocalDs.Tables(0).Rows(i).Item(scr.getGroupBindDBColumnName("txtNo"))) Then
                            If (i + 1) < 10 Then
                                Me.LocalDs.Tables(0).Rows(i).Item(scr.getGroupBindDBColumnName("txtNo")) = "0" & CStr(i + 1)
                            Else
                                Me.LocalDs.Tables(0).Rows(i).Item(scr.getGroupBindDBColumnName("txtNo")) = CStr(i + 1)
                            End If
                        End If

                    Next

            End Select


        Catch ex As Exception
            MsgBox("画面の作成に失敗しました(Detailデータ取得失敗)" + vbCrLf + ex.Message + vbCrLf + ex.StackTrace, MsgBoxStyle.Exclamation, Me.Text)
            Me.Close()
        End Try
    End Sub

#End Region

    '明細空行作成
    Private Sub addLocalDetailsDs()
        ' Appends one empty row to LocalDs's first table; errors are rethrown so the calling load
        ' method reports them and closes the form.
        Try
            Dim dr As DataRow

            dr = Me.LocalDs.Tables(0).NewRow

            Me.LocalDs.Tables(0).Rows.Add(dr)

        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    '明細指定行削除
    Private Sub delLocalDetailsDs(ByVal RowNo As Integer)
        ' Removing a row and then appending a blank one shifts the later rows up one index while
        ' the row count stays the same, so pages stay full.
        Try
            Dim dr As DataRow

            Me.LocalDs.Tables(0).Rows.RemoveAt(RowNo)
            dr = Me.LocalDs.Tables(0).NewRow
            Me.LocalDs.Tables(0).Rows.Add(dr)

        Catch ex As Exception
            Throw ex
        End Try
    End Sub


#Region "明細変更時処理関連"

    'イベントDetailDrAryUpdateに接続
    '*使用上の注意*
    'イベント呼び出し元のデータ取得先はDetail -> Dataテーブルのカラム名と対応したTagプロパティ
    'イベント呼び出し元のデータ書込先はDetail -> Dataテーブルのカラム名と対応したTagプロパティ
    'Tagプロパティが空白の場合何も処理をしない
    Private Sub DetailDrAry_Update(ByVal sender As Object, ByVal DetailNo As Integer)
        ' Writes one detail control's value into LocalDs: the sender's Tag names the bound key,
        ' which gives the column name and a type code used to convert the text first.
        Try
            Dim KeyText As String

            If IsNothing(Me.LocalDs) Then
                'データを取得できなかった時は何もしない
                MsgBox("データが正しく取得できていません", MsgBoxStyle.Exclamation, Me.Text)
                Exit Sub
            Else
                'データの取得先がある場合、値更新処理を行う。
                KeyText = CType(sender.tag, String)     'イベントセンダのTagプロパティからデータ取得先(Detail -> Data)を取得

                Dim columnName As String    'データ取得のためのカラム名称
                Dim datatype As Integer     'データ型
                Dim text As Object


                columnName = scr.getGroupBindDBColumnName(KeyText)
                datatype = scr.getGroupBindDBColumnType(KeyText)

                ' Type 1 stores a decimal, with a blank box or a lone "." stored as 0; type 2
                ' stores an integer. Non-numeric text is passed on unchanged for either type.
                Select Case datatype
                    Case 0
                        text = sender.text
                    Case 1
                        If sender.text = Nothing Then
                            text = 0
                        ElseIf IsNumeric(sender.text) Then
                            text = CDec(sender.text)
                        ElseIf sender.text = "." Then
                            text = 0
                        Else
                            text = sender.text
                        End If
                    Case 2
                        If IsNumeric(sender.text) Then
                            text = CInt(sender.text)
                        Else
                            text = sender.text
                        End If
                    Case Else
                        text = sender.text
                End Select


                ' Screen rows count from 1 and DetailRowNo is the row shown first, so with
                ' DetailRowNo 9 screen row 2 maps to index 9 + 2 - 1 = 10.
                Dim rowIdx As Integer = Me.DetailRowNo + DetailNo - 1     '行指標


                If Not CodeListValue(sender, text) Then
                    MsgBox("コードリスト値を取得できませんでした", MsgBoxStyle.Exclamation, Me.Text)
                    Exit Sub
                End If
                ' A screen row counts as in use only when its cboDetailA has text; edits elsewhere
                ' are dropped and neither enable the record buttons nor set blnDataChange.
                If CType(Me.cllDetail("cboDetailA" & DetailNo), IT2EXCcmbBox).Text <> String.Empty Then

                    Me.LocalDs.Tables(0).Rows(rowIdx).Item(columnName) = text   'データを書き込む

                    Call setRecButtonEnabled(True)   'レコード追加・削除ボタンを有効にする
                    Call setRecButtonVisible(True)   'レコード追加・削除ボタンの表示を変更する

                    blnDataChange = True

                End If


            End If

        Catch ex As Exception
            ' Errors here only show a message; unlike the loading methods, the form stays open.
            MsgBox(ex.Message + vbCrLf + ex.StackTrace, MsgBoxStyle.Exclamation, Me.Text)
        End Try
    End Sub

#End Region

    Private Function setHandleOn() As Boolean
        Try
            ' DropDown combos are watched on TextChanged because their text can be typed; other
            ' combo styles are watched on SelectedIndexChanged. Matching uses IndexOf, so a name
            ' only has to contain txtList or cboList.
            For Each ctl In Me.grpList.Controls
                ' Only visible controls are handled, here and in setHandleOff, so both calls must
                ' see the same visible set for handlers to stay paired.
                If ctl.VISIBLE = True Then
                    If ctl.name.ToString.IndexOf("txtList") >= 0 Then   'LIST
                        AddHandler CType(ctl, IT2EXCtextBox).TextChanged, AddressOf txtList_TextChanged
                    ElseIf ctl.name.ToString.IndexOf("cboList") >= 0 Then
                        If CType(ctl, IT2EXCcmbBox).DropDownStyle = ComboBoxStyle.DropDown Then
                            AddHandler CType(ctl, IT2EXCcmbBox).TextChanged, AddressOf txtList_TextChanged
                        Else
                            AddHandler CType(ctl, IT2EXCcmbBox).SelectedIndexChanged, AddressOf txtList_TextChanged
                        End If
                    End If
                End If
            Next

            ' TotalCalculation attaches these again even when it ran with the handlers off, so
            ' they come off first and each total box keeps one handler.
            RemoveHandler Me.txtTotal1.TextChanged, AddressOf txtList_TextChanged
            RemoveHandler Me.txtTotal2.TextChanged, AddressOf txtList_TextChanged
            RemoveHandler Me.txtTotal3.TextChanged, AddressOf txtList_TextChanged
            AddHandler Me.txtTotal1.TextChanged, AddressOf txtList_TextChanged
            AddHandler Me.txtTotal2.TextChanged, AddressOf txtList_TextChanged
            AddHandler Me.txtTotal3.TextChanged, AddressOf txtList_TextChanged

            For Each ctl In Me.grpDetails.Controls
                If ctl.VISIBLE = True Then
                    If ctl.name.ToString.IndexOf("cboDetailA") >= 0 Then
                        AddHandler CType(ctl, IT2EXCcmbBox).SelectedIndexChanged, AddressOf cboDetailA_SelectedIndexChanged
                        AddHandler CType(ctl, IT2EXCcmbBox).TextChanged, AddressOf cboDetailA_TextChanged
                    End If
                End If
            Next

        Catch ex As Exception
            MsgBox(ex.Message + vbCrLf + ex.StackTrace, MsgBoxStyle.Exclamation, Me.Text)
        End Try
    End Function


    ''' <summary>
    ''' Mirrors setHandleOn and also detaches txtDetail_TextChanged from detail text boxes and other
    ''' detail combos; RemoveHandler on a handler that is not attached does nothing, so calling this
    ''' with handlers already off is harmless.
    ''' </summary>
    Private Function setHandleOff() As Boolean
        Try
            For Each ctl In Me.grpList.Controls
                If ctl.VISIBLE = True Then
                    If ctl.name.ToString.IndexOf("txtList") >= 0 Then   'LIST
                        RemoveHandler CType(ctl, IT2EXCtextBox).TextChanged, AddressOf txtList_TextChanged
                    ElseIf ctl.name.ToString.IndexOf("cboList") >= 0 Then
                        If CType(ctl, IT2EXCcmbBox).DropDownStyle = ComboBoxStyle.DropDown Then
                            RemoveHandler CType(ctl, IT2EXCcmbBox).TextChanged, AddressOf txtList_TextChanged
                        Else
                            RemoveHandler CType(ctl, IT2EXCcmbBox).SelectedIndexChanged, AddressOf txtList_TextChanged
                        End If
                    End If
                End If
            Next

            RemoveHandler Me.txtTotal1.TextChanged, AddressOf txtList_TextChanged
            RemoveHandler Me.txtTotal2.TextChanged, AddressOf txtList_TextChanged
            RemoveHandler Me.txtTotal3.TextChanged, AddressOf txtList_TextChanged

            For Each ctl In Me.grpDetails.Controls
                If ctl.VISIBLE = True Then
                    ' cboDetailA is tested before the broader cboDetail match because those names
                    ' contain both strings; the ElseIf order keeps them out of the
                    ' txtDetail_TextChanged branch.
                    If ctl.name.ToString.IndexOf("cboDetailA") >= 0 Then
                        RemoveHandler CType(ctl, IT2EXCcmbBox).SelectedIndexChanged, AddressOf cboDetailA_SelectedIndexChanged
                        RemoveHandler CType(ctl, IT2EXCcmbBox).TextChanged, AddressOf cboDetailA_TextChanged
                    ElseIf ctl.name.ToString.IndexOf("txtDetail") >= 0 Then
                        RemoveHandler CType(ctl, IT2EXCtextBox).TextChanged, AddressOf txtDetail_TextChanged
                    ElseIf ctl.name.ToString.IndexOf("cboDetail") >= 0 Then
                        RemoveHandler CType(ctl, IT2EXCcmbBox).SelectedIndexChanged, AddressOf txtDetail_TextChanged
                    End If
                End If
            Next

        Catch ex As Exception
            MsgBox(ex.Message + vbCrLf + ex.StackTrace, MsgBoxStyle.Exclamation, Me.Text)
        End Try
    End Function

End Class
