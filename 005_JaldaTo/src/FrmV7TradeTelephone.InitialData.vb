' Loads the header (list) and detail data that the form edits and keeps them in step with user
' input. getListData and getDetailData branch on PROC_MODE: modes 0 and 1 build a fresh row from
' the loaded schema, while other modes read existing rows by key. The results go into ListDr,
' ListWHash, DetailWHash and DetailsDataDataRowAry. txtList_TextChanged writes each edited header
' control back into ListDr, keeping only the code part of "code:label" text, then calls
' per-control handlers. The grid edit handlers flag detail edits, enable btnBuyerChange and lock
' cboListColK. The lookup helpers read the receiver and item master groups through scr, and
' setItem2DetailRow copies an item master row into a detail row through an XML column map.
Imports System.Windows.Forms
Imports IT2CommonLib
Imports IT2ScreenCtl
Imports System.Data
Imports GrapeCity.Win.MultiRow
Imports IT2ScreenCtl.IT2EXECMultiRow
Imports SelsaRex
Imports CyveVex
Imports IT2History

Partial Public Class FrmV7TradeTelephone
    Inherits IT2ScreenCtl.frmBaseDetailsMR
#Region "初期データ設定"
    ''' <summary>
    ''' Binds the "grpReciever" group with an empty key and loads its data through scr. Errors only
    ''' raise a message box and are not passed to the caller.
    ''' </summary>
    Private Sub getReciverDataAry()
        Try
            Dim tmp As New IT2CommonLib.IT2EXHashTable
            'レシーバーマスタ読込み
            scr.setSingleBindDBWhere("grpReciever", String.Empty, tmp)
            scr.setSingleDBData("grpReciever", tmp)
        Catch ex As Exception
            MsgBox(ex.Message & ControlChars.NewLine & ex.StackTrace, MsgBoxStyle.Critical, Me.Text)
        End Try
    End Sub
    'レシーバーデータHASH返却
    Private Function getRecieverData(ByVal Key As String, ByVal target As Integer) As String
        ' Finds the receiver row whose R_DELV_CD column equals Key. It returns that row's
        ' R_DELV_GLN column when target is 0 and its R_DELV_KANA column when target is 1. A blank
        ' or all-space Key returns an empty string without any lookup. After an exception the
        ' function falls through and returns Nothing.
        Try
            If Key.Trim = String.Empty Then
                Return String.Empty
            End If
            Dim tmpValue As Object
            Dim tmpHash As New IT2CommonLib.IT2EXHashTable
            Dim tmpRow As DataRow
            tmpHash.Add(scr.getExtraValue("R_DELV_CD"), Key)
            scr.getSingleDBDataRow(tmpRow, "grpReciever", tmpHash, 0)
            If tmpRow Is Nothing Then
                tmpValue = String.Empty
            Else
                Select Case target
                    Case 0
                        tmpValue = tmpRow.Item(scr.getExtraValue("R_DELV_GLN"))
                    Case 1
                        tmpValue = tmpRow.Item(scr.getExtraValue("R_DELV_KANA"))
                End Select
            End If
            ' A database null becomes an empty string so that CStr does not throw on DBNull.
            If tmpValue Is System.DBNull.Value Then
                tmpValue = String.Empty
            End If
            Return CStr(tmpValue)
        Catch ex As Exception
            MsgBox(ex.Message & ControlChars.NewLine & ex.StackTrace, MsgBoxStyle.Critical, Me.Text)
        End Try
    End Function
    '品名マスタデータ取得
    Private Sub getItemData(ByVal Key As String, ByRef ItemDr As DataRow)
        ' Looks up the item code in the buyer-specific group "grpItemBuyer" first and falls back
        ' to the general "grpItem" group only when no row matched. If neither group matches,
        ' ItemDr stays Nothing, and setItem2DetailRow treats that as failure.
        Try
            Dim tmpHash As New IT2CommonLib.IT2EXHashTable
            tmpHash.Add(scr.getExtraValue("IM_ITEM_CD"), Key)
            scr.getSingleDBDataRow(ItemDr, "grpItemBuyer", tmpHash, 0)
            If ItemDr Is Nothing = True Then
                scr.getSingleDBDataRow(ItemDr, "grpItem", tmpHash, 0)
            End If
        Catch ex As Exception
            MsgBox(ex.Message & ControlChars.NewLine & ex.StackTrace, MsgBoxStyle.Critical, Me.Text)
        End Try
    End Sub
    'DBからのマスタデータ取得
    Private Function getItemDataAry() As DataRow()
        ' Filters "grpItem" on IM_DATA_CD = "0", loads the group, then returns every row matching
        ' the same hash. After an exception it returns Nothing.
        Try
            Dim tmpHash As New IT2CommonLib.IT2EXHashTable
            tmpHash.Add(scr.getExtraValue("IM_DATA_CD"), "0") '商品分類＝ＤＢ
            scr.setSingleBindDBWhere("grpItem", String.Empty, tmpHash)
            scr.setSingleDBData("grpItem", tmpHash)
            Dim tmpRows As DataRow()
            scr.getSingleDBDataRowAry(tmpRows, "grpItem", tmpHash)
            Return tmpRows
        Catch ex As Exception
            MsgBox(ex.Message & ControlChars.NewLine & ex.StackTrace, MsgBoxStyle.Critical, Me.Text)
        End Try
    End Function
    ''' <summary>
    ''' Works like getItemDataAry but uses IM_DATA_CD = "1" and adds an IM_ORD_CD condition. That
    ''' condition takes whatever cboListColK.getSplitStringBf returns, so the buyer item list
    ''' depends on the current cboListColK selection.
    ''' </summary>
    Private Function getItemDataAryBuyer() As DataRow()
        Try
            Dim tmpHash As New IT2CommonLib.IT2EXHashTable
            tmpHash.Add(scr.getExtraValue("IM_DATA_CD"), "1")
            tmpHash.Add(scr.getExtraValue("IM_ORD_CD"), cboListColK.getSplitStringBf)
            scr.setSingleBindDBWhere("grpItemBuyer", String.Empty, tmpHash)
            scr.setSingleDBData("grpItemBuyer", tmpHash)
            Dim tmpRows As DataRow()
            scr.getSingleDBDataRowAry(tmpRows, "grpItemBuyer", tmpHash)
            Return tmpRows
        Catch ex As Exception
            MsgBox(ex.Message & ControlChars.NewLine & ex.StackTrace, MsgBoxStyle.Critical, Me.Text)
        End Try
    End Function

    ''' <summary>
    ''' データを取得し、各項目に手動で格納(BASE準拠)
    ''' </summary>
    ''' <remarks></remarks>
    Public Overrides Sub getListData()
        '初期設定
        Try
            ' Builds the header WHERE hash from cboKeyNo and loads grpList with it. The hash is
            ' kept in ListWHash for later use.
            Dim tmpWHash As New IT2CommonLib.IT2EXHashTable  'WHERE条件取得用HASH
            Dim tmpDs As New DataSet                                    'データ取得用DATASET
            '基本条件取得
            scr.setDBWhereHashWithComboBox(Me.cboKeyNo, tmpWHash, "")
            '-------------------------
            '登録用初期データ設定
            '-------------------------
            scr.setSingleDBData(Me.grpList.Name, tmpWHash)
            ListWHash = tmpWHash
            '再度データ取得
            Select Case Me.PROC_MODE
                ' For modes 0 and 1 the loaded DataSet is used only for its table layout. A new
                ' row is created, preset with TAX_RATE from Info.CHAIN_TAX_RATE_TEL, and stored in
                ' ListDr, so later header edits write straight into this row.
                Case 0, 1
                    '------------------------------------------
                    '追加・複写モード用標準データ取得＆設定
                    '------------------------------------------
                    Dim tmpDsNew As New DataSet
                    scr.getSingleDBDataSet(tmpDsNew, Me.grpList.Name.ToUpper)
                    ListDr = tmpDsNew.Tables(0).NewRow()

                    '------------------------
                    '標準設定
                    '------------------------
                    '消費税率取得
                    ListDr(scr.getExtraValue("TAX_RATE")) = Info.CHAIN_TAX_RATE_TEL

                    ' The row has to be added to the table before setGridDBDataSet, or the DataSet
                    ' handed back would contain no row.
                    tmpDsNew.Tables(0).Rows.Add(ListDr)
                    scr.setGridDBDataSet(tmpDsNew, Me.grpList.Name.ToUpper)
                ' Modes 2 and 3 take row index 0 of the loaded grpList data as ListDr.
                Case 2, 3
                    '------------------------------------------------
                    '照会・更新モード用データ取得＆設定
                    '------------------------------------------------
                    scr.getSingleDBDataRow(ListDr, Me.grpList.Name.ToUpper, 0)
            End Select

        Catch ex As Exception
            MsgBox("画面の作成に失敗しました(LISTデータ取得失敗)" & ControlChars.NewLine & _
            ex.Message & ControlChars.NewLine & ex.StackTrace, MsgBoxStyle.Critical, Me.Text)
            ' The form is closed on failure because txtList_TextChanged refuses to work while
            ' ListDr is Nothing.
            Me.Close()
        End Try
    End Sub

    ''' <summary>
    ''' In modes 0 and 1 the detail hash is keyed with an empty D_INDEX, and one starter row with
    ''' line number "01" is added to the grid DataSet. Other modes bind the WHERE hash from
    ''' txtDetailKey.Text. Both paths store the hash in DetailWHash before the grid rows are read.
    ''' </summary>
    Public Overrides Sub getDetailData()
        '初期設定
        Try
            Dim tmpDHash As New IT2CommonLib.IT2EXHashTable
            '-----------------------------------------
            '詳細部データ取得
            '-----------------------------------------
            If PROC_MODE = 0 OrElse _
               PROC_MODE = 1 Then

                '-----------------------------------------
                '　新規登録時
                '-----------------------------------------
                tmpDHash.Add(scr.getExtraValue("D_INDEX"), String.Empty)

                '-----------------------
                'HeaderのKeyをDetailのHashに設定する。
                '-----------------------
                scr.setGridDBData(Me.GRID_NAME, tmpDHash)
                Me.DetailWHash = tmpDHash

                '-----------------------
                '初期データ設定
                '-----------------------
                Dim tmpDs As New DataSet
                scr.getGridDBDataSet(tmpDs, Me.GRID_NAME, False)
                Dim tmpDR As DataRow = tmpDs.Tables(0).NewRow

                ' The starter line number is the two-character string "01", not a number.
                tmpDR.Item(Me.colLineNo) = "01"

                '-----------------------
                '詳細部の書式情報と初期データをセット
                '-----------------------
                tmpDs.Tables(0).Rows.Add(tmpDR)
                scr.setGridDBDataSet(tmpDs, Me.GRID_NAME)
            Else
                '-----------------------------------------
                '　新規登録時以外
                '-----------------------------------------
                'HeaderのKeyをDetailのHashに設定する。
                '-----------------------
                scr.setSingleBindDBWhere(Me.grpDetails.Name, Me.txtDetailKey.Text, tmpDHash)
                scr.setGridDBData(Me.GRID_NAME, tmpDHash)
                Me.DetailWHash = tmpDHash
            End If
            ' Both branches end by copying the grid rows into DetailsDataDataRowAry.
            ' GcMultiRow1_CellEndEdit passes this array back to scr when it rebinds the grid.
            scr.getGridDBDataRowAry(Me.DetailsDataDataRowAry, Me.GRID_NAME, False)
        Catch ex As Exception
            MsgBox("画面の作成に失敗しました(Detailデータ取得失敗)" & ControlChars.NewLine & _
            ex.Message & ControlChars.NewLine & ex.StackTrace, MsgBoxStyle.Critical, Me.Text)
            Me.Close()
        End Try
    End Sub


    '------------------------------------------------
    'オーバーライド処理①　オーバーライド後に同一処理を行わない
    'オーバーライド処理②　オーバーライド内の基本処理のあとに追加で同一処理を行う
    '------------------------------------------------
    Private Sub txtList_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim tmpCntlName As String = String.Empty
        Dim tmpValue As Object = Nothing
        Dim tmpColName As String = String.Empty
        Dim tmpColType As Integer = 0
        Try
            If IsNothing(ListDr) Then
                MsgBox("データが正しく取得できていません", MsgBoxStyle.Exclamation, Me.Text)
                Exit Sub
            End If

            ' sender is late-bound, so Name and Text are resolved at run time. The bound column
            ' name and type are found from the control's name.
            tmpCntlName = sender.Name
            tmpColName = scr.getSingleBindDBColumnName(tmpCntlName)
            tmpColType = scr.getSingleBindDBColumnType(tmpCntlName)

            ' Type 1 (number) turns empty text into 0 and numeric text into Decimal, so "12.5"
            ' becomes 12.5D, while non-numeric text such as "abc" is kept as the string. Type 2
            ' (date) turns numeric text into an Integer. Any other type leaves tmpValue as
            ' Nothing.
            Select Case tmpColType
                Case 0                                                  '文字項目
                    tmpValue = sender.text
                Case 1                                                  '数値項目
                    If sender.text = Nothing Then
                        tmpValue = 0
                    ElseIf IsNumeric(sender.text) Then
                        tmpValue = CDec(sender.text)
                    Else
                        tmpValue = sender.text
                    End If
                Case 2                                                  '日付項目
                    If IsNumeric(sender.text) Then
                        tmpValue = CInt(sender.text)
                    Else
                        tmpValue = sender.text
                    End If
            End Select
            ' CodeListValue may replace the converted value: text such as "10:Tokyo" ends up as
            ' the string "10" whatever the column type. A False result skips every later step.
            If Me.CodeListValue(sender, tmpValue) = False Then
                Call MsgBox("コードリスト値を取得できませんでした", MsgBoxStyle.Exclamation, Me.Text)
                Exit Sub
            End If
            ' ListDr is updated before the handlers below run, so they see the new value.
            ListDr(tmpColName) = tmpValue

            '------------------
            'オーバーライド領域
            '------------------

            '担当者・商品情報種別コードが変わったときはマスター取得
            Select Case tmpCntlName
                ' Each listed combo box runs its own handler after its value is stored. Other
                ' controls only update ListDr.
                Case "cboListColA"
                    Call cboListColA_TextChanged()
                Case "cboListColC"
                    Call cboListColC_TextChanged()
                Case "cboListColE"
                    Call cboListColE_TextChanged()
                Case "cboListColK"
                    Call cboListColK_TextChanged()
                Case "cboListColO"
                    'ver2.00 レシーバーの相手先自社２が入った場合、レシーバーはリセットして顧客を表示する
                    Call cboListColO_TextChanged()
            End Select
            '消費税区分・消費税により対象税額を再計算
            Select Case tmpColName
                ' The Case values come from getExtraValue at run time, so a change to the tax type
                ' column or the tax rate column triggers the tax recalculation.
                Case scr.getExtraValue("TAXTYPE_CD"), scr.getExtraValue("TAX_RATE")
                    Call cboListCol4_Changed()
            End Select
            ' Every successful header edit marks the data as changed and calls
            ' setToolButtonRec(True).
            blnDataChange = True
            Call Me.setToolButtonRec(True)
        Catch ex As Exception
            MsgBox(ex.Message & ControlChars.NewLine & ex.StackTrace, MsgBoxStyle.Critical, Me.Text)
        End Try
    End Sub
    ''' <summary>
    ''' コードリスト用にデータを説別、IT2EXCcmbBoxのTextがコード:コードでない場合はFalseを返す
    ''' </summary>
    ''' <param name="sender">object Sender : IT2EXCcmbBoxオブジェクト</param>
    ''' <param name="objValue">コード値(処理後値が入る)</param>
    ''' <returns>識別成功 : True, 失敗 : False</returns>
    ''' <remarks></remarks>
    Private Function CodeListValue(ByVal sender As Object, ByRef objValue As Object) As Boolean
        ' Finds the first colon, takes all text after it, and removes ":" plus that tail. For
        ' "10:Tokyo" the tail is "Tokyo" and the result is "10". For "A:B:C" the tail is "B:C" and
        ' the result is "A". Text without a colon leaves objValue as it was and still returns
        ' True. Only an exception gives False.
        Try
            Dim iLen As Integer
            iLen = sender.Text.ToString.IndexOf(":")
            If iLen <> -1 Then
                Dim tmpValue As String = sender.Text.Substring(iLen + 1)
                objValue = sender.Text.Replace(":" & tmpValue, "")
            End If
            Return True
        Catch ex As Exception
            MsgBox(ex.Message & ControlChars.NewLine & ex.StackTrace, MsgBoxStyle.Critical, Me.Text)
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Does the same as CodeListValue but for a plain string. Text without a colon comes back
    ''' unchanged, and an exception gives an empty string.
    ''' </summary>
    Private Function CodeListValue_String(ByVal tmpItem As String) As String
        Try
            Dim iLen As Integer
            iLen = tmpItem.IndexOf(":")
            If iLen <> -1 Then
                Dim tmpValue As String = tmpItem.Substring(iLen + 1)
                Return tmpItem.Replace(":" & tmpValue, "")
            Else
                Return tmpItem
            End If
        Catch ex As Exception
            MsgBox(ex.Message & ControlChars.NewLine & ex.StackTrace, MsgBoxStyle.Critical, Me.Text)
        End Try
        Return String.Empty
    End Function
    ''' <summary>
    ''' Looks up the item by the code part of txtValue. If nothing is found it returns False and
    ''' leaves dadr untouched. Otherwise it resets dadr and copies the mapped item columns into it.
    ''' </summary>
    Private Function setItem2DetailRow(ByRef dadr As DataRow, ByRef dsdr As DataRow, ByVal txtValue As String, ByVal RowIndex As Integer) As Boolean
        Try
            Dim tmpDR As DataRow
            Dim DtlKey_Col As String = scr.getExtraValue("D_INDEX")
            Dim DtlChildKey_Col As String = scr.getExtraValue("D_INDEX_CHILD")
            Dim ADD_Date_Col As String = scr.getExtraValue("D_ADD_DATE")
            '商品マスタデータ取得
            Call getItemData(CodeListValue_String(txtValue), tmpDR)
            If tmpDR Is Nothing Then
                Return False
            End If
            ' Every column except D_INDEX, D_INDEX_CHILD, the line-number column and D_ADD_DATE is
            ' reset. This keeps the row's identity while clearing values left by a previously
            ' chosen item.
            For Each t_dc As DataColumn In dadr.Table.Columns
                If t_dc.ColumnName <> DtlKey_Col AndAlso _
                    t_dc.ColumnName <> DtlChildKey_Col AndAlso _
                    t_dc.ColumnName <> colLineNo AndAlso _
                    t_dc.ColumnName <> ADD_Date_Col Then
                    ' The check matches on the type's full name, so System.Int32 and System.Double
                    ' become 0. Decimal, String, DateTime and all other types become DBNull.
                    If t_dc.DataType.FullName.ToUpper.IndexOf("INT32") >= 0 OrElse _
                       t_dc.DataType.FullName.ToUpper.IndexOf("DOUBLE") >= 0 Then
                        dadr(t_dc.ColumnName) = 0
                    Else
                        dadr(t_dc.ColumnName) = System.DBNull.Value
                    End If
                End If
            Next
            '商品マスタ用XMLデータ取得
            Dim DtlMstXml As clsGeneralXml = New clsGeneralXml(IO.Path.Combine(Info.DIR_CHAIN_XML, Me.FILE_MASTER_ITEM_CONNECT))
            ' When the mapping XML cannot be read, Exit Function returns False, and dadr has
            ' already been cleared by the loop above.
            If DtlMstXml.initReadXml = False Then
                MsgBox(DtlMstXml.ERR_MSG, MsgBoxStyle.Exclamation, Me.Text)
                Exit Function
            End If
            Dim tmpDtlMstKey As String
            Dim tmpDtlTntKey As String
            '商品マスタ項目対応付け
            For ColLp As Integer = 0 To tmpDR.Table.Columns.Count - 1

                '商品マスタ項目属性情報取得(項目物理名)
                tmpDtlMstKey = tmpDR.Table.Columns(ColLp).ColumnName
                If tmpDtlMstKey <> String.Empty Then
                    '対応テナント項目
                    tmpDtlTntKey = DtlMstXml.getValue(tmpDtlMstKey, False)

                    ' Item master columns with no mapping are skipped. A mapped name must exist in
                    ' dadr's table.
                    If tmpDtlTntKey <> String.Empty Then
                        '項目設定
                        dadr.Item(tmpDtlTntKey) = tmpDR.Item(tmpDtlMstKey)
                    End If
                End If
            Next

            Return True
        Catch ex As Exception
            MsgBox(ex.Message & ControlChars.NewLine & ex.StackTrace, MsgBoxStyle.Critical, Me.Text)
            Return False
        End Try
    End Function
#End Region
    ''' <summary>
    ''' Any change to a detail cell sets editMeisai, shows and enables btnBuyerChange, and disables
    ''' cboListColK, whose value feeds the IM_ORD_CD condition in getItemDataAryBuyer. Cbo_Cell1 is
    ''' skipped here because CellEndEdit handles it.
    ''' </summary>
    Private Sub GcMultiRow1_CellEditedFormattedValueChanged(ByVal sender As Object, ByVal e As GrapeCity.Win.MultiRow.CellEditedFormattedValueChangedEventArgs)
        Try
            editMeisai = True
            'ver2.00 編集を行うと折り返しボタンの活性するように変更
            btnBuyerChange.Visible = True
            btnBuyerChange.Enabled = True
            cboListColK.Enabled = False
            Dim tmpName As String = e.CellName
            If tmpName <> "Cbo_Cell1" Then
                '保管伝票No.以外の場合
                CellDataChanged(e.RowIndex, e.CellName)
            End If
        Catch ex As Exception
            MsgBox("データの更新に失敗しました" & vbNewLine & ex.Message & vbNewLine & ex.StackTrace, MsgBoxStyle.Critical, Me.Text)
        End Try
    End Sub
    Private Sub GcMultiRow1_CellEndEdit(ByVal sender As Object, ByVal e As GrapeCity.Win.MultiRow.CellEndEditEventArgs)
        Try
            editMeisai = True
            'ver2.00 編集を行うと折り返しボタンの活性するように変更
            btnBuyerChange.Visible = True
            btnBuyerChange.Enabled = True
            cboListColK.Enabled = False
            Dim tmpName As String = e.CellName
            ' Cbo_Cell1 is handled only when editing ends. A return value of 9 from
            ' CellDataChanged rebuilds the grid: DataSet1 is disposed and unbound, then replaced
            ' by ds.Clone(), which copies the table layout but none of the rows.
            If tmpName = "Cbo_Cell1" Then
                '保管伝票No.の場合
                If CellDataChanged(e.RowIndex, e.CellName) = 9 Then
                    'データクリア後eiBand再設定
                    DataSet1.Dispose()
                    DataSet1 = Nothing
                    GcMultiRow1.DataSource = Nothing
                    DataSet1 = ds.Clone()
                    GcMultiRow1.DataSource = DataSet1.Tables(0)

                    ' Validation error keys start with "row:". Matching keys are collected first
                    ' and removed afterwards, because removing them while enumerating Keys would
                    ' throw. For row 3 the prefix checked is "3:" (two characters), so a key for
                    ' row 13 ("13:...") does not match.
                    Dim errBoolList As New ArrayList
                    For Each key As String In GcMultiRow1.ValidateErrorCells.Keys
                        If key.Substring(0, CStr(e.RowIndex).Length + 1) = e.RowIndex & ":" Then
                            errBoolList.Add(key)
                        End If
                    Next
                    For Each err As String In errBoolList
                        GcMultiRow1.ValidateErrorCells.Remove(err)
                    Next
                    ' The template, the data binding with DetailsDataDataRowAry, and the grid
                    ' style are applied again to the new empty table.
                    scr.setMultiRow(GcMultiRow1, MyDefaultTemplate, DataSet1.Tables(0), GRID_NAME, viewID.ToString)
                    scr.setGirdDataBind(GRID_NAME, DataSet1.Tables(0), Me.DetailsDataDataRowAry, viewID.ToString)
                    Me.setMRDataGridStyle(False)
                End If

            End If
        Catch ex As Exception
            MsgBox("データの更新に失敗しました" & vbNewLine & ex.Message & vbNewLine & ex.StackTrace, MsgBoxStyle.Critical, Me.Text)
        End Try
    End Sub


End Class
