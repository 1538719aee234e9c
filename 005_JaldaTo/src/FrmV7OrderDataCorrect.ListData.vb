' Loads an order transaction's header row (ListDr), detail rows, packing-style rows and store rows
' through scr, and writes edits in the header controls back into ListDr. getListData fetches the
' header and derives blnDataStatus and blnFileInputData, which showDataFromList then uses to lock
' or unlock the groups and toolbars. The loaders share procMode: 0 builds blank data with an empty
' key, and any other value reads by KeyIndex. getPickingData reads ListDr and DetailDrAry, so
' getListData and getDetailData must run before it. Header edits go through txtList_TextChanged,
' which converts the text, writes it into ListDr, then refreshes linked controls and tax-driven
' calculations.
Imports Microsoft.VisualBasic
Imports IT2CommonLib.IT2EXCommon
Imports System.IO
Imports IT2CommonLib.IT2ExLib
Imports IT2ScreenCtl

Partial Public Class FrmV7OrderDataCorrect
    Inherits System.Windows.Forms.Form

#Region "メンバ宣言"

#End Region
#Region "Method"

    ''' <summary>
    ''' 次へ/前へボタン処理
    ''' </summary>
    ''' <param name="mode"></param>
    ''' <remarks></remarks>
    Private Sub MoveData(ByVal mode As Integer)
        ' Steps cboKeyItem1 to the previous or next entry; changing its selection is what moves
        ' the form to another record.
        Try
            '選択モード（0：前へ、1：次へ）
            Dim SelectNo = 0
            '前後遷移前に、データ変更チェック
            If DataNextEditCheck() = False Then Exit Sub
            ' Cleared only after the edit check has passed, so an aborted move keeps the changed
            ' flag as it was.
            blnDataChange = False '退避

            ' With no selection or blank text, the move counts from index 0, so Next from an empty
            ' combo (SelectedIndex -1, 5 items: 5 > 0) selects index 1.
            If cboKeyItem1.SelectedIndex < 0 OrElse cboKeyItem1.Text.Trim = String.Empty Then
                SelectNo = 0
            Else
                SelectNo = cboKeyItem1.SelectedIndex
            End If

            Select Case mode
                Case 0 ' 前へボタン押下
                    ' Previous acts only when the index is above 1: index 3 becomes 2, and at
                    ' index 1 nothing changes.
                    If cboKeyItem1.SelectedIndex > 1 Then
                        cboKeyItem1.SelectedIndex = SelectNo - 1
                    End If
                Case 1 ' 次へボタン押下
                    ' Next acts only while another item exists: with 4 items, index 3 gives 4 > 4
                    ' = False and stays put.
                    If cboKeyItem1.Items.Count > cboKeyItem1.SelectedIndex + 1 Then
                        cboKeyItem1.SelectedIndex = SelectNo + 1
                    End If
            End Select
        Catch ex As Exception
            Throw New Exception("次へ・前へボタン処理にて例外エラー(MoveData)" & vbCrLf & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Shared change handler for the header controls; sender is late bound, so .Name and .text
    ''' resolve at run time on whatever control raised the event.
    ''' </summary>
    Private Sub txtList_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs)

        Dim name As String = String.Empty     'ｵﾌﾞｼﾞｪｸﾄ名退避項目
        Dim Value As Object = Nothing         '編集項目格納用
        Dim FromItem As String = String.Empty 'バインド項目主キー
        Dim DBtype As Integer = 0             'データ型（0:文字型、1:数値型（Int）、2:数値型（Decimal））

        Try
            ' ListDr is Nothing when getListData found no row; without this guard the write to
            ' ListDr.Item below would fail.
            If IsNothing(ListDr) Then
                MsgBox("データが正しく取得できていません", MsgBoxStyle.Exclamation, Me.Text)
                Exit Sub
            End If
            '変更項目取得
            name = sender.Name

            'FromColumn取得（取引情報DB内項目と仮定）
            FromItem = scr.getSingleBindDBColumnName(name)
            'バインド項目型取得
            DBtype = scr.getSingleBindDBColumnType(name)
            ' Converts the text by the bound column's type; any other type code leaves Value as
            ' Nothing.
            Select Case DBtype
                Case 0
                    '文字型
                    Value = sender.text
                Case 1
                    '数値型（Int）
                    If sender.text = Nothing Then
                        ' Empty text in an integer column is stored as 0, not as DBNull.
                        Value = 0
                    ElseIf IsNumeric(sender.text) Then
                        Value = CInt(sender.text)
                    Else
                        ' Text that IsNumeric rejects is handed to GetIntegerItem instead of CInt,
                        ' which would throw on it.
                        Value = GetIntegerItem(sender.text)
                    End If
                ' Unlike the integer case, there is no separate empty-text branch here;
                ' non-numeric or empty text goes to GetDecimalItem with 0 as its default.
                Case 2
                    '数値型（Decimal）
                    If IsNumeric(sender.text) Then
                        Value = CDec(sender.text)
                    Else
                        Value = GetDecimalItem(sender.text, 0D)
                    End If
            End Select

            'コードリスト内容を再配置
            If CodeListValue(sender, Value) = False Then
                ' CodeListValue returns True whenever it does not throw, so this message only
                ' guards its contract.
                MsgBox("コードリスト値を取得できませんでした", MsgBoxStyle.Exclamation, Me.Text)
                Exit Sub
            End If

            '編集項目と取引情報項目が等しい場合処理を行わない
            If GetStringItem(ListDr.Item(FromItem)) = GetStringItem(Value) Then
                Exit Sub
            End If

            '編集項目と取引情報項目が異なる場合処理を行う
            '取引情報内容を置き換える
            ListDr.Item(FromItem) = Value
            '編集項目からテキスト
            If sender.name.ToString.IndexOf("cboList") >= 0 Then
                ' Only controls whose name contains "cboList" carry linked description, master and
                ' DB targets to refresh.
                combo_Change(sender)
            End If

            '追加：2005/4/28
            '右項目の内容を再検索（明細項目、ヘッダー項目両方を２パスで行う）
            '自動計算対象再検索
            Select Case FromItem
                ' The Case values are column names read from configuration, so recalculation runs
                ' only when the edited control is bound to the configured tax-type or tax-rate
                ' column.
                Case scr.getExtraValue("TAXTYPE_CD"), scr.getExtraValue("TAX_RATE") '各項目で補正をかける場合
                    TaxTypeCD_TaxRate_Changed()
            End Select

            '追加　2009/5/21
            ToolBar5.Visible = True

            '追加：20151012
            '取引情報変更フラグ　省略する場合があるため　Trueを明記
            blnDataChange = True

            '追加：20151224 
            FlagListChange = True
        Catch ex As Exception
            ' After an unexpected error the change flag is cleared and the form is disposed, so
            ' the partial edit is discarded without a save prompt.
            MsgBox("取引情報項目変更処理にて例外エラー発生(txtList_TextChanged)" & vbCrLf & ex.Message, MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, Me.Text)
            Me.blnDataChange = False
            Me.Dispose()
        End Try

    End Sub


    ''' <summary>
    ''' 取引情報項目の税区分・税率が変更された時の処理
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub TaxTypeCD_TaxRate_Changed()

        ' Reruns the automatic quantity calculation on every detail row after a header tax setting
        ' changes.
        Try
            '自動計算フラグ
            If GetBoolItem(scr.getExtraValueNonErr("TAX_USE")) = False Then Exit Sub

            ' The grid column number is resolved from the bind name, because the display DataSet
            ' names its columns "Column" plus a number; number 7 gives "Column7".
            Dim ColumnName As String = scr.getExtraValue("AUTO_CALC_COL") '自動計算グリッド項目
            Dim ColumnNo As Integer = scr.getGridDBColNoFromBindColName(GRID_NAME, ColumnName, viewID.ToString)

            Dim i As Integer
            ' Pairs DetailDrAry(i) with DataSet1.Tables(0).Rows(i) by position, so both must hold
            ' the grid rows in the same order and count.
            For i = 0 To GcMultiRow1.Rows.Count - 1

                Dim wDR As DataRow = DetailDrAry(i)           'DBロウ
                Dim wDRSet As DataRow = DataSet1.Tables(0).Rows(i) '画面表示用DataSetロウ

                Dim wVal As String = ""                       '代入値
                ' Rows whose calculation cell is DBNull are skipped; a False from AutoCalcQuant
                ' stops the loop and leaves the remaining rows as they were.
                If IsDBNull(wDRSet.Item("Column" & CStr(ColumnNo))) = False Then
                    wVal = wDRSet.Item("Column" & CStr(ColumnNo))
                    '自動計算実行
                    If AutoCalcQuant(wDR, wDRSet, ColumnName, wVal) = False Then
                        Exit Sub
                    End If
                End If

            Next

        Catch ex As Exception
            ' Rethrown with the method name prepended; the caller txtList_TextChanged shows it and
            ' disposes the form.
            Throw New Exception("税率・税区分変更処理にて例外エラー発生(TaxTypeCD_TaxRate_Changed)" & vbCrLf & ex.Message)

        End Try
    End Sub

    '//========================================================================================
    '//　処理　：コンボボックスイベント処理
    '//　入力　：IT2CommonLib.IT2EXCcmbBox
    '//　戻値　：	 
    '//========================================================================================
    Private Sub combo_Change(ByVal cbo As IT2CommonLib.IT2EXCcmbBox)
        ' Refreshes the controls tied to a changed combo in three ways: a description control,
        ' controls filled from an XML master file, and controls filled from a DB lookup.
        Try
            Dim targetPos As Integer = 0
            Dim wList As Control = Nothing
            ' Configuration key "<combo name>_LINK" names a control that receives the text after
            ' the first colon, so "01:Tokyo" shows "Tokyo" there.
            Dim wControlNameLink As String = scr.getExtraValueNonErr(CType(cbo, Control).Name & "_LINK")

            '変更したコンボの説明文を設定
            If wControlNameLink.Equals(String.Empty) = False Then
                targetPos = cbo.Text.ToString.IndexOf(":")
                If targetPos <> -1 Then
                    'リンク項目が存在していた場合
                    wList = grpList.Controls(wControlNameLink)
                    wList.Text = cbo.Text.Substring(targetPos + 1)
                End If
            End If

            '連関しているコンボ（Xmlマスタファイルを使用する場合）
            Dim wDRControlLink() As DataRow = Nothing
            Dim wTargetControl As String = String.Empty
            Dim wTargetControlBinds As String = String.Empty

            ' "<combo name>_LINK_TARGET" entries each give a target control name and the master
            ' column that fills it.
            scr.getObjectPropertyAry(wDRControlLink, CType(cbo, Control).Name & "_LINK_TARGET", String.Empty)
            If wDRControlLink.Length > 0 Then
                Dim XmlFileName As String = scr.getExtraValue(CType(cbo, Control).Name & "_MASTER_FILE")
                ' If the master file does not exist, the XML targets are left unchanged and no
                ' error is raised.
                If File.Exists(Path.Combine(Info.DIR_CHAIN_XML, XmlFileName)) = True Then
                    Dim MasterXML As New IT2CommonLib.clsGeneralXml(Path.Combine(Info.DIR_CHAIN_XML, XmlFileName))
                    If MasterXML.initWriteXml = False Then
                        Throw New Exception("マスタファイルの読み込みに失敗しました" & vbCrLf & "マスタファイル：" & XmlFileName)
                    End If

                    'DBロウ配列内の項目を連関するコンボへ設定
                    For Each wDR As DataRow In wDRControlLink
                        wTargetControl = scr.getObjectPropertyName(wDR)
                        wTargetControlBinds = scr.getObjectPropertyValue(wDR)

                        wList = grpList.Controls(wTargetControl)
                        ' With SplitMode 0 the whole combo text is the lookup key; otherwise the
                        ' value from getSplitStringBf is used.
                        If cbo.SplitMode = 0 Then
                            wList.Text = GetStringItem(MasterXML.getValue(wTargetControlBinds, cbo.Text))
                        Else
                            wList.Text = GetStringItem(MasterXML.getValue(wTargetControlBinds, cbo.getSplitStringBf))
                        End If
                    Next
                End If
            End If

            '連関しているコンボ（DBマスタファイルを使用する場合）
            scr.getObjectPropertyAry(wDRControlLink, CType(cbo, Control).Name & "_LINK_DB", String.Empty)
            ' "<combo name>_LINK_DB" entries fill their targets through getRecieverData, always
            ' keyed by getSplitStringBf whatever SplitMode is.
            If wDRControlLink.Length > 0 Then
                'DBロウ配列内の項目を連関するコンボへ設定
                For Each wDR As DataRow In wDRControlLink
                    wTargetControl = scr.getObjectPropertyName(wDR)
                    wTargetControlBinds = scr.getObjectPropertyValue(wDR)

                    wList = grpList.Controls(wTargetControl)
                    wList.Text = GetStringItem(getRecieverData(cbo.getSplitStringBf, wTargetControlBinds))
                Next
            End If

        Catch ex As Exception
            Throw New Exception("コンボボックス値変更処理にて例外エラー発生(combo_Change)" & vbCrLf & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' 	コードリスト内容を再配置する
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="objValue"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function CodeListValue(ByVal sender As Object, ByRef objValue As Object) As Boolean

        ' Strips a "code:name" entry down to its code and overwrites objValue with that string,
        ' replacing the typed value converted by the caller.
        Try
            ' Splits at the first colon: for "A1:Name" the tail is "Name" and removing ":Name"
            ' leaves "A1". Text with no colon leaves objValue untouched.
            Dim n As Integer = sender.Text.ToString.IndexOf(":")
            If n <> -1 Then
                Dim str As String = sender.Text.Substring(n + 1)
                objValue = sender.Text.Replace(":" & str, "")
            End If
            Return True
        Catch ex As Exception
            Throw New Exception("コードリスト値処理にて例外エラー発生(CodeListValue)" & vbCrLf & ex.Message)
        End Try
    End Function

    ''' <summary>
    ''' 	コードリストから値部分を抽出する
    ''' </summary>
    ''' <param name="tmpItem">a:b形式の文字列</param>
    ''' <returns>	bを返す</returns>
    ''' <remarks></remarks>
    Private Function CodeListValue_String(ByVal tmpItem As String) As String

        ' Same split as CodeListValue but on a plain string: "A1:Name" returns "A1" and "A1"
        ' returns "A1" unchanged.
        Try
            Dim n As Integer = tmpItem.IndexOf(":")
            If n <> -1 Then
                Dim wString As String = tmpItem.Substring(n + 1)
                Return tmpItem.Replace(":" & wString, "")
            Else
                Return tmpItem
            End If
        Catch
            ' Any exception, such as a Nothing argument failing at IndexOf, yields an empty string
            ' instead of an error.
            Return String.Empty
        End Try

    End Function

    ''' <summary>
    ''' 取引情報取得処理（一覧から遷移）
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub showDataFromList(Optional ByVal initFlag As Boolean = False)
        ' Shows an already selected record: key combos are hidden and the key text boxes are bound
        ' to ListDr with a white background.
        Try
            For Each ctl As Control In grpKeyItem.Controls
                ' The "cbo" test runs first, so a name containing both "cbo" and "txt" is treated
                ' as a combo and hidden.
                If ctl.Name.ToString.IndexOf("cbo") >= 0 Then
                    ctl.Visible = False
                ElseIf ctl.Name.ToString.IndexOf("txt") >= 0 Then
                    scr.setSingleObjectDataBind(ctl.Name, ctl, ListDr)
                    ctl.BackColor = Color.White
                End If
            Next

            ' initFlag True suppresses the status messages, for example during the first display.
            If initFlag = False Then
                If blnDataStatus = 1 Then
                    Call MsgBox("該当データは出荷確定済データです", MsgBoxStyle.OkOnly + MsgBoxStyle.Information, Me.Text)
                ElseIf blnDataStatus = 2 Then
                    Call MsgBox("該当データは出荷送信済データです", MsgBoxStyle.OkOnly + MsgBoxStyle.Information, Me.Text)
                End If
            End If

            ' In scrMode 1 the list and detail groups are disabled and the method returns early
            ' unless blnDataStatus is 2; even with status 2, chain mode 25001 with file-input data
            ' is locked the same way.
            If scrMode = 1 Then
                If blnDataStatus <> 2 Then
                    grpList.Enabled = False
                    grpDetails.Enabled = False

                    If blnFileInputData = True Then
                        If Me.flagFileInputDataType = 0 Then
                            ToolBar3.Visible = False
                        End If
                    End If

                    Return    '出荷確定済又は出荷未済
                Else
                    Select Case Info.CHAIN_MODE
                        Case 25001
                            If blnFileInputData = True Then
                                grpList.Enabled = False
                                grpDetails.Enabled = False
                                ToolBar3.Visible = False
                                Return
                            End If
                    End Select
                End If
            End If

            '取引情報表示処理
            procMode = 1
            ' procMode 1 is set first so later loading reads by key rather than building blank
            ' data; if setDisplayShow fails, the groups and toolbars keep their previous state.
            If Me.setDisplayShow("") = False Then Exit Sub
            grpList.Enabled = True
            grpDetails.Enabled = True

            grpKeyItem.Enabled = False
            ToolBar3.Visible = False
            ToolBar5.Visible = False

            ' Toolbar visibility depends on the status from getListData and on the chain mode:
            ' with status 2 only modes 22001 and 25001 keep ToolBar6.
            If blnDataStatus = 2 Then
                '注残登録済
                Select Case Info.CHAIN_MODE
                    Case 22001, 25001
                        ToolBar4.Visible = False
                        ToolBar6.Visible = True
                    Case Else
                        ToolBar4.Visible = False
                        ToolBar6.Visible = False
                End Select
            Else
                ToolBar6.Visible = True
            End If

        Catch ex As Exception
            Throw New Exception("取引情報取得処理（一覧から遷移）にて例外エラー発生(showDataFromList)" & vbCrLf & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' 取引情報取得処理
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub getListData()

        ' Fetches the header row into ListDr and derives blnDataStatus and blnFileInputData from
        ' its columns.
        Dim wHash As New IT2CommonLib.IT2EXHashTable
        Try
            ' Reset first so that a lookup returning no rows leaves ListDr as Nothing, which later
            ' callers test for.
            ListDr = Nothing
            Select Case DisplayMode
                Case 0
                    'キー項目検索から遷移
                    wHash = scr.getComboSQLWhere(Me.grpKeyItem.Name)

                    ' procMode 0 builds a blank record: the query only supplies the table layout,
                    ' and one new empty row is added and registered as the grid data.
                    Select Case procMode
                        Case 0
                            scr.setSingleDBData(Me.grpList.Name, wHash)
                            ListWHash = wHash

                            '新規出力設定
                            Dim tmpDs As New DataSet
                            scr.getSingleDBDataSet(tmpDs, Me.grpList.Name.ToUpper)
                            ListDr = tmpDs.Tables(0).NewRow
                            tmpDs.Tables(0).Rows.Add(ListDr)
                            scr.setGridDBDataSet(tmpDs, Me.grpList.Name.ToUpper)
                        Case Else
                            ' For an existing record in scrMode 0, the filter is rebuilt from
                            ' grpWhere plus the current cboKeyItem1 selection, replacing the
                            ' key-group filter.
                            If scrMode = 0 AndAlso procMode = 1 Then
                                wHash = New IT2CommonLib.IT2EXHashTable
                                wHash = scr.getComboSQLWhere(Me.grpWhere.Name)
                                scr.setDBWhereHashWithComboBox(Me.cboKeyItem1, wHash, "")
                            End If


                            ' ListWHash and ListDr are set only when at least one row came back,
                            ' and only row 0 is used.
                            If scr.setSingleDBData(Me.grpList.Name, wHash) > 0 Then
                                ListWHash = wHash
                                scr.getSingleDBDataRow(ListDr, grpList.Name, 0)
                            End If
                    End Select
                Case 1
                    'キー項目取引情報番号から遷移
                    scr.setSingleBindDBWhere(Me.grpList.Name, KeyIndex, wHash)
                    If scr.setSingleDBData(grpList.Name, wHash) > 0 Then
                        ListWHash = wHash
                        scr.getSingleDBDataRow(ListDr, grpList.Name, 0)
                    End If

            End Select


            'データ状態取得
            blnDataStatus = 0
            blnFileInputData = False
            If IsNothing(ListDr) = False Then
                Dim fixCol As String = scr.getExtraValueNonErr("FIX_COLOMN")
                Dim transCol As String = scr.getExtraValueNonErr("TRANS_COLOMN")
                Dim displayCol As String = scr.getExtraValueNonErr("DISPLAY_COLOMN")

                '出荷確定
                If fixCol = String.Empty = False Then
                    If IsDBNull(ListDr.Item(fixCol)) = False Then
                        blnDataStatus = 1
                    End If
                End If

                '出荷送信済
                If transCol = String.Empty = False Then
                    If IsDBNull(ListDr.Item(transCol)) = False Then
                        blnDataStatus = 2
                    End If
                End If

                Select Case Info.CHAIN_MODE
                    Case 22001
                        '受注の場合、チェック不要
                        If IsDBNull(ListDr.Item("OL_EXTRA_DATE1")) = False Then
                            blnDataStatus = 2
                        End If
                    Case 25001
                        If IsDBNull(ListDr.Item("OL_EXTRA_DATE1")) = False Then
                            blnDataStatus = 2
                        End If
                End Select

                'ファイル転送データフラグ
                If displayCol = String.Empty = False Then
                    ' Only a display-column value of exactly 2 marks the record as file-input
                    ' data.
                    If GetIntegerItem(ListDr.Item(displayCol)) = 2 Then
                        blnFileInputData = True
                    End If
                End If
            End If

        Catch ex As Exception
            Throw New Exception("取引情報取得処理にて例外エラー発生(getListData)" & vbCrLf & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' 取引情報取得処理（一覧から遷移）
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub GetListDataFromOrderList(ByRef tmpDr As DataRow)

        ' Reads the row of the "getDataFromOrderList" query for KeyIndex into tmpDr; whether a row
        ' was found is not checked here, so tmpDr depends on getSingleDBDataRow's result.
        Dim wHash As New IT2CommonLib.IT2EXHashTable
        Try
            scr.setSingleBindDBWhere(Me.grpList.Name, KeyIndex, wHash)
            scr.setSingleDBData("getDataFromOrderList", wHash)
            scr.getSingleDBDataRow(tmpDr, "getDataFromOrderList", 0)
        Catch ex As Exception
            Throw New Exception("取引情報取得処理（一覧から遷移）にて例外エラー発生(GetListDataFromOrderList)" & vbCrLf & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' 取引明細情報取得処理
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub getDetailData()

        ' Fills the grid data and DetailDrAry with detail rows: one blank row for a new record,
        ' otherwise the rows for KeyIndex.
        Dim wHash As New IT2CommonLib.IT2EXHashTable
        Dim tmpDs As New DataSet
        Dim dr As DataRow = Nothing '行No項目用
        Dim LineNo As String = "1"  '明細NO初期値

        Try
            Select Case procMode
                Case 0

                    wHash.Add(scr.getExtraValue("D_INDEX"), "")
                    scr.setGridDBData(Me.GRID_NAME, wHash)
                    DetailWHash = wHash

                    scr.getGridDBDataSet(tmpDs, Me.GRID_NAME, False)
                    dr = tmpDs.Tables(0).NewRow

                    ' The first line number is "1" left-padded to LINE_NO_LENGTH, so a length of 3
                    ' gives "001"; the child index is always padded to 5, giving "00001".
                    Dim LineNoLength As Integer = GetIntegerItem(scr.getExtraValue("LINE_NO_LENGTH"))
                    dr.Item(colLineNo) = LineNo.PadLeft(LineNoLength, "0"c)
                    dr.Item(scr.getExtraValue("D_INDEX_CHILD")) = LineNo.PadLeft(5, "0"c)
                    tmpDs.Tables(0).Rows.Add(dr)
                    scr.setGridDBDataSet(tmpDs, Me.GRID_NAME)
                Case Else
                    scr.setSingleBindDBWhere(Me.grpDetails.Name, KeyIndex, wHash)
                    scr.setGridDBData(Me.GRID_NAME, wHash)
                    DetailWHash = wHash
            End Select
            ' DetailDrAry is refreshed on both paths; setDetailShow, TaxTypeCD_TaxRate_Changed and
            ' getPickingData all index into it.
            scr.getGridDBDataRowAry(DetailDrAry, Me.GRID_NAME, False)


            Exit Sub

        Catch ex As Exception
            Throw New Exception("取引明細情報取得処理にて例外エラー発生(getDetailData)" & vbCrLf & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' 出荷荷姿情報取得処理
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub getPackageStyleData()
        ' dsPackStyle is replaced on each call, so rows from a previous record are never carried
        ' over.
        Try
            Dim wHash As New IT2CommonLib.IT2EXHashTable
            Dim grpPackageStyle As String = "grpPackageStyle"

            '出荷荷姿情報ＤｓをNew
            dsPackStyle = New DataSet

            'キー項目によりデータを取得
            Select Case procMode
                Case 0
                    ' An empty key yields the table layout with no matching rows for a new record.
                    wHash.Add(scr.getExtraValue("PACK_D_INDEX"), "")
                    scr.setSingleDBData(grpPackageStyle, wHash)
                    scr.getSingleDBDataSet(dsPackStyle, grpPackageStyle.ToUpper)
                    scr.setGridDBDataSet(dsPackStyle, grpPackageStyle.ToUpper)

                Case Else


                    wHash.Add(scr.getExtraValue("PACK_D_INDEX"), KeyIndex)

                    scr.setSingleDBData(grpPackageStyle, wHash)
                    scr.getSingleDBDataSet(dsPackStyle, grpPackageStyle.ToUpper)
                    scr.setGridDBDataSet(dsPackStyle, grpPackageStyle.ToUpper)
            End Select
        Catch ex As Exception
            Throw New Exception("出荷荷姿情報取得処理にて例外エラー発生(getPackageStyleData)" & vbCrLf & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' 店舗情報（集計表）取得処理
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub getPickingData()

        ' Loads the store rows of the picking (summary) sheet linked to the current record into
        ' dsPickingData.
        Try
            Dim wHash As New IT2CommonLib.IT2EXHashTable
            Dim grpStoreInfo As String = "grpStoreInfo"
            Dim grpPickingIndex As String = "grpPickingIndex"
            Dim PickingMatchKey As String = "PICKING_MATCH_KEY"

            Dim comparePropertyDrAry() As DataRow = Nothing
            Dim PickingIndexOBJ As DataRow = Nothing

            '集計表データをNew
            dsPickingData = New DataSet
            ' Both are reset before the early exit, so in chain mode 24001 with store data mode
            ' they stay empty rather than keeping the previous record's rows.
            hFinlDelvStoreInfo = New Hashtable

            If Info.CHAIN_MODE = 24001 AndAlso DATA_MODE = DATA_MODE_STORE Then
                Exit Sub
            End If

            'キー項目によりデータを取得
            Select Case procMode
                Case 0
                    wHash.Add(scr.getExtraValue("PD_INDEX"), "")
                    scr.setSingleDBData(grpStoreInfo, wHash)
                    scr.getSingleDBDataSet(dsPickingData, grpStoreInfo.ToUpper)
                    scr.setGridDBDataSet(dsPickingData, grpStoreInfo.ToUpper)

                Case Else
                    '行位置に該当するキー項目を取得
                    scr.getObjectPropertyAry(comparePropertyDrAry, PickingMatchKey, String.Empty)
                    ' Each PICKING_MATCH_KEY entry maps a ListDr column (its property name) to a
                    ' filter column (its value), so ListDr must already be loaded.
                    For Each wDR As DataRow In comparePropertyDrAry
                        wHash.Add(scr.getObjectPropertyValue(wDR), ListDr(scr.getObjectPropertyName(wDR)))
                    Next

                    scr.setSingleDBData(grpPickingIndex, wHash)
                    scr.getSingleDBDataRow(PickingIndexOBJ, grpPickingIndex, 0)
                    ' A record with no linked picking index row is an error rather than an empty
                    ' result.
                    If IsNothing(PickingIndexOBJ) Then
                        Throw New Exception("該当データと紐づく集計表データが存在しません")
                    End If
                    ' KeyIndexPickList keeps the picking sheet key, which then selects the store
                    ' rows.
                    KeyIndexPickList = GetStringItem(PickingIndexOBJ(scr.getExtraValue("P_INDEX")))

                    wHash = New IT2CommonLib.IT2EXHashTable
                    wHash.Add(scr.getExtraValue("PD_INDEX"), KeyIndexPickList)
                    scr.setSingleDBData(grpStoreInfo, wHash)
                    scr.getSingleDBDataSet(dsPickingData, grpStoreInfo.ToUpper)
                    scr.setGridDBDataSet(dsPickingData, grpStoreInfo.ToUpper)
                    ' 店別の無い明細に保存が作った店舗行（伝票の最終納品先に明細の発注数量で 1 行）は打った店別ではないので読まない。
                    ' 控えておき、保存は明細が読んだ時のままならこの行を（集計表の訂正ごと）、変わっていればその時の明細から作り直す
                    If Not blnFileInputData Then
                        ' Held rows go into a clone of the table so they keep its schema and
                        ' survive their removal from dsPickingData.
                        Dim dtHeld As DataTable = dsPickingData.Tables(0).Clone
                        For Each drDetail As DataRow In DetailDrAry
                            Dim drStoreAry() As DataRow = Nothing
                            ' A row is held only when the detail has exactly one store row, that
                            ' row's final delivery code and name match the header, and its
                            ' quantity equals the detail's order quantity: detail 10 against store
                            ' 10 is held, against store 8 it stays.
                            If getTargetStoreInfo(drDetail, drStoreAry) AndAlso drStoreAry.Length = 1 AndAlso GetStringItem(drStoreAry(0)("POD_FINL_DELV_CD")) = GetStringItem(ListDr("OL_FINL_DELV_CD")) AndAlso GetStringItem(drStoreAry(0)("POD_FINL_DELV_NAME")) = GetStringItem(ListDr("OL_FINL_DELV_NAME")) AndAlso GetDecimalItem(drStoreAry(0)("POD_DELV_ORDER_QUANT"), 0) = GetDecimalItem(drDetail("OD_ORDER_QUANT"), 0) Then
                                dtHeld.ImportRow(drStoreAry(0))
                                ' Keyed by the detail's line number, each entry pairs the held
                                ' copy with a snapshot of the detail's values, for comparison at
                                ' save time.
                                hFinlDelvStoreInfo(GetStringItem(drDetail(colLineNo))) = New Object() {dtHeld.Rows(dtHeld.Rows.Count - 1), drDetail.ItemArray}
                                ' Removed only after ImportRow has copied it, because a removed
                                ' row can no longer be read.
                                dsPickingData.Tables(0).Rows.Remove(drStoreAry(0))
                            End If
                        Next
                    End If

            End Select
        Catch ex As Exception
            Throw New Exception("店舗情報（集計表）取得処理にて例外エラー発生(getPickingData)" & vbCrLf & ex.Message)
        End Try

    End Sub

    ''' <summary>
    ''' 取引情報項目設定処理
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub setListShow()
        ' Binds the header controls in ListObjCollection to the first loaded header row.
        Try
            scr.setSingleObjectDataBind(ListObjCollection, 0)
        Catch ex As Exception
            Throw New Exception("取引情報データ表示処理にて例外エラー発生(setListShow)" & vbCrLf & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' 取引明細情報データ表示処理
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub setDetailShow()
        Try
            ' Builds the grid display from DetailDrAry; when it is empty, btnSwitch is disabled
            ' and a warning is shown.
            scr.setGirdDataBind(GRID_NAME, DataSet1.Tables("Table1"), DetailDrAry, viewID.ToString)
            If DetailDrAry.Length <= 0 Then
                btnSwitch.Enabled = False
                Call MsgBox("予期せぬエラーが発生しました。該当する明細情報が存在しません", MsgBoxStyle.Exclamation, Me.Text)
            Else
                btnSwitch.Enabled = True
            End If
        Catch ex As Exception
            Throw New Exception("取引明細情報データ表示処理にて例外エラー発生(setDetailShow)" & vbCrLf & ex.Message)
        End Try
    End Sub

#End Region


End Class
