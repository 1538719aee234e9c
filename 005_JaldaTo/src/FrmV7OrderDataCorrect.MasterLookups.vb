' Handles the detail-grid actions, master lookups and notices of the order-correction form.
' Clicking a row can open the package-style dialog, after optional required-column checks, and its
' result flows back into dsPackStyle, the change flags and the row's button colours. Deleting a
' row renumbers the line numbers in the grid dataset and rebuilds dsPickingData and dsPackStyle to
' match. The master helpers bind and load the grpSeller, grpReciever, grpItem and grpListALL
' groups through scr, then read rows from those groups by key. The remaining methods set the view
' number, the notice labels for each chain mode and the prompt shown on close.
Imports System.Windows.Forms
Imports System.Drawing
Imports System.Data.SqlClient

Imports GrapeCity.Win.MultiRow
Imports IT2CommonLib.clsCommon
Imports IT2CommonLib.clsCommonValueCheck
Imports IT2ScreenCtl.clsScreenCtl
Imports IT2ScreenCtl.IT2BaseForm
Imports IT2ScreenCtl.IT2BaseComboBox.cmb
Imports IT2ScreenCtl.IT2BaseLabel.lbl
Imports IT2ScreenCtl.IT2BaseButton.btn
Imports IT2ScreenCtl.IT2BaseTextBox.txt
Imports IT2ScreenCtl.IT2BaseGroupBox.grp
Imports IT2ScreenCtl.IT2BaseDateTimePicker.dtp
Imports IT2ScreenCtl.IT2BaseNumericUpDown.nud
Imports IT2ScreenCtl.IT2BaseMultiRow.grd
Imports IT2ScreenCtl.IT2EXECMultiRow
Imports IT2ScreenCtl.IT2EXECImage.pic
Imports IT2CommonLib.clsDateCls

