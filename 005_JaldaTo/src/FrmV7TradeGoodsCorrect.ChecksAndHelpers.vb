' Checks and helpers for the trade-goods correction form. They compare a detail row's quantity
' with the total of its package-style rows under a configurable rule, and copy configured column
' values into hash tables. They also open the package-style input dialog from a grid button,
' recolour that button, and save and restore the selected view page through GnXml. The methods
' share form state: blnDataChange marks unsaved edits, dsPackStyle holds the package data returned
' by the dialog, and viewID is read by GetDetailSwitchXML and written back in OnClosed. Closing
' goes Close, then OnClosing, then DataEditCheck, so a path that has already cleared blnDataChange
' closes without a second prompt.
Option Explicit On

Partial Public Class FrmV7TradeGoodsCorrect
    Inherits System.Windows.Forms.Form

    '2013/09/04 荷姿新データ入力画面

#Region "Field"

#End Region

#Region "Method"
    ''' <summary>
    ''' 対象出荷荷姿情報数量チェック処理
    ''' </summary>
    ''' <param name="drDetail">出荷データ</param>
    ''' <param name="drPackInfoAry">出荷荷姿情報データロウ配列</param>
    ''' <returns>True:チェック結果OK　false:エラー発生</returns>
    ''' <remarks>
    ''' <para>作成情報：2013/10/02</para>
    ''' </remarks>
    Private Function checkPackQuant(ByVal drDetail As DataRow, ByVal drPackInfoAry As DataRow()) As Boolean
        ' The rule number comes from the PACK_QUANT_CHECK extra value, and the column and caption
        ' names used for the comparison and messages come from further extra values. Returns True
        ' to let the caller continue, and False when the user must correct the data or chose not
        ' to save.
        Try
            ''出荷荷姿情報チェックタイプ
            Dim checkType As Integer = GetIntegerItem(scr.getExtraValueNonErr("PACK_QUANT_CHECK"))
            ' A missing, empty or non-integer setting also converts to 0 through GetIntegerItem,
            ' so the check is off unless a rule number is configured.
            If checkType = 0 Then
                Return True
            End If
            ''チェック対象_明細数量列
            Dim detailQuantCol As String = GetStringItem(scr.getExtraValue("PACK_QUANT_CHECK_DETAILS_COL"))
            ''チェック対象_出荷荷姿情報数量列
            Dim packQuantCol As String = GetStringItem(scr.getExtraValue("PACK_QUANT_CHECK_PACKAGE_COL"))

            ''チェック対象_明細数量名称
            Dim detailQuantName As String = GetStringItem(scr.getExtraValue("PACK_QUANT_CHECK_DETAILS_NAME"))
            ''チェック対象_出荷荷姿情報数量名称
            Dim packQuantName As String = GetStringItem(scr.getExtraValue("PACK_QUANT_CHECK_PACKAGE_NAME"))

            ' The trade number and line number head every message so the user can locate the
            ' failing detail line.
            Dim errHead As String = "伝票番号：" & GetStringItem(drDetail(scr.getExtraValue("D_TRADE_NUMBER"))) & vbCrLf
            Dim errKeyVal As String = "明細行：" & GetStringItem(drDetail(scr.getExtraValue("D_LINE_NO"))) & vbCrLf

            ''明細数量加算
            Dim detailSum As Decimal = 0D
            ''荷姿情報数量加算
            Dim packSum As Decimal = 0D

            ''失敗メッセージ
            Dim failMsg As String = String.Empty
            ''差分メッセージ
            Dim diffMsg As String = String.Empty
            ''エラー判定
            Dim errFlg As Integer = 0

            '■数量チェック

            ''合計
            ''明細数量
            detailSum = GetDecimalItem(drDetail(detailQuantCol), 0D)

            ''荷姿情報数量
            For Each drPackInfo As DataRow In drPackInfoAry
                ' Unparsable quantities count as 0 because 0D is passed as the fallback, and an
                ' empty array leaves packSum at 0. For example, a detail quantity of 10 with
                ' package rows of 4 and 6 gives packSum 10, which is equal, so the method returns
                ' True with no message.
                packSum += GetDecimalItem(drPackInfo(packQuantCol), 0D)
            Next

            '●差分メッセージ
            diffMsg = vbCrLf & vbCrLf
            ' diffMsg is appended to every message below, showing both totals after a blank line.
            diffMsg &= "明細情報の「" & detailQuantName & "」:" & detailSum & vbCrLf
            diffMsg &= "荷姿情報の「" & packQuantName & "」:" & packSum

            ''合計数量が同じ場合エラーではない。
            If packSum <> detailSum Then
                ''チェックタイプに応じてエラー判定処理
                Select Case checkType
                    ' Rules 1 and 2 both flag any mismatch; rule 1 later asks for confirmation
                    ' while rule 2 blocks.
                    Case 1
                        If packSum <> detailSum Then
                            errFlg = 1
                        End If

                    Case 2
                        If packSum <> detailSum Then
                            errFlg = 2
                        End If

                    ' Under rule 3 only an excess is flagged; a shortfall leaves errFlg at 0 and
                    ' the method returns True.
                    Case 3
                        ''荷姿件数が多い場合エラー
                        If packSum > detailSum Then
                            errFlg = 3
                        End If

                    ' Under rule 4 a shortfall (detail 10, packages 8) gives errFlg 4 and a
                    ' confirm prompt, while an excess (detail 10, packages 12) gives errFlg 3 and
                    ' a blocking error.
                    Case 4
                        ''荷姿件数が少ない場合エラー
                        If packSum < detailSum Then
                            errFlg = 4
                        Else
                            ''チェックタイプ4でもチェックタイプ3の条件を行う
                            errFlg = 3
                        End If

                    ' Under rule 5 only a shortfall is flagged; an excess passes without a
                    ' message.
                    Case 5
                        ''荷姿件数が少ない場合エラー
                        If packSum < detailSum Then
                            errFlg = 5
                        End If

                    ' Rule 6 mirrors rule 4: an excess gives errFlg 6 and a confirm prompt, and a
                    ' shortfall gives errFlg 5 and a blocking error.
                    Case 6
                        ''荷姿件数が多い場合エラー
                        If packSum > detailSum Then
                            errFlg = 6
                        Else
                            ''チェックタイプ6でもチェックタイプ5の条件を行う
                            errFlg = 5
                        End If

                End Select

                ' Flags 1, 4 and 6 ask Yes/No and return False only on No; flags 2, 3 and 5 show a
                ' warning and return False. A rule number outside 1 to 6 leaves errFlg at 0, so
                ' nothing is shown.
                Select Case errFlg
                    Case 0

                    Case 1

                        failMsg = errHead & errKeyVal
                        failMsg &= "明細情報の「" & detailQuantName & "」と荷姿情報の「" & packQuantName & "」が不一致です。" & vbCrLf
                        failMsg &= "このまま保存してもよろしいですか？"
                        failMsg &= diffMsg

                        ' Answering Yes falls through to the final Return True, accepting the
                        ' mismatch.
                        If MsgBox(failMsg, vbExclamation Or vbYesNo, Me.Text) = vbNo Then
                            Return False
                        End If

                    Case 2

                        failMsg = errHead & errKeyVal
                        failMsg &= "明細情報の「" & detailQuantName & "」と荷姿情報の「" & packQuantName & "」が不一致です。" & vbCrLf
                        failMsg &= "明細情報の「" & detailQuantName & "」と荷姿情報の「" & packQuantName & "」が一致するよう変更してください。"
                        failMsg &= diffMsg

                        MsgBox(failMsg, vbExclamation, Me.Text)
                        Return False

                    Case 3

                        failMsg = errHead & errKeyVal
                        failMsg &= "荷姿情報の「" & packQuantName & "」が明細情報の「" & detailQuantName & "」に対して超過しています。" & vbCrLf
                        failMsg &= "荷姿情報の「" & packQuantName & "」が明細情報の「" & detailQuantName & "」以下になるように変更してください。"
                        failMsg &= diffMsg

                        MsgBox(failMsg, vbExclamation, Me.Text)
                        Return False

                    Case 4

                        failMsg = errHead & errKeyVal
                        failMsg &= "荷姿情報の「" & packQuantName & "」が明細情報の「" & detailQuantName & "」に対して不足しています。" & vbCrLf
                        failMsg &= "このまま保存してもよろしいですか？"
                        failMsg &= diffMsg

                        If MsgBox(failMsg, vbExclamation Or vbYesNo, Me.Text) = vbNo Then
                            Return False
                        End If

                    Case 5

                        failMsg = errHead & errKeyVal
                        failMsg &= "荷姿情報の「" & packQuantName & "」が明細情報の「" & detailQuantName & "」に対して不足しています。" & vbCrLf
                        failMsg &= "荷姿情報の「" & packQuantName & "」が明細情報の「" & detailQuantName & "」以上になるように変更してください。"
                        failMsg &= diffMsg

                        MsgBox(failMsg, vbExclamation, Me.Text)
                        Return False

                    Case 6

                        failMsg = errHead & errKeyVal
                        failMsg &= "荷姿情報の「" & packQuantName & "」が明細情報の「" & detailQuantName & "」に対して超過しています。" & vbCrLf
                        failMsg &= "このまま保存してもよろしいですか？"
                        failMsg &= diffMsg

                        If MsgBox(failMsg, vbExclamation Or vbYesNo, Me.Text) = vbNo Then
                            Return False
                        End If

                End Select

            End If

            Return True

        Catch ex As Exception
            ' Any failure, such as a configured column name missing from a row, is rethrown with
            ' this method's name prepended to the original message.
            Throw New Exception("対象出荷荷姿情報数量チェック処理にて例外エラー発生(checkPackQuant)" & vbCrLf & ex.Message)
        End Try
    End Function

    ''' <summary>
    ''' 登録/更新情報設定処理
    ''' </summary>
    ''' <param name="setHash"></param>
    ''' <param name="paraObjName">オブジェクト名</param>
    ''' <param name="paraDataMode">データモード</param>
    ''' <param name="dataDr">処理対象データロウ</param>
    ''' <returns>True:設定成功 false:設定失敗</returns>
    ''' <remarks>
    ''' <para>作成情報：2010/11/29</para>
    ''' <para>更新情報：2011/03/28</para>
    ''' <para>　　　　：新しい画面情報取得Dllが完成したもよう</para>
    ''' </remarks>
    Private Function setHashDataSetting(ByRef setHash As IT2CommonLib.IT2EXHashTable, _
                                       ByVal paraObjName As String, _
                                       ByVal paraDataMode As String, _
                                       ByVal dataDr As DataRow) As Boolean
        ' For each property row configured for paraObjName and paraDataMode, the property name and
        ' the value of the dataDr column named by the property value are passed to setHashTable.
        ' Completion returns True; any error is rethrown, so False is never returned.
        Try

            Dim objAry As DataRow() = Nothing
            ' objAry is filled by reference here, and the loop below runs over whatever array is
            ' returned.
            scr.getObjectPropertyAry(objAry, paraObjName, paraDataMode)

            For Each objDr As DataRow In objAry
                ' The property value is used as a column name, so it must name a column of dataDr
                ' or the lookup throws and the method rethrows.
                setHashTable(setHash, scr.getObjectPropertyName(objDr), dataDr(scr.getObjectPropertyValue(objDr)))
            Next

            Return True

        Catch ex As Exception
            Throw New Exception("登録/更新情報設定処理にて例外エラー発生(setHashDataSetting)" & vbCrLf & ex.Message)
        End Try

    End Function

    ''' <summary>
    ''' 登録/更新固定値情報設定処理
    ''' </summary>
    ''' <param name="setHash"></param>
    ''' <param name="paraObjName">オブジェクト名</param>
    ''' <param name="paraDataMode">データモード</param>
    ''' <returns>True:設定成功 false:設定失敗</returns>
    ''' <remarks>
    ''' <para>作成情報：2010/11/29</para>
    ''' <para>更新情報：2011/01/25</para>
    ''' <para>　　　　：キーにDBNullを設定するとエラーになるため</para>
    ''' </remarks>
    Private Function setHashFixDataSetting(ByRef setHash As IT2CommonLib.IT2EXHashTable, _
                                           ByVal paraObjName As String, _
                                           ByVal paraDataMode As String) As Boolean
        ' Unlike setHashDataSetting, the configured property value itself is stored rather than
        ' used to look up a column.
        Try

            Dim objAry As DataRow() = Nothing
            scr.getObjectPropertyAry(objAry, paraObjName, paraDataMode)

            For Each objDr As DataRow In objAry
                ' An empty property value is stored as DBNull.Value instead of an empty string;
                ' GetStringItem also maps a DBNull property value to empty, so that case becomes
                ' DBNull too.
                If GetStringItem(scr.getObjectPropertyValue(objDr)).Equals(String.Empty) Then
                    setHashTable(setHash, scr.getObjectPropertyName(objDr), DBNull.Value)
                Else
                    setHashTable(setHash, scr.getObjectPropertyName(objDr), scr.getObjectPropertyValue(objDr))
                End If
            Next

            Return True

        Catch ex As Exception
            Throw New Exception("登録/更新固定値情報設定処理にて例外エラー発生(setHashFixDataSetting)" & vbCrLf & ex.Message)
        End Try
    End Function

    ''' <summary>
    ''' MultiRowセルクリック
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks>
    ''' <para>作成情報：2013/09/04</para>
    ''' </remarks>
    Private Sub GcMultiRow1_CellContentClick(ByVal sender As Object, ByVal e As GrapeCity.Win.MultiRow.CellEventArgs) _
        Handles GcMultiRow1.CellContentClick

        ' Only clicks inside a row on an enabled button cell open the package-style dialog; other
        ' scopes and disabled buttons are ignored.
        Try
            Dim GcMultiRow As GrapeCity.Win.MultiRow.GcMultiRow
            GcMultiRow = DirectCast(sender, GrapeCity.Win.MultiRow.GcMultiRow)

            If e.Scope = GrapeCity.Win.MultiRow.CellScope.Row Then
                'ボタンセルだったら
                If TypeOf GcMultiRow(e.RowIndex, e.CellIndex) Is GrapeCity.Win.MultiRow.ButtonCell _
                    AndAlso GcMultiRow(e.RowIndex, e.CellIndex).Enabled Then
                    gotoShipPackageStyleForm(sender, e)
                End If
            End If

        Catch ex As Exception
            ' Any error raised here, including the one produced when the dialog returns Abort, is
            ' shown with its stack trace and the form is then disposed.
            MsgBox("画面処理に失敗しました" & vbCrLf & ex.Message & vbCrLf & ex.StackTrace, MsgBoxStyle.Critical, Me.Text)
            ' Clearing the edit flag means DataEditCheck no longer treats the form as having
            ' unsaved edits.
            blnDataChange = False
            Me.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' 荷姿情報入力form展開処理
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks>
    ''' <para>作成情報：2013/09/04</para>
    ''' <para>更新情報：</para>
    ''' </remarks>
    Private Sub gotoShipPackageStyleForm(ByVal sender As Object, _
                                         ByVal e As GrapeCity.Win.MultiRow.CellEventArgs)

        ' When PACK_CHECK is true, each column listed under PACK_CHECK_CONTENTS must be filled on
        ' the detail row before the dialog may open. The first failing column shows a message and
        ' leaves without opening it.
        Try
            '出荷荷姿情報チェック処理が必要かフラグ
            Dim packCheckFlg As Boolean = _
                GetBoolItem(scr.getExtraValueNonErr("PACK_CHECK"))
            '出荷荷姿情報チェック処理名
            Dim packCheckProcName As String = _
                scr.getExtraValueNonErr("PACK_CHECK_PROC_NAME")

            Dim rtn As DialogResult = DialogResult.Cancel

            '対象明細行DataRow
            Dim drDetail As DataRow = DetailDataRowAry(e.RowIndex)

            ''出荷荷姿情報入力画面_出荷データ必須項目名称
            Dim dtName As String = String.Empty
            ''出荷荷姿情報入力画面_出荷データ必須項目カラム名
            Dim dtCol As String = String.Empty

            ''出荷荷姿情報チェック項目配列
            Dim drPackCheckAry As DataRow() = Nothing

            ''出荷荷姿情報チェック必須処理
            If packCheckFlg = True Then

                ''出荷荷姿情報入力画面_出荷データチェック項目取得
                scr.getObjectPropertyAry(drPackCheckAry, "PACK_CHECK_CONTENTS", String.Empty)

                For Each dr As DataRow In drPackCheckAry
                    dtCol = scr.getObjectPropertyValue(dr)
                    dtName = scr.getObjectPropertyName(dr)

                    ' The check depends on the column's data type: strings must be non-empty, the
                    ' listed numeric types must be non-zero, and columns of any other type are not
                    ' checked. The configured column name must exist in the detail table, or the
                    ' type lookup fails and the outer handler rethrows.
                    Select Case drDetail.Table.Columns(dtCol).DataType.ToString
                        Case System.Type.GetType("System.String").ToString
                            If GetStringItem(drDetail(dtCol)).Equals(String.Empty) = False Then
                                '条件に合致
                            Else
                                '条件に不一致
                                MsgBox(dtName & "が入力/選択されていません。" & vbCrLf & _
                                       packCheckProcName & "は" & dtName & "を入力/選択後に行ってください。", _
                                       MsgBoxStyle.Exclamation, Me.Text)
                                Exit Sub
                            End If

                        Case System.Type.GetType("System.Int16").ToString, _
                             System.Type.GetType("System.Int32").ToString, _
                             System.Type.GetType("System.Int64").ToString, _
                             System.Type.GetType("System.Double").ToString, _
                             System.Type.GetType("System.Decimal").ToString
                            ' DBNull and unparsable values read as 0 here, so an Int32 column
                            ' holding DBNull fails just like an explicit 0.
                            If GetDecimalItem(drDetail(dtCol)) <> 0D Then
                                '条件に合致
                            Else
                                '条件に不一致
                                MsgBox(dtName & "が0または未入力です。" & vbCrLf & _
                                       packCheckProcName & "は" & dtName & "を設定後に行ってください。", _
                                       MsgBoxStyle.Exclamation, Me.Text)
                                Exit Sub
                            End If
                    End Select

                Next
            End If

            Dim frmPackStyleInput As New FrmV7ShipPackStyleInfoInput(info, drDetail, drDetail, dsPackStyle, 0, 1)
            rtn = frmPackStyleInput.ShowDialog()
            ' dsPackStyle is replaced with a copy of the dialog's dsPackInfo whatever the dialog
            ' result, so a Cancel also carries back the dialog's data set.
            dsPackStyle = frmPackStyleInput.dsPackInfo.Copy
            frmPackStyleInput.Dispose()

            ' Only an OK result with the dialog's change flag set marks this form as edited; other
            ' results leave it unchanged, and Abort is turned into an error.
            If rtn = System.Windows.Forms.DialogResult.OK Then
                If frmPackStyleInput.blnDataChange = True Then

                    '追加処理
                    setRecButtonEnabled(True)
                    setRecButtonVisible(True)

                    blnDataChange = True
                    ' The grid row index is used directly on DetailDataRowAry and on the first
                    ' table of DataSet1, so both must stay in the same order as the grid rows.
                    Dim drRowEdit As DataRow = DataSet1.Tables(0).Rows(e.RowIndex)
                    ' EditIndexAry collects the COL_KEY value of each edited row once, however
                    ' many times its dialog is opened.
                    If EditIndexAry.Contains(drRowEdit(COL_KEY)) = False Then
                        EditIndexAry.Add(drRowEdit(COL_KEY))
                    End If

                    ''対象行の出荷荷姿情報データロウ配列
                    Dim targetPackAry As DataRow() = Nothing

                    Dim bcolor As String = scr.getExtraValueNonErr("BUTTON_BASE_COLOR")
                    Dim accolor As String = scr.getExtraValueNonErr("BUTTON_CHANGE_COLOR")
                    Dim acforecolor As String = scr.getExtraValueNonErr("BUTTON_CHANGE_FORE_COLOR")

                    ' Defaults apply when a setting is empty: a Gainsboro background and black
                    ' text. An empty BUTTON_CHANGE_COLOR falls back to the base colour, so with
                    ' only BUTTON_BASE_COLOR set to White both states show White.
                    Dim bbc As Color = Color.Gainsboro
                    Dim abc As Color = Color.Gainsboro
                    Dim abfc As Color = Color.Black

                    If bcolor.Equals(String.Empty) = False Then
                        ' ColorConverter accepts colour names such as Red or hex strings such as
                        ' #FF0000. A string it cannot convert throws here, outside the inner Try,
                        ' and reaches the outer handler.
                        bbc = DirectCast(New ColorConverter().ConvertFromString(bcolor), System.Drawing.Color)
                    End If

                    If accolor.Equals(String.Empty) = False Then
                        abc = DirectCast(New ColorConverter().ConvertFromString(accolor), System.Drawing.Color)
                    Else
                        abc = bbc
                    End If

                    If acforecolor.Equals(String.Empty) = False Then
                        abfc = DirectCast(New ColorConverter().ConvertFromString(acforecolor), System.Drawing.Color)
                    End If

                    ' Errors while checking the package data or styling the button are ignored, so
                    ' a colouring failure does not undo the edit state already recorded above.
                    Try
                        If dsExistData(dsPackStyle) Then
                            ' The changed colours are used when getTargetPackageStyleInfo returns
                            ' True for this detail row; otherwise the button goes back to the base
                            ' background with black text.
                            If getTargetPackageStyleInfo(drDetail, targetPackAry) Then
                                ''色の設定を行う
                                GcMultiRow1.Rows(e.RowIndex).Cells("Btn_Cell30").Style.BackColor = abc
                                GcMultiRow1.Rows(e.RowIndex).Cells("Btn_Cell30").Style.ForeColor = abfc
                            Else
                                GcMultiRow1.Rows(e.RowIndex).Cells("Btn_Cell30").Style.BackColor = bbc
                                GcMultiRow1.Rows(e.RowIndex).Cells("Btn_Cell30").Style.ForeColor = Color.Black
                            End If
                        Else
                            GcMultiRow1.Rows(e.RowIndex).Cells("Btn_Cell30").Style.BackColor = bbc
                            GcMultiRow1.Rows(e.RowIndex).Cells("Btn_Cell30").Style.ForeColor = Color.Black
                        End If
                    Catch ex As Exception

                    End Try


                End If

            ElseIf rtn = System.Windows.Forms.DialogResult.Abort Then
                ' Abort from the dialog becomes an exception; the outer handler wraps it, and the
                ' click handler then shows it and disposes the form.
                Throw New Exception("荷姿情報入力画面にて例外エラー発生")
            End If

        Catch ex As Exception
            Throw New Exception("出荷荷姿情報入力画面展開処理にて例外エラー発生(gotoShipPackageStyleForm)" & vbCrLf & ex.Message)
        End Try

    End Sub

    ''' <summary>
    ''' XMLファイル作成処理
    ''' </summary>
    ''' <remarks>
    ''' <para>作成情報：2010/11/29</para>
    ''' <para>更新情報：2011/05/09　ページ件数をXMLのタグに直接書き込む</para>
    ''' </remarks>
    Private Sub GetDetailSwitchXML()
        ' Loads the saved view page for this user and screen from GnXml, first writing a default
        ' of "0" when no entry exists. It then enables the bulk-change controls only for the first
        ' two pages.
        Try
            Dim drArys() As DataRow = Nothing
            'XMLファイル初期化
            If GnXml.initWriteXml Then
                'XMLファイル存在チェック
                GnXml.getDataRowAry(drArys, info.USER_CODE, Me.DISPLAY_ID)
                'XMLファイルが存在しない場合
                If drArys.Length = 0 Then
                    'XMLファイル作成
                    GnXml.setEditValue(info.USER_CODE, Me.DISPLAY_ID, "0")
                    GnXml.xmlFileMake()
                End If
                drArys = Nothing
            End If
            '日付切り替えボタン押下時のXMLから設定
            Me.viewID = GetIntegerItem(GnXml.getValue(info.USER_CODE, Me.DISPLAY_ID))
            ' viewID is clamped to 0 through MaxPage - 1; for example, with MaxPage 3 a stored 5
            ' or -1 becomes 0.
            If viewID < 0 OrElse viewID > MaxPage - 1 Then
                viewID = 0
            End If

            ' Pages 2 and above disable btnAllChange and cboAllChange, while pages 0 and 1 enable
            ' them.
            If viewID >= 2 Then
                Me.btnAllChange.Enabled = False
                Me.cboAllChange.Enabled = False
            Else
                Me.btnAllChange.Enabled = True
                Me.cboAllChange.Enabled = True
            End If

        Catch ex As Exception
            Throw New Exception("XMLファイル作成失敗" & vbCrLf & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' 出荷荷姿情報マスター存在
    ''' </summary>
    ''' <remarks>
    ''' 2010/01/25　新規作成
    ''' </remarks>
    Private Sub ExistPackStyleData()
        ' For each detail row, a lookup hash is built from two configured key columns and the
        ' grpPackageStyle query is run. If it returns rows, that row's Txt_Cell25 is made
        ' read-only.
        Try
            ' データ存在チェック

            Dim i As Integer = 0
            ' i counts in step with DetailDataRowAry, so grid row i must show detail row i.
            For Each dr As DataRow In DetailDataRowAry
                Dim hash As New IT2CommonLib.IT2EXHashTable

                Dim drs() As DataRow = Nothing

                Dim key_col As String = scr.getExtraValue(ex_LIST_INDEX)
                Dim index_col As String = scr.getExtraValue(ex_DETAIL_INDEX)

                hash.Add(scr.getExtraValue(ex_SP_INDEX), GetStringItem(dr(key_col)))
                hash.Add(scr.getExtraValue(ex_SP_INDEX_CHILD), GetStringItem(dr(index_col)))

                ' setSingleDBData is called with the hash before getSingleDBDataRowAry reads the
                ' rows back with the same hash.
                scr.setSingleDBData("grpPackageStyle", hash)

                scr.getSingleDBDataRowAry(drs, "grpPackageStyle", hash)

                Dim txtCell25 As GrapeCity.Win.MultiRow.TextBoxCell
                If drs.Length <> 0 Then
                    txtCell25 = DirectCast(GcMultiRow1.Rows(i).Cells("Txt_Cell25"),  _
                                GrapeCity.Win.MultiRow.TextBoxCell)
                    ' The background is set to white only when the cell changes to read-only; a
                    ' cell that is already read-only keeps its current style.
                    If txtCell25.ReadOnly = False Then
                        txtCell25.ReadOnly = True
                        txtCell25.Style.BackColor = System.Drawing.Color.White
                    End If
                End If

                i += 1

            Next


        Catch ex As Exception
            ' The new exception carries only the original message text.
            Throw New Exception(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' [Exit]クリック処理
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks>
    ''' <para>作成情報：09/25</para>
    ''' <para>更新情報：</para>
    ''' </remarks>
    Private Sub ctlToolBer_Exit_ButtonClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles ctlToolBer_Exit.ButtonClick
        ' The form stays open when the user declines to discard edits.
        Try
            If DataEditCheck() = False Then
                Exit Sub
            End If

            cboKeyNo.setLeaveEvent(False)

            ' Clearing the flag before Close lets OnClosing's DataEditCheck pass without asking a
            ' second time.
            blnDataChange = False

            Me.Close()
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' データ編集チェック処理
    ''' </summary>
    ''' <returns>True:編集 False:未編集</returns>
    ''' <remarks>
    ''' <para>作成情報：09/25</para>
    ''' <para>更新情報：</para>
    ''' </remarks>
    Private Function DataEditCheck() As Boolean
        ' Returns True when the caller may proceed, either because nothing was edited or because
        ' the user agreed to discard. Returns False when the user answers No.
        Try
            If blnDataChange Then
                If MsgBox("編集中です。編集中の情報を破棄してもよろしいですか？", MsgBoxStyle.Question Or MsgBoxStyle.YesNo, Me.Text) = MsgBoxResult.Yes Then
                    ' Clearing the flag here means a later check in the same close sequence does
                    ' not prompt again.
                    blnDataChange = False
                    Return True
                End If
            Else
                Return True
            End If

            Return False
        Catch ex As Exception

        End Try

    End Function

    ''' <summary>
    ''' 終了処理前処理
    ''' </summary>
    ''' <param name="e"></param>
    ''' <remarks>
    ''' <para>作成情報：2009/06/10</para>
    ''' <para>更新情報：2009/09/25</para>
    ''' <para>　　　　：データ未更新時編集中チェック処理　追加</para>
    ''' <para>　　　　：2010/09/25</para>
    ''' </remarks>
    Protected Overrides Sub OnClosing(ByVal e As System.ComponentModel.CancelEventArgs)
        'データ編集チェック処理
        If DataEditCheck() = False Then
            ' Cancelling keeps the form open with its edits.
            e.Cancel = True
        End If
        ' The history entry is written on every closing attempt, including attempts cancelled
        ' above.
        info.setProcHistory(Me.Text, "画面終了", 0)

    End Sub

    ''' <summary>
    ''' 終了処理
    ''' </summary>
    ''' <param name="e"></param>
    ''' <remarks>
    ''' <para>作成情報：2009/06/10</para>
    ''' <para>更新情報：</para>
    ''' </remarks>
    Protected Overrides Sub OnClosed(ByVal e As System.EventArgs)
        ' Writes viewID back through GnXml so GetDetailSwitchXML restores the same page next time,
        ' then switches off leave handling on the key and condition combo boxes.
        Try
            '終了処理---------------------------------
            'XMLにパラメータ設定
            GnXml.setEditValue(info.USER_CODE, DISPLAY_ID, viewID.ToString)
            GnXml.xmlFileMake()
            cboKeyNo.setLeaveEvent(False)
            cboWhere1.setLeaveEvent(False)
            cboWhere2.setLeaveEvent(False)
            cboWhere3.setLeaveEvent(False)
            cboWhere4.setLeaveEvent(False)
            cboWhere5.setLeaveEvent(False)
        Catch ex As Exception
            ' A failure here only shows a message, because the form has already closed.
            MsgBox("画面設定の保存に失敗しました", MsgBoxStyle.Critical, Me.Text)
        End Try
    End Sub


    ''' <summary>
    ''' dataset存在チェック
    ''' </summary>
    ''' <param name="ds">dataset</param>
    ''' <returns>True:データあり False:データなし</returns>
    ''' <remarks>
    ''' <para>作成情報：2011/01/21</para>
    ''' <para>更新情報：</para>
    ''' </remarks>
    Private Function dsExistData(ByVal ds As DataSet) As Boolean
        Try
            ' Only the first table is examined; a data set whose first table is empty counts as
            ' having no data even if later tables have rows.
            If IsNothing(ds) OrElse ds.Tables.Count = 0 OrElse _
                ds.Tables(0).Rows.Count = 0 Then
                Return False
            End If
            Return True
        Catch ex As Exception
            Throw ex
        End Try
    End Function
    ''' <summary>
    ''' キー押下処理
    ''' </summary>
    ''' <param name="msg"></param>
    ''' <param name="keyData"></param>
    ''' <returns></returns>
    ''' <remarks>
    ''' <para>作成情報：2011/05/18</para>
    ''' <para>更新情報：2011/06/14</para>
    ''' </remarks>
    Protected Overrides Function ProcessCmdKey(ByRef msg As System.Windows.Forms.Message, _
                                               ByVal keyData As System.Windows.Forms.Keys) As Boolean
        Try

            ' KeyPreview is turned off while a key is handled and restored in Finally on every
            ' path.
            Me.KeyPreview = False

            Select Case keyData
                Case Keys.F4
                    'F4処理
                    KEY_F4_Press()
                    Return True
                ' F10 is consumed with no action, so the base form never sees it.
                Case Keys.F10
                    Return True
                Case Keys.F12
                    'F12処理
                    KEY_F12_Press()
                    Return True
                ' All other keys go to the base form handling.
                Case Else
                    Return MyBase.ProcessCmdKey(msg, keyData)
            End Select

        Catch ex As Exception
            ' After an error the function ends without a Return and yields False, the Boolean
            ' default, so the key is treated as not handled.
            MsgBox("画面処理に失敗しました" & vbCrLf & ex.Message & vbCrLf & ex.StackTrace, MsgBoxStyle.Critical, Me.Text)
        Finally
            Me.KeyPreview = True
        End Try
    End Function

    ''' <summary>
    ''' F4 saves only when the grid has no validation error and blnDataChange is set; with no edits
    ''' it does nothing.
    ''' </summary>
    Private Sub KEY_F4_Press()
        Try

            If GcMultiRow1.ValidateError Then
                MsgBox("入力エラーが存在します" & vbCrLf & "エラー箇所を修正してください", MsgBoxStyle.Exclamation, Me.Text)
                Exit Sub
            End If

            '編集中の時のみ実行
            If blnDataChange Then

                SaveAs()

            End If

        Catch ex As Exception
            MsgBox("データの更新に失敗しました" & vbCrLf & ex.Message & vbCrLf & ex.StackTrace, MsgBoxStyle.Critical, Me.Text)
        End Try
    End Sub

    ''' <summary>
    ''' F12 closes through the same OnClosing path, so unsaved edits still trigger the discard
    ''' prompt.
    ''' </summary>
    Private Sub KEY_F12_Press()
        Me.Close()
    End Sub

    ''' <summary>
    ''' 項目取得処理(String)
    ''' </summary>
    ''' <param name="obj"></param>
    ''' <returns></returns>
    ''' <remarks>
    ''' <para>作成情報：2012/04/04</para>
    ''' </remarks>
    Private Function GetStringItem(ByVal obj As Object) As String
        ' DBNull gives an empty string, and any exception from ToString is also caught and turned
        ' into an empty string.
        Try
            If IsDBNull(obj) Then
                Return String.Empty
            End If
            Return obj.ToString
        Catch ex As Exception
            Return String.Empty
        End Try
    End Function

    ''' <summary>
    ''' 項目取得処理(decimal)
    ''' </summary>
    ''' <param name="obj"></param>
    ''' <returns></returns>
    ''' <remarks>
    ''' <para>作成情報：2012/04/04</para>
    ''' <para>更新情報：2013/07/17</para>
    ''' <para>　　　　：デフォルト値を引数で受け取るように修正</para>
    ''' </remarks>
    Private Function GetDecimalItem(ByVal obj As Object, Optional ByVal OverFlowDec As Decimal = 0D) As Decimal
        ' DBNull and thrown errors give 0D, while text that cannot be parsed gives OverFlowDec; so
        ' "abc" with OverFlowDec 5 returns 5, but DBNull still returns 0.
        Try
            Dim ret As Decimal = 0D
            If IsDBNull(obj) Then
                Return 0D
            End If

            If Decimal.TryParse(obj, ret) Then
                Return ret
            Else
                Return OverFlowDec
            End If
        Catch ex As Exception
            Return 0D
        End Try
    End Function

    ''' <summary>
    ''' 項目取得処理(integer)
    ''' </summary>
    ''' <param name="obj"></param>
    ''' <returns></returns>
    ''' <remarks>
    ''' <para>作成情報：2012/04/04</para>
    ''' </remarks>
    Private Function GetIntegerItem(ByVal obj As Object) As Integer
        ' DBNull, unparsable text and errors all give 0; a decimal string such as "2.5" fails
        ' Integer.TryParse and also gives 0.
        Try
            Dim ret As Integer = 0
            If IsDBNull(obj) Then
                Return 0
            End If

            If Integer.TryParse(obj, ret) Then
                Return ret
            Else
                Return 0
            End If
        Catch ex As Exception
            Return 0
        End Try

    End Function

    ''' <summary>
    ''' decimal四捨五入処理
    ''' </summary>
    ''' <param name="value">値</param>
    ''' <param name="digits">位</param>
    ''' <returns></returns>
    ''' <remarks>
    ''' <para>作成情報：2013/09/04</para>
    ''' <para>更新情報：</para>
    ''' </remarks>
    Private Function GetDecRound(ByVal value As Decimal, ByVal digits As Integer) As Decimal
        ' Rounds half away from zero at the given number of decimal places using Double
        ' arithmetic. For example, 1.25 with digits 1 gives 12.5 + 0.5 = 13, floored to 13, so
        ' 1.3; -1.25 gives Ceiling(-13) = -13, so -1.3.
        Try
            Dim S As Double = 10 ^ digits
            ' Zero takes the Ceiling branch, where Ceiling(-0.5) yields zero, so 0 stays 0.
            If value > 0 Then
                Return CDec(Math.Floor(CDbl(value) * S + 0.5) / S)
            Else
                Return CDec(Math.Ceiling(CDbl(value) * S - 0.5) / S)
            End If
        Catch ex As Exception
            Throw New Exception(ex.Message & vbCrLf & ex.StackTrace)
        End Try
    End Function

    ''' <summary>
    ''' 項目取得処理(bool)
    ''' </summary>
    ''' <param name="obj"></param>
    ''' <returns></returns>
    ''' <remarks>
    ''' <para>作成情報：2013/10/02</para>
    ''' <para>更新情報：</para>
    ''' </remarks>
    Private Function GetBoolItem(ByVal obj As Object) As Boolean
        ' Boolean.TryParse accepts the words True and False in any case; DBNull, "1", "yes" and
        ' errors all give False, so a flag such as PACK_CHECK must be spelled as True to be
        ' enabled.
        Try
            Dim ret As Boolean = False

            If IsDBNull(obj) Then
                Return False
            End If

            If Boolean.TryParse(obj, ret) Then
                Return ret
            Else
                Return False
            End If
        Catch ex As Exception
            Return False
        End Try
    End Function

#End Region
End Class