Partial Public Class FrmV7OrderDataCorrect
    Inherits System.Windows.Forms.Form

    '明細表示切替XML制御用:DispViewLine.xmlファイルでこの番号を繰り返し使用する

    'DB通信用変数定義

    'データ格納用
    'XML作成・更新処理


    ''' <summary>
    '''出荷荷姿情報の入力処理
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub InputPackageInfo(ByVal sender As Object, ByVal e As GrapeCity.Win.MultiRow.CellEventArgs)
        ' Opens the package-style dialog for the clicked row in four stages: the optional
        ' required-column check, choosing the dialog's mode, showing the dialog, and then updating
        ' the flags and button colours. A failed check shows a message and returns before the
        ' dialog is created, so nothing changes.
        Try
            Dim blnPackCheck As Boolean = GetBoolItem(scr.getExtraValueNonErr("PACK_CHECK"))
            Dim strCheckProcName As String = scr.getExtraValueNonErr("PACK_CHECK_PROC_NAME")
            Dim sRes As DialogResult = DialogResult.Cancel
            ' The row comes from DetailDrAry at the grid's row index, so DetailDrAry must be in
            ' step with the grid rows. Its line-number value is the key recorded in EditIndexAry.
            Dim orgDr As DataRow = Me.DetailDrAry(e.RowIndex)
            Dim orgHashKey As String = GetStringItem(orgDr.Item(colLineNo))
            Dim targetFlowFlgVal As Integer = 0
            Dim objCol As String = String.Empty   '比較列名(オブジェクト用)
            Dim objColName As String = String.Empty   '比較列名(名称用)
            Dim dr() As DataRow = Nothing   '検索行データ
            If blnPackCheck Then
                '出荷荷姿情報必須チェック
                '   Y:ポジション（拡張)==出荷荷姿情報マスタ.出荷荷姿情報必須チェック

                '出荷荷姿情報必須項目の設定値取得
                scr.getObjectPropertyAry(dr, "PACK_CHECK_CONTENTS", String.Empty)
                ' Each configured row gives a column name to test (the property value) and a
                ' display name for the message (the property name).
                For Each dr1 As DataRow In dr
                    objCol = scr.getObjectPropertyValue(dr1)     '比較列
                    objColName = scr.getObjectPropertyName(dr1)   ' 比較列名
                    ' Types are compared by full name, e.g. "System.Int32". Columns of any other
                    ' type, such as dates or booleans, pass without a check.
                    Dim outType As String = orgDr.Table.Columns(objCol).DataType.ToString
                    ' A string column fails only when GetStringItem gives an empty string. The
                    ' first failing column ends the whole method.
                    If outType = System.Type.GetType("System.String").ToString Then
                        '文字型
                        '   条件列のいずれかが空白値(Empty)の場合、「”XXXX”が入力/選択されていません。”AAAA"は、”XXXX”を入力/選択後に行ってください。」
                        '   の警告メッセージを出力し、処理を終了する
                        If Not GetStringItem(orgDr.Item(objCol)).Equals(String.Empty) Then
                        Else
                            MsgBox(objColName & "が入力/選択されていません。" + Chr(13) + Chr(10) + _
                                    strCheckProcName & "は" & objColName & "を入力/選択後に行ってください。", _
                                    MsgBoxStyle.Exclamation, Me.Text)
                            Exit Sub
                        End If
                    ElseIf outType = System.Type.GetType("System.Int16").ToString OrElse _
                           outType = System.Type.GetType("System.Int32").ToString OrElse _
                           outType = System.Type.GetType("System.Int64").ToString OrElse _
                           outType = System.Type.GetType("System.Double").ToString OrElse _
                           outType = System.Type.GetType("System.Decimal").ToString Then
                        '数値系
                        '   条件列のいずれかが”0”の場合、「”XXXX”が0または未入力です。”AAAA"は、”XXXX”を設定後に行ってください。」
                        '   の警告メッセージを出力し、処理を終了する
                        If GetDecimalItem(orgDr.Item(objCol), 0) = 0 Then
                            ' A numeric column fails when GetDecimalItem, given 0 as its second
                            ' argument, returns 0. For example, a quantity of 0 blocks the dialog
                            ' and names that column in the message.
                            MsgBox(objColName & "が0または未入力です。" + Chr(13) + Chr(10) + _
                                   strCheckProcName & "は" & objColName & "を設定後に行ってください。", _
                                   MsgBoxStyle.Exclamation, Me.Text)
                            Exit Sub
                        Else
                            '処理なし
                        End If
                    Else
                        '条件列のデータ型は文字型(String)/数値型(ShortInt/Integer/LongInt/Float/Double)以外のとき処理なし
                    End If
                Next
            End If
            ' Mode choice: with blnDataStatus 2 and chain mode 22001, the dialog keeps procMode.
            ' With status 2 and any other chain it is forced to 2. Any other status uses procMode.
            If blnDataStatus = 2 Then
                '->訂正
                If Info.CHAIN_MODE = 22001 Then
                    '   入力時と同じモードを引き継ぐ
                    targetFlowFlgVal = Me.procMode
                Else
                    '   訂正モードで表示する
                    targetFlowFlgVal = 2
                End If
            Else
                '上記以外
                '->既定値（入力時と同じ）
                targetFlowFlgVal = Me.procMode
            End If
            ' 荷姿情報検索
            Using frmPackStyle As New FrmV7ShipPackStyleInfoInput(Me.Info, ListDr, orgDr, dsPackStyle, scrMode, targetFlowFlgVal)
            ' dsPackStyle is replaced by a copy of the dialog's dsPackInfo after every close,
            ' whatever the result, before the result itself is examined.
            sRes = frmPackStyle.ShowDialog()
            dsPackStyle = frmPackStyle.dsPackInfo.Copy()

            ' Only OK combined with the dialog's own change flag leads to further work. Abort
            ' raises an exception, which the outer catch wraps, and any other result ends quietly.
            If sRes = DialogResult.OK Then
                If frmPackStyle.blnDataChange Then
                    '自画面の「確定」を押下し、入力項目に変更があった場合のフラグ処理
                    '内部保持している更新用テーブルの対象行の1件を更新する
                    Me.ToolBar5.Visible = True
                    ' blnDataChange makes DataNextEditCheck ask before discarding edits.
                    ' FlagDetailChange and ToolBar5 mark that there are pending changes.
                    Me.blnDataChange = True
                    Me.FlagDetailChange = True
                    ' The Contains check keeps each line number in EditIndexAry only once, even if
                    ' the dialog is confirmed several times for the same row.
                    If Not EditIndexAry.Contains(orgHashKey) Then
                        EditIndexAry.Add(orgHashKey)
                    End If
                    '出荷荷姿情報入力ボタンの色変更
                    '    貼付位置拡張項目「出荷荷姿情報入力ボタン位置」 BUTTON_PACKAGE_COL_NO
                    Dim strPackBtnColNo As String = scr.getExtraValueNonErr("BUTTON_PACKAGE_COL_NO")
                    '    貼付位置拡張項目「ボタンベース色」 BASE_BUTTON_COLOR
                    Dim strBtnBaseColor As String = scr.getExtraValueNonErr("BASE_BUTTON_COLOR")
                    '    貼付位置拡張項目「処理後：ボタンベース色」 "BUTTON_PACKAGE_COLOR_BASE"
                    Dim strAfterBtnBaseColor As String = scr.getExtraValueNonErr("BUTTON_PACKAGE_COLOR_BASE")
                    '    貼付位置拡張項目「処理中背景色」 "BUTTON_PACKAGE_COLOR_CHANGE"
                    Dim strAfterBtnChangeColor As String = scr.getExtraValueNonErr("BUTTON_PACKAGE_COLOR_CHANGE")
                    '    貼付位置拡張項目「処理中前景色」 "BUTTON_PACKAGE_FORE_COLOR_CHANGE"
                    Dim strAfterBtnForeColor As String = scr.getExtraValueNonErr("BUTTON_PACKAGE_FORE_COLOR_CHANGE")

                    '    色情報変換用
                    Dim cvCell As New ColorConverter
                    ' Colour fallbacks: the base colour defaults to Gainsboro, the after-base
                    ' colour falls back to the base colour, the changing colour falls back to the
                    ' after-base colour, and the text colour defaults to black. With only
                    ' BASE_BUTTON_COLOR set to "Red", all three backgrounds become Red.
                    Dim baseBtnColor As Color = Color.Gainsboro
                    Dim AfterBtnBaseColor As Color = Color.Gainsboro
                    Dim AfterBtnChangeColor As Color = Color.Gainsboro
                    Dim AfterBtnForeColor As Color = Color.Black
                    Dim targetPackBtnName As String = String.Empty
                    Dim packDr() As DataRow = Nothing
                    ' 色情報設定
                    'ベースボタン色設定
                    If Not strBtnBaseColor.Equals(String.Empty) Then
                        ' 色指定されている場合
                        baseBtnColor = DirectCast(cvCell.ConvertFromString(strBtnBaseColor), Color)
                    End If
                    '処理後ボタンベース色
                    If Not strAfterBtnBaseColor.Equals(String.Empty) Then
                        ' 色指定されている場合
                        AfterBtnBaseColor = DirectCast(cvCell.ConvertFromString(strAfterBtnBaseColor), Color)
                    Else
                        AfterBtnBaseColor = baseBtnColor
                    End If
                    '処理中背景色
                    If Not strAfterBtnChangeColor.Equals(String.Empty) Then
                        ' 色指定されている場合
                        AfterBtnChangeColor = DirectCast(cvCell.ConvertFromString(strAfterBtnChangeColor), Color)
                    Else
                        ' ColorConverter throws on a string it cannot parse. That happens outside
                        ' the inner Try, so the outer catch wraps it, after the change flags have
                        ' already been set.
                        AfterBtnChangeColor = AfterBtnBaseColor
                    End If
                    '処理中前景色
                    If Not strAfterBtnForeColor.Equals(String.Empty) Then
                        ' 色指定されている場合
                        AfterBtnForeColor = DirectCast(cvCell.ConvertFromString(strAfterBtnForeColor), Color)
                    End If
                    '出荷荷姿情報入力ボタン(パッケージボタン)
                    If Not strPackBtnColNo = String.Empty Then
                        ' The cell name joins "Btn_Cell" and the configured column number, so "5"
                        ' gives "Btn_Cell5". With no number configured, no colours are changed.
                        targetPackBtnName = "Btn_Cell" + strPackBtnColNo
                        ' Any error while colouring, such as a missing cell name, is swallowed
                        ' here, so the change flags set above stay in place.
                        Try
                            ' Matching pack-style data for this row gives the changing colours.
                            ' When pack data exists for other rows only, or there is none at all,
                            ' the button gets the after-base colour with black text.
                            If dsExistData(Me.dsPackStyle) Then
                                '対象の出荷荷姿情報が存在する場合
                                '出荷荷姿情報.のHASH + 行番号(対象行)とhasKeyが一致するデータの取得
                                If getTargetPackageStyleInfo(orgDr, packDr) Then
                                    '対象の入力中の商品情報がある場合
                                    '出荷荷姿情報入力ボタンの色変更(処理済の状況：処理済み状況の色)
                                    Me.GcMultiRow1.Rows(e.RowIndex).Cells(targetPackBtnName).Style.BackColor = AfterBtnChangeColor
                                    Me.GcMultiRow1.Rows(e.RowIndex).Cells(targetPackBtnName).Style.ForeColor = AfterBtnForeColor
                                Else
                                    'データが存在するがキーが異なり存在しない場合
                                    Me.GcMultiRow1.Rows(e.RowIndex).Cells(targetPackBtnName).Style.BackColor = AfterBtnBaseColor
                                    Me.GcMultiRow1.Rows(e.RowIndex).Cells(targetPackBtnName).Style.ForeColor = Color.Black
                                End If
                            Else
                                '項目選択行の出荷荷姿情報が存在しない場合の設定
                                Me.GcMultiRow1.Rows(e.RowIndex).Cells(targetPackBtnName).Style.BackColor = AfterBtnBaseColor
                                Me.GcMultiRow1.Rows(e.RowIndex).Cells(targetPackBtnName).Style.ForeColor = Color.Black
                            End If
                        Catch ex As Exception
                            '処理なし
                        End Try
                    End If
                End If
            ElseIf sRes = DialogResult.Abort Then
                '異常終了
                Throw New Exception("荷姿情報入力画面にて例外エラー発生")
            End If
            End Using
        Catch ex As Exception
            ' Every failure, including the exception for an Abort result, is raised again with the
            ' method name and the original message.
            Throw New Exception("出荷荷姿情報入力処理にて例外エラー発生(InputPackageInfo)" + Chr(13) + Chr(10) + ex.Message)
        End Try
    End Sub

    ''' <summary>
    '''指定行の行削除
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub RowDelete(ByVal sender As Object, ByVal e As GrapeCity.Win.MultiRow.CellEventArgs)
        ' A row is deleted only when error cells exist on that row alone and more than one row
        ' remains. It is removed from the grid dataset, the remaining rows and their picking and
        ' pack-style rows are renumbered, and the grid is rebound.
        Try
            Dim objKey As String
            ' ValidateErrorCells is read as a Hashtable whose keys start with the row index and a
            ' colon (Chr(58)).
            For Each objKey In DirectCast(GcMultiRow1.ValidateErrorCells, Hashtable).Keys
                '削除対象行とは違う行IDの入力エラーセルが存在する場合、エラーを発生させる
                If objKey.Substring(0, e.RowIndex.ToString.Length + 1) <> e.RowIndex.ToString + Chr(58) Then
                    MsgBox("他行に入力エラーが存在します" + Chr(13) + Chr(10) _
                        + "エラー修正後、削除してください", MsgBoxStyle.Exclamation, Me.Text)
                    Exit Sub
                End If
            Next

            ' The last remaining row can never be deleted.
            If Me.DetailDrAry.Length = 1 Then
                '削除対象が最後の1行の場合はエラー(事故防止)
                MsgBox("全ての行を削除することはできません", MsgBoxStyle.Exclamation, Me.Text)
                Exit Sub
            End If

            'マルチロウ用dsの取得
            Dim ds As New DataSet
            ' The grid's row index is used directly as the row's position in the DataTable.
            scr.getGridDBDataSet(ds, Me.GRID_NAME, False)
            '対象行の行削除(dsデータ内)
            ds.Tables(0).Rows.RemoveAt(e.RowIndex)

            '*** 2016.09.14. add. start.***
            '行番号の再整列
            ' 行番号の再取得.
            Dim intLineNoLength As Integer = GetIntegerItem(scr.getExtraValue("LINE_NO_LENGTH"))
            Dim strlineNo As String = String.Empty
            Dim strWKlineNo As String = String.Empty
            'SQLピッキング情報データセットをコピー
            '出荷荷姿データも可変の項目があるため念のためコピー...worktable
            Dim dsWKPickingData As DataSet = dsPickingData.Clone()
            Dim dsWKPackStyle As DataSet = dsPackStyle.Clone()
            Dim strChildrenIndex As String = scr.getExtraValue("D_INDEX_CHILD")
            For i As Integer = 0 To ds.Tables(0).Rows.Count - 1
                strlineNo = (i + 1).ToString.PadLeft(intLineNoLength, "0"c)
                strWKlineNo = (i + 1).ToString.PadLeft(5, "0"c)
                'データセットのピッキングデータを修正
                If dsExistData(Me.dsPickingData) Then
                    '対象行
                    Dim pickingLineNo As String = GetStringItem(ds.Tables(0).Rows(i).Item(colLineNo))
                    Dim pickingBaseLinoColumnName As String = scr.getExtraValue("PIKKING_LINE_NO")
                    ' The Select runs on the row's old line number, which is read before it is
                    ' overwritten further down, so the lookup has to stay ahead of that
                    ' assignment. Matching rows are renumbered in place and then copied through
                    ' ItemArray.
                    Dim dsRow() As DataRow = dsPickingData.Tables(0).Select(pickingBaseLinoColumnName + " = '" + pickingLineNo + "'")
                    For Each pickingRow As DataRow In dsRow
                        pickingRow(pickingBaseLinoColumnName) = strlineNo
                        'Addする
                        dsWKPickingData.Tables(0).Rows.Add(pickingRow.ItemArray)
                    Next
                End If
                '出荷荷姿情報 親子関係の修正
                If dsExistData(Me.dsPackStyle) Then
                    '対象行
                    Dim parentsLineNo As String = GetStringItem(ds.Tables(0).Rows(i).Item(strChildrenIndex))
                    Dim parentsBaseLinoColumnName As String = scr.getExtraValue("PACK_D_INDEX_CHILD")
                    Dim dsRow() As DataRow = dsPackStyle.Tables(0).Select(parentsBaseLinoColumnName + " = '" + parentsLineNo + "'")
                    For Each targetRow As DataRow In dsRow
                        targetRow(parentsBaseLinoColumnName) = strWKlineNo
                        'Addする
                        dsWKPackStyle.Tables(0).Rows.Add(targetRow.ItemArray)
                    Next

                End If
                ' The new numbers are written only after both lookups for this row have used the
                ' old values.
                ds.Tables(0).Rows(i).Item(colLineNo) = strlineNo
                'Set New Line No

                ds.Tables(0).Rows(i).Item(strChildrenIndex) = strWKlineNo
                'Set New Line No

            Next
            ' Each dataset is replaced only when it held data. The work copy is copied and then
            ' disposed.
            If Me.dsExistData(dsPickingData) Then
                dsPickingData = New DataSet
                dsPickingData = dsWKPickingData.Copy()
                dsWKPickingData.Dispose()
                dsWKPickingData = Nothing
            End If
            If Me.dsExistData(dsPackStyle) Then
                dsPackStyle = New DataSet
                dsPackStyle = dsWKPackStyle.Copy()
                dsWKPackStyle.Dispose()
                dsWKPackStyle = Nothing

            End If
            '***2016.09.14 add. End.*****

            'マルチロウ用dsを書き戻し
            scr.setGridDBDataSet(ds, Me.GRID_NAME)
            '明細データを再取得
            scr.getGridDBDataRowAry(Me.DetailDrAry, Me.GRID_NAME, False)

            'エラー情報を削除
            Me.GcMultiRow1.ValidateErrorCells.Clear()


            '行削除後の再表示
            Me.scr.setGirdDataBind(Me.GRID_NAME, Me.DataSet1.Tables(0), Me.DetailDrAry, Me.viewID.ToString())


            'バインド後に追加するカラムが存在する場合を想定して再度表示処理を行う
            Call setMRDataGridStyle()

            '計算列、計算行の表示・更新処理
            Call Me.AutoCalcTotalProc()

            ' The delete counts as an unsaved edit for the prompt on close.
            Me.blnDataChange = True
            'データ更新フラグON
            Me.ToolBar5.Visible = True

        Catch ex As Exception
            Throw New Exception("行削除処理にて例外エラー発生(RowDelete)" + Chr(13) + Chr(10) + ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Divides the quantity by the unit value and rounds by type: 0 rounds half away from zero, 1
    ''' takes the floor and 2 takes the ceiling. Any other type returns 0.
    ''' </summary>
    Private Function calcCase(ByVal caseCalcType As Integer, ByVal quantValue As Decimal, ByVal unitValue As Decimal) As Decimal
        Try
            Dim calVal1 As Decimal = 0
            Dim calVal2 As Decimal = 0

            Dim resultCalcCase As Decimal = 0

            ' A unitValue of 0 makes the Decimal division throw, and the catch raises it again.
            ' For example, 10 divided by 4 gives 2.5, which becomes 3 under type 0, 2 under type 1
            ' and 3 under type 2.
            calVal1 = quantValue / unitValue

            Select Case caseCalcType
                Case 0
                    'ROUND
                    calVal2 = Fix(calVal1 + 0.5 * Math.Sign(calVal1))
                Case 1
                    'ROUNDDOWN
                    calVal2 = Math.Floor(calVal1)

                Case 2
                    'ROUNDUP
                    calVal2 = Math.Ceiling(calVal1)

            End Select

            resultCalcCase = calVal2

            Return resultCalcCase

        Catch ex As Exception
            Throw ex
        End Try

    End Function


    ''' <summary>
    '''取引先マスタ重複なしデータバインド処理
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub getSellerDataAry()
        ' Binds grpSeller with an empty condition and loads its data. getSellerData and
        ' getOnlyOneSellerData then read from this same group.
        Try
            Dim whereHashTable As New IT2CommonLib.IT2EXHashTable
            '   データバインド
            scr.setSingleBindDBWhere("grpSeller", "", whereHashTable)
            '   データの取得
            scr.setSingleDBData("grpSeller", whereHashTable)
        Catch ex As Exception
            Throw New Exception("取引先マスタデータ取得処理にて例外エラー発生(getSellerDataAry)" + Chr(13) + Chr(10) + ex.Message)
        End Try
    End Sub

    ''' <summary>
    '''取引先マスタデータ(重複なし)より値を取得
    ''' </summary>
    ''' <param name="KeyCode"></param>
    ''' <param name="targetCol"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function getSellerData(ByVal KeyCode As String, ByVal targetCol As String) As String
        ' Looks up the seller row by claim code (the user code) and the given seller code. It
        ' returns "" for a blank key, when no row is found, or when the column holds DBNull.
        Try
            Dim KeyTable As New IT2CommonLib.IT2EXHashTable
            Dim SellerDr As DataRow = Nothing
            Dim dataStr As Object = Nothing

            If KeyCode.Trim = String.Empty Then
                getSellerData = String.Empty
                Exit Function
            End If

            KeyTable.Add(scr.getExtraValue("S_CLAIM_CD"), Me.Info.USER_CODE)
            KeyTable.Add(scr.getExtraValue("S_SELLER_CD"), KeyCode)
            'データ行を取得
            scr.getSingleDBDataRow(SellerDr, "grpSeller", KeyTable, 0)

            If SellerDr Is Nothing Then
                dataStr = String.Empty
            Else
                ' targetCol must be a column of grpSeller's rows, or the indexer throws and the
                ' catch wraps the error.
                dataStr = SellerDr(targetCol)
            End If

            If dataStr Is DBNull.Value Then
                dataStr = String.Empty
            End If

            getSellerData = dataStr
        Catch ex As Exception
            Throw New Exception("取引先マスタデータ取得処理にて例外エラー発生(getSellerData)" + Chr(13) + Chr(10) + ex.Message)
        End Try
    End Function

    ''' <summary>
    ''' Keyed only by the claim code. It returns the seller-code column of the row that
    ''' getSingleDBDataRow gives, or "" when there is none.
    ''' </summary>
    Private Function getOnlyOneSellerData() As String
        Try
            Dim KeyTable As New IT2CommonLib.IT2EXHashTable
            Dim SellerDr As DataRow = Nothing
            Dim dataStr As Object = Nothing


            KeyTable.Add(scr.getExtraValue("S_CLAIM_CD"), Me.Info.USER_CODE)
            'データ行を取得
            scr.getSingleDBDataRow(SellerDr, "grpSeller", KeyTable, 0)

            If SellerDr Is Nothing Then
                dataStr = String.Empty
            Else
                dataStr = SellerDr(scr.getExtraValue("S_SELLER_CD"))
            End If

            If dataStr Is DBNull.Value Then
                dataStr = String.Empty
            End If

            getOnlyOneSellerData = dataStr
        Catch ex As Exception
            Throw New Exception("取引先マスタデータ取得処理にて例外エラー発生(getOnlyOneSellerData)" + Chr(13) + Chr(10) + ex.Message)
        End Try
    End Function

    ''' <summary>
    '''納品先マスタ重複なしデータバインド処理
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub getReciverDataAry()
        ' Binds grpReciever with an empty condition and loads its data for getRecieverData.
        Try
            Dim whereHashTable As New IT2CommonLib.IT2EXHashTable
            '   データバインド
            scr.setSingleBindDBWhere("grpReciever", "", whereHashTable)
            '   データの取得
            scr.setSingleDBData("grpReciever", whereHashTable)
        Catch ex As Exception
            Throw New Exception("納品先マスタデータ取得処理にて例外エラー発生(getReciverDataAry)" + Chr(13) + Chr(10) + ex.Message)
        End Try
    End Sub
    ''' <summary>
    '''納品先マスタデータ(重複なし)より値を取得
    ''' </summary>
    ''' <param name="KeyCode"></param>
    ''' <param name="targetCol"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function getRecieverData(ByVal KeyCode As String, ByVal targetCol As String) As String
        ' Unlike the seller lookup, this uses a single key, R_DELV_CD. A blank key, a missing row
        ' or DBNull each give "".
        Try
            Dim KeyTable As New IT2CommonLib.IT2EXHashTable
            Dim RecieverDr As DataRow = Nothing
            Dim dataStr As Object = Nothing

            If KeyCode.Trim = String.Empty Then
                getRecieverData = String.Empty
                Exit Function
            End If

            KeyTable.Add(scr.getExtraValue("R_DELV_CD"), KeyCode)
            'データ行を取得
            scr.getSingleDBDataRow(RecieverDr, "grpReciever", KeyTable, 0)

            If RecieverDr Is Nothing Then
                dataStr = String.Empty
            Else
                dataStr = RecieverDr(targetCol)
            End If

            If dataStr Is DBNull.Value Then
                dataStr = String.Empty
            End If

            getRecieverData = dataStr
        Catch ex As Exception
            Throw New Exception("納品先マスタデータ取得処理にて例外エラー発生(getRecieverData)" + Chr(13) + Chr(10) + ex.Message)
        End Try
    End Function

    '-First-ストアド追加
    ''' <summary>
    '''商品マスタ重複なしデータバインド処理
    ''' </summary>
    ''' <param name="Key"></param>
    ''' <param name="ItemDr"></param>
    ''' <remarks></remarks>
    Private Sub getItemData(ByVal Key As String, ByRef ItemDr As DataRow)
        ' Fills ItemDr ByRef with the grpItem row for the item code. Unlike the seller and
        ' receiver getters, it does no Nothing or DBNull handling, so the caller receives whatever
        ' getSingleDBDataRow leaves.
        Try
            Dim KeyTable As New IT2CommonLib.IT2EXHashTable
            KeyTable.Add(scr.getExtraValue("IM_ITEM_CD"), Key)
            'データ行を取得
            scr.getSingleDBDataRow(ItemDr, "grpItem", KeyTable, 0)
        Catch ex As Exception
            Throw New Exception("商品情報取得処理にて例外エラー発生(getItemData)" + Chr(13) + Chr(10) + ex.Message)
        End Try
    End Sub

    Private Function getItemDataAry() As DataRow()
        ' Binds and loads grpItem with the condition IM_DATA_CD = "0", then returns the matching
        ' rows from the same group using the same key table.
        Try
            Dim KeyTable As New IT2CommonLib.IT2EXHashTable
            Dim ListDr() As DataRow = Nothing
            KeyTable.Add(scr.getExtraValue("IM_DATA_CD"), "0")
            'データバインド
            scr.setSingleBindDBWhere("grpItem", "", KeyTable)
            scr.setSingleDBData("grpItem", KeyTable)

            'データ行を取得
            scr.getSingleDBDataRowAry(ListDr, "grpItem", KeyTable)
            Return ListDr
        Catch ex As Exception
            Throw New Exception("商品情報取得処理にて例外エラー発生(getItemDataAry)" + Chr(13) + Chr(10) + ex.Message)
        End Try
    End Function

    'End-ストアド追加

    '-First-ストアド追加
    ''' <summary>
    '''既存データ重複チェック処理
    ''' </summary>
    ''' <param name="checkTradeNo"></param>
    ''' <param name="TradeNoObjName"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function checkExistData( _
                        Optional ByVal checkTradeNo As String = "", _
                        Optional ByVal TradeNoObjName As String = "") As Integer
        ' Returns 1 when grpListALL has any row for the condition and -1 otherwise. With no trade
        ' number, the condition is taken from the grpKeyItem combo settings; otherwise it is the
        ' one bound column named by TradeNoObjName.
        Try
            Dim WhereHashTable As New IT2CommonLib.IT2EXHashTable
            Dim dr() As DataRow = Nothing
            'WHERE用ハッシュテーブルの設定
            If checkTradeNo.Equals(String.Empty) Then
                ' The new table created above is replaced here, so the condition comes entirely
                ' from getComboSQLWhere.
                WhereHashTable = Me.scr.getComboSQLWhere(Me.grpKeyItem.Name)
            Else
                WhereHashTable.Add(Me.scr.getSingleBindDBColumnName(TradeNoObjName), checkTradeNo)
            End If

            'データの更新
            scr.setSingleDBData("grpListALL", WhereHashTable)
            scr.getSingleDBDataRowAry(dr, "grpListALL", WhereHashTable)
            If dr.Length = 0 Then
                Return -1
            End If

            Return 1
        Catch ex As Exception
            Throw New Exception("既存データ重複チェック処理にて例外エラー発生(checkExistData)" + Chr(13) + Chr(10) + ex.Message)
        End Try
    End Function
    ''' <summary>
    '''詳細切り替え用用一覧の読込を行う
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub GetDetailSwitchXML()
        ' Makes sure the XML holds an entry for this user and display, writing "0" when there is
        ' none, then reads viewID from it.
        Try
            Dim drTemp() As DataRow = Nothing
            If GnXml.initWriteXml() Then
                GnXml.getDataRowAry(drTemp, Me.Info.USER_CODE, Me.DISPLAY_ID)
                If drTemp.Length = 0 Then
                    'レコードがない場合に初期値を書く
                    GnXml.setEditValue(Me.Info.USER_CODE, Me.DISPLAY_ID, "0")
                    GnXml.xmlFileMake()
                End If
                drTemp = Nothing
            End If
            Me.viewID = GetIntegerItem(GnXml.getValue(Me.Info.USER_CODE, Me.DISPLAY_ID))
            ' Out-of-range values fall back to 0. For example, with MaxPage 3 a stored 5 or -1
            ' becomes 0, while 2 is kept.
            If Me.viewID < 0 OrElse Me.viewID > Me.MaxPage - 1 Then
                Me.viewID = 0
            End If

        Catch ex As Exception
            Throw New Exception("明細表示XMLファイル作成処理にて例外エラー発生" + Chr(13) + Chr(10) + ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Returns True when nothing has changed, or when the user answers Yes to discarding the edits.
    ''' </summary>
    Private Function DataNextEditCheck() As Boolean
        Try
            If blnDataChange Then
                If MsgBox("編集中です。編集中の情報を破棄してもよろしいですか？", vbYesNo + vbQuestion, Me.Text) = MsgBoxResult.Yes Then
                    Return True
                Else
                    Return False
                End If
            Else
                Return True
            End If
        Catch ex As Exception

        End Try
    End Function
    ''' <summary>
    '''日生協BMS下請法文言表示
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub CoopBMSMessage()
        ' Only for chain mode 22001. Failures are logged and never raised.
        Try
            Dim strRes As String = String.Empty
            Dim intTrdOpra As Integer = 0
            Dim intPayOpra As Integer = 0
            Dim intPayDate As Integer = 0
            Dim intGoDeliOpra As Integer = 0
            Dim intGoDeliCondi As Integer = 0
            Dim blnRowRaw As Boolean = False

            If Info.CHAIN_MODE = 22001 Then
                ' OL_FREE is read by fixed 1-based positions: character 1 is the trade flag, 2 the
                ' payment flag, 3 to 5 the number of days, 6 and 7 the delivery flags. vbNarrow
                ' turns full-width digits into half-width digits before parsing.
                If Not IsDBNull(Me.ListDr("OL_FREE")) Then
                    'OL_FREEがNULLでない場合
                    strRes = Me.ListDr("OL_FREE").ToString
                    'プロシージャのパラメータの結果を分類分けして取得する
                    intTrdOpra = GetIntegerItem(StrConv(Mid(strRes, 1, 1), vbNarrow, 0))
                    intPayOpra = GetIntegerItem(StrConv(Mid(strRes, 2, 1), vbNarrow, 0))
                    intPayDate = GetIntegerItem(StrConv(Mid(strRes, 3, 3), vbNarrow, 0))
                    intGoDeliOpra = GetIntegerItem(StrConv(Mid(strRes, 6, 1), vbNarrow, 0))
                    intGoDeliCondi = GetIntegerItem(StrConv(Mid(strRes, 7, 1), vbNarrow, 0))

                    ' A value that is blank after trimming leaves labels 1 and 2 exactly as they
                    ' were.
                    If strRes.Trim <> String.Empty Then

                        Dim blnGOU As Boolean = False

                        ' For example, "1103011" gives four flags of 1 and days "030", which is
                        ' numeric, so both labels are shown with 30 days. A non-numeric days field
                        ' hides them.
                        If intTrdOpra = 1 AndAlso intPayOpra = 1 AndAlso intGoDeliOpra = 1 AndAlso intGoDeliCondi = 1 _
                        AndAlso Not Mid(strRes, 3, 3).Trim = String.Empty AndAlso IsNumeric(Mid(strRes, 3, 3).Trim) Then
                            blnGOU = True
                        End If

                        If blnGOU Then
                            Me.lblMessage1.Visible = True
                            Me.lblMessage2.Visible = True
                            lblMessage1.Text = "支払期日は、現行の商品取引契約書及び商品取引契約書に関する覚書によります。原料の発注の場合、支払期日、方法等は原料の売買に関する契約書によります。支払方法は、現行の商品取引契約書及び商品取引契約書に関する覚書によります。原料の発注の場合、支払期日、方法等は原料の売買に関する契約書によります。商品受入検査終了日は、納品日の  " + intPayDate.ToString + "日以内です。電子記録債権サービスでのお支払の場合、電子記録債権金額は、日生協原価金額に同じです。"
                            lblMessage2.Text = "電子記録債権満期日は、上記記載の覚書によります。"

                        Else
                            Me.lblMessage1.Visible = False
                            Me.lblMessage2.Visible = False
                        End If
                    End If
                Else
                    Me.lblMessage1.Visible = False
                    Me.lblMessage2.Visible = False
                End If
                ' Label 3 is set independently of OL_FREE. It is shown when any detail row has
                ' OD_MINOR_CATEG equal to 1, and the loop stops at the first such row.
                If DetailDrAry Is Nothing Then
                    Me.lblMessage3.Visible = False
                Else
                    For Each dr As DataRow In DetailDrAry
                        If Not IsDBNull(dr("OD_MINOR_CATEG")) Then
                            If GetIntegerItem(dr("OD_MINOR_CATEG")) = 1 Then
                                blnRowRaw = True
                                Exit For
                            End If
                        End If
                    Next
                    If blnRowRaw Then
                        Me.lblMessage3.Text = "原料支給欄 １：支給する原材料の品名、数量、引渡期日、対価、決裁期日、決裁方法等は、別途交付する「支給原材料明細書」及び「納品明細書」によります。"
                        Me.lblMessage3.Visible = True
                    Else
                        Me.lblMessage3.Visible = False
                    End If
                End If
            End If

        Catch ex As Exception
            ' The error is written to the process history at level 9. If logging itself fails,
            ' that failure is swallowed too, so the form never sees an exception from here.
            Try
                Info.setProcHistory(Me.Text, "日生協BMS下請法文言表示処理にて例外エラー：" & ex.Message, 9)
            Catch ex2 As Exception
            End Try
        End Try
    End Sub
    ''' <summary>
    '''コープデリBMS下請法文言処理
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub BelreVikBMSMessage()
        ' Only for chain mode 26001. The red bold notice appears only when OL_FREE_KANA is exactly
        ' "1". Any other value, or DBNull, hides label 1.
        Try
            Dim strRes As String = String.Empty


            If Info.CHAIN_MODE = 26001 Then
                If Not IsDBNull(Me.ListDr("OL_FREE_KANA")) Then
                    'OL_FREE_KANAがNULLでない場合


                    If ListDr.Item("OL_FREE_KANA").ToString.Equals("1") Then

                        lblMessage1.Text = "※納品検査の完了期日は納品日当日となります。" _
                                         & vbCrLf _
                                         & "※支払期日、方法等は「支払条件に関する覚書」によります。"
                        lblMessage1.ForeColor = Color.Red
                        lblMessage1.Font = New Font("MS UI Gothic", 12, FontStyle.Bold)
                        Me.lblMessage1.Visible = True

                    Else
                        Me.lblMessage1.Visible = False
                    End If
                Else
                    Me.lblMessage1.Visible = False
                End If

            End If

        Catch ex As Exception
            Try
                Info.setProcHistory(Me.Text, "コープデリ下請法文言表示処理にて例外エラー：" & ex.Message, 9)
            Catch ex2 As Exception
            End Try
        End Try
    End Sub

    ''' <summary>
    ''' For chain mode 29001 the notice is shown every time, with no data condition. Errors are
    ''' logged only.
    ''' </summary>
    Private Sub PalSystemMessage()
        Try
            Dim strRes As String = String.Empty



            If Info.CHAIN_MODE = 29001 Then

                lblMessage1.Text = "[訂正納品指定時刻]はフォーマットチェックは行いません。" _
                                 & vbCrLf & "マッピングシートで定められた形式で設定してください。"

                lblMessage1.ForeColor = Color.Red

                lblMessage1.Font = New Font("MS UI Gothic", 11, FontStyle.Bold)

                Me.lblMessage1.Visible = True

            End If

        Catch ex As Exception
            Try
                Info.setProcHistory(Me.Text, "パルシステム用文言表示処理にて例外エラー：" & ex.Message, 9)
            Catch ex2 As Exception
            End Try
        End Try
    End Sub


    ''' <summary>
    '''画面終了時にData Disposeを行う
    ''' </summary>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Protected Overrides Sub OnClosing(ByVal e As System.ComponentModel.CancelEventArgs)
        'ハンドルOFF

        Call setHandleOff()
        ' Handles are switched off before the prompt. Answering No cancels the close, which keeps
        ' the unsaved edits on screen.
        If Not Me.DataNextEditCheck() Then
            e.Cancel = True
        End If
        ' The close is logged to the process history whether or not it was cancelled.
        Info.setProcHistory(Me.Text, "画面終了", 0)
    End Sub
End Class
