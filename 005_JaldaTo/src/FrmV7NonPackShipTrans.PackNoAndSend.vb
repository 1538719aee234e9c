' Builds the package numbers and sends the no-link shipment data for one chosen row of the send
' list. Clicking an enabled button in the send list passes the row index on. getSendTargetList
' turns that row into a filter, keeps it in OutDataWHash, loads the slips it matches and sets
' AllStockOutFlag. In chain mode 19001 it also builds two base package numbers and reads the next
' serial for each through getPackNoSerial, which setPackInfoDataGridAddRow then hands out row by
' row. The send button saves the input area into htInputArea and runs SendProc, whose steps run in
' a fixed order and stop at the first failure.
Imports IT2ShareInfo
Imports IT2CommonLib
Imports IT2ScreenCtl
Imports IT2DBEngine
Imports IT2Communication
Imports CyveVex

Partial Public Class FrmV7NonPackShipTrans
    Inherits Form

#Region "デリゲート宣言"
#End Region

#Region "変数宣言"

#End Region

#Region "構造体宣言"
#End Region

#Region "定数定義"
#End Region

#Region "列挙体"
#End Region

    ''' <summary>
    ''' Reads the send list row at rowIndex and turns it into the filter for the slip grid. The same
    ''' filter object is later reused by getOutData, so this must run before a send.
    ''' </summary>
    Private Sub getSendTargetList(ByVal rowIndex As Integer)
        Try
            Dim where As New IT2EXHashTable
            Dim row As DataRow
            row = SendDataListRowAry(rowIndex)

            Dim whereKey As String
            Dim whereValue As String
            Dim shipQuantCol As String

            whereKey = "TARGET_WHERE_KEY_"
            ' SHIP_QUANT_COL names the slip column whose quantity decides below whether every slip
            ' is a full stock-out.
            shipQuantCol = scr.getExtraValue("SHIP_QUANT_COL")

            ' Up to seven filter columns come from the screen settings, and unset keys are
            ' skipped. An empty row value takes the slips that hold the column as NULL or as ''
            ' alike (the phone saves store an empty box as ''), as the list groups them as one.
            For i As Integer = 1 To 7
                ' The non-erroring read is used because unset keys come back empty and are skipped
                ' rather than raising.
                whereValue = scr.getExtraValueNonErr(whereKey & i.ToString)
                If whereValue.Equals(String.Empty) Then
                    Continue For
                End If
                Dim tmpStr As String = GetStringItem(row(whereValue))
                If Not tmpStr.Equals(String.Empty) Then
                    where.Add(whereValue, tmpStr)
                Else
                    where.Add("COALESCE(" & whereValue & ", '')", String.Empty)
                End If
            Next

            ' Both base numbers must be built before getPackNoSerial runs, because its queries
            ' match existing package numbers by these values as a LIKE prefix.
            Select Case info.CHAIN_MODE
                Case 19001
                    'パッケージNo「3」＋「ユーザーコード１桁」＋０（ゼロ）＋「納品先コード５桁」＋「便コード」
                    basePackNoNomal = "3" + info.USER_CODE + "0" + GetStringItem(row("OL_FINL_DELV_CD")) + GetStringItem(row("OL_DISP_SPACE_CD"))
                    'パッケージNo「ユーザーコード」＋「インショップコード」＋「納品先店舗コード５桁」＋「サービス１桁」
                    basePackNoLaw = info.USER_CODE + GetStringItem(row("OL_SELLER_BRANCH")) + GetStringItem(row("OL_FINL_DELV_CD"))
                    ' Only the last character of the delivery service code is kept, so a code of
                    ' 12 adds just 2.
                    basePackNoLaw &= GetStringItem(row("OL_DISP_SPACE_CD")) & Strings.Right(GetStringItem(row("OL_DELV_SERVICE_CD")), 1)
                    '梱包NO連番データを取得
                    getPackNoSerial()
            End Select
            OutDataWHash = New IT2EXHashTable
            OutDataWHash = where

            scr.setGridDBData("mrTmpl_NonPack_2", where)
            scr.getGridDBDataRowAry(SendTargetListRowAry, "mrTmpl_NonPack_2", False)

            ' The flag starts true and stays true when the list is empty or every slip's quantity
            ' is 0 or less. One slip with quantity 1 is enough to clear it.
            AllStockOutFlag = True
            For Each dr As DataRow In SendTargetListRowAry
                If GetDecimalItem(dr(shipQuantCol), 0) > 0 Then
                    AllStockOutFlag = False
                    Exit For
                End If
            Next

        Catch ex As Exception
            Throw New Exception("送信対象伝票一覧データ取得エラー[getSendTargetList]" & vbCrLf & ex.Message)
        End Try
    End Sub
    Private Sub setSendTargetListShow()
        Try
            ' Binds the rows loaded by getSendTargetList to the slip grid and shows their count in
            ' txtTotal, which is left blank when there are none.
            scr.setGirdDataBind("mrTmpl_NonPack_2", dsSendTargetList.Tables(0), SendTargetListRowAry, "")
            If SendTargetListRowAry.Length > 0 Then
                txtTotal.Text = SendTargetListRowAry.Length
            Else
                txtTotal.Text = String.Empty
            End If
        Catch ex As Exception
            Throw New Exception("送信対象伝票一覧データ表示処理エラー[setSendTargetListShow]" & vbCrLf & ex.Message)
        End Try
    End Sub

    Private Sub GcMRSendDataList_CellContentClick(ByVal sender As Object, ByVal e As GrapeCity.Win.MultiRow.CellEventArgs) Handles GcMRSendDataList.CellContentClick
        Try
            Dim mr As GrapeCity.Win.MultiRow.GcMultiRow = DirectCast(sender, GrapeCity.Win.MultiRow.GcMultiRow)
            ' Only an enabled button cell inside a row counts; header clicks and other cells fall
            ' through. The send list is then disabled so that one row is worked on at a time.
            If e.Scope = GrapeCity.Win.MultiRow.CellScope.Row AndAlso TypeOf mr(e.RowIndex, e.CellIndex) Is GrapeCity.Win.MultiRow.ButtonCell AndAlso mr(e.RowIndex, e.CellIndex).Enabled Then
                setSendTargetListDisplayShow(e.RowIndex)
                GcMRSendDataList.Enabled = False
            End If
        Catch ex As Exception
            MsgBox("送信対象伝票一覧表示にて予期せぬエラーが発生しました" & vbCrLf & ex.Message & vbCrLf & ex.StackTrace, MsgBoxStyle.Critical, Me.Text)
        End Try
    End Sub

    Private Sub chkAgree_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles chkAgree.CheckedChanged
        Try
            ' The send button can be used only while the agreement box is ticked.
            btnTrans.Enabled = chkAgree.Checked
        Catch ex As Exception
            MsgBox("チェックボックス値変更処理にて予期せぬエラーが発生しました" & vbCrLf & ex.Message & vbCrLf & ex.StackTrace, MsgBoxStyle.Critical, Me.Text)
        End Try
    End Sub

    Private Sub chkPackNoAuto_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles chkPackNoAuto.CheckedChanged
        Try
            If chkPackNoAuto.Checked Then
                ' Turning automatic numbering on needs a saved numbering setting. Without one, the
                ' box is unticked again, which re-enters this handler with Checked false and does
                ' nothing.
                If Not autoMaster.GetAutoNumSetting() Then
                    MsgBox("梱包No自動採番設定が設定されていません" & vbCrLf & _
                        "[マスタメンテナンス]メニューの[梱包番号採番マスタメンテ]から設定を行ってください", MsgBoxStyle.Exclamation, Me.Text)
                    chkPackNoAuto.Checked = False
                End If
            End If
        Catch ex As Exception
            MsgBox("チェックボックス値変更処理にて予期せぬエラーが発生しました" & vbCrLf & ex.Message & vbCrLf & ex.StackTrace, MsgBoxStyle.Critical, Me.Text)
        End Try
    End Sub

    Private Sub btnAddRow_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnAddRow.Click
        Try
            '入力チェック処理
            Dim al As ArrayList = scr.checkInputMultiRowMustBe(GcMRInputPackNoData, "mrTmpl_NonPack_3")
            ' Only the first required-field message is shown. Grid validation errors are checked
            ' next, and the stock-out check comes last.
            If al.Count > 0 Then
                MsgBox(al(0), MsgBoxStyle.Exclamation, Me.Text)
                Exit Sub
            End If
            If GcMRInputPackNoData.ValidateError Then
                MsgBox("入力エラーが存在します" & vbCrLf & "エラー箇所を修正してください", MsgBoxStyle.Exclamation, Me.Text)
                Exit Sub
            End If

            ' When every target slip ships nothing, no package rows are taken.
            If AllStockOutFlag Then
                MsgBox("全伝票が全欠品のため、梱包情報を入力する必要はありません", MsgBoxStyle.Exclamation, Me.Text)
                Exit Sub
            End If

            setPackInfoDataGridAddRow()

            ' Marks the screen as holding unsaved input.
            blnDataChange = True

        Catch ex As Exception
            MsgBox("行追加ボタン処理にて予期せぬエラーが発生しました" & vbCrLf & ex.Message & vbCrLf & ex.StackTrace, MsgBoxStyle.Critical, Me.Text)
        End Try
    End Sub

    ''' <summary>
    ''' Appends an empty package row and, depending on the chain mode, fills its number column
    ''' (Column2) from the serial counters or from the automatic numbering.
    ''' </summary>
    Private Sub setPackInfoDataGridAddRow()
        Try
            Dim tmpPackNo As String = String.Empty
            dsInputPackInfo.Tables(0).Rows.Add()
            Select Case info.CHAIN_MODE
                Case 19001
                    Dim dr As DataRow
                    dr = dsInputPackInfo.Tables(0).Rows(dsInputPackInfo.Tables(0).Rows.Count - 1)
                    If rdbNomal.Checked = True Then
                        ' The serial wraps after 9999 back to 1, so the four-digit field never
                        ' overflows.
                        If PackNoNomal > 9999 Then
                            PackNoNomal = 1
                        End If
                        ' The serial is zero-padded to four digits and followed by a trailing 0.
                        ' For example, serial 7 gives Len 1 and Left("0000", 3), which appends
                        ' "00070" to the base.
                        dr.Item("Column2") = basePackNoNomal + Strings.Left("0000", 4 - Len(PackNoNomal.ToString)) + PackNoNomal.ToString + "0"
                        PackNoNomal += 1
                    Else
                        If PackNoLaw > 9999 Then
                            PackNoLaw = 1
                        End If
                        ' The low-temperature number pads the serial the same way but has no
                        ' trailing 0, so serial 12 appends "0012".
                        dr.Item("Column2") = basePackNoLaw + Strings.Left("0000", 4 - Len(PackNoLaw.ToString)) + PackNoLaw.ToString
                        PackNoLaw += 1
                    End If
                    dr = Nothing
                    ' Once a row exists, the temperature choice is locked so that all rows use one
                    ' numbering scheme. It is released again when the last row is deleted.
                    rdbNomal.Enabled = False
                    rdbLaw.Enabled = False
                Case Else
                    ' With automatic numbering the row takes the next number of the user's setting;
                    ' the numbers drawn are committed once the send has succeeded.
                    If chkPackNoAuto.Checked Then
                        dsInputPackInfo.Tables(0).Rows(dsInputPackInfo.Tables(0).Rows.Count - 1).Item("Column2") = autoMaster.GetNextTradeNumber()
                        autoMasterUpdFlag = True
                    End If
            End Select

            ' Clearing and then reassigning DataSource rebinds the grid to the table with the new
            ' row.
            GcMRInputPackNoData.DataSource = Nothing
            GcMRInputPackNoData.DataSource = dsInputPackInfo.Tables(0)
            ' The new row's button cell gets the caption 削除, and clicking it deletes the row in
            ' GcMRInputPackNoData_CellContentClick.
            GcMRInputPackNoData.SetValue(dsInputPackInfo.Tables(0).Rows.Count - 1, "Btn_Cell1", "削除")

        Catch ex As Exception
            Throw New Exception("行追加処理にて予期せぬエラーが発生しました[setPackInfoDataGridAddRow]" & vbCrLf & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Reads the next normal and low-temperature serials into PackNoNomal and PackNoLaw. Any
    ''' failure is raised as one generic error.
    ''' </summary>
    Private Function getPackNoSerial() As Boolean
        Dim oDB As clsBaseEngine
        Dim oDs As New DataSet

        Try
            Dim tmpEngine As String = String.Empty
            Dim tmpSQL As String = String.Empty
            ' Only packages added within the last ten days are considered when finding the highest
            ' serial in use.
            Dim sDateTime As Date = Now.AddDays(-10)
            tmpEngine = scr.getExtraValue("ENGINE_NAME")
            oDB = info.DBECTL.getEngine(tmpEngine)
            ' Starts the database engine if it is not running yet.
            If Not oDB.engineStatus Then
                oDB.engineStart(True)
            End If

            ' The normal serial sits in the four characters before the trailing 0. For ...00120,
            ' RIGHT 5 gives 00120, LEFT 4 gives 0012 (12), and the next number is 13. If nothing
            ' matches, the result is 1.
            tmpSQL = "SELECT IIF(ISNULL(MAX(CINT(LEFT(RIGHT(PI_PACKAGE_NUMBER, 5), 4)))),1,MAX(CINT(LEFT(RIGHT(PI_PACKAGE_NUMBER, 5), 4)))+1) AS PKG_NO "
            tmpSQL &= " FROM PACKING_INFO "
            ' Single quotes are doubled so that codes containing a quote stay inside the SQL
            ' literals.
            tmpSQL &= " WHERE PI_CHAIN_CD = '" & Replace(info.CHAIN_CODE, "'", "''") & "'"
            tmpSQL &= " AND PI_USER_CD = '" & Replace(info.USER_CODE, "'", "''") & "'"
            tmpSQL &= " AND PI_ADD_DATE > #" & Format(sDateTime, "yyyy/MM/dd HH:mm:ss") & "#"
            tmpSQL &= " AND PI_PACKAGE_NUMBER LIKE '" & Replace(basePackNoNomal, "'", "''") & "%'"
            If oDB.getDataDataSet(oDs, "PACKING_INFO", tmpSQL) = False Then
                Throw New Exception("梱包No[常温]連番データ取得に失敗しました" & oDB.ERR_MSG)
            End If
            PackNoNomal = GetIntegerItem(oDs.Tables(0).Rows(0)("PKG_NO"))

            oDs = New DataSet
            ' The low-temperature serial is the last four characters, so ...0045 yields 46. If
            ' nothing matches, the result is 1.
            tmpSQL = "SELECT IIF(ISNULL(MAX(CINT(RIGHT(PI_PACKAGE_NUMBER, 4)))),1,MAX(CINT(RIGHT(PI_PACKAGE_NUMBER, 4)))+1) AS PKG_NO "
            tmpSQL &= " FROM PACKING_INFO "
            tmpSQL &= " WHERE PI_CHAIN_CD = '" & Replace(info.CHAIN_CODE, "'", "''") & "'"
            tmpSQL &= " AND PI_USER_CD = '" & Replace(info.USER_CODE, "'", "''") & "'"
            tmpSQL &= " AND PI_ADD_DATE > #" & Format(sDateTime, "yyyy/MM/dd HH:mm:ss") & "#"
            tmpSQL &= " AND PI_PACKAGE_NUMBER LIKE '" & Replace(basePackNoLaw, "'", "''") & "%'"
            If oDB.getDataDataSet(oDs, "PACKING_INFO", tmpSQL) = False Then
                Throw New Exception("梱包No[低温]連番データ取得に失敗しました" & oDB.ERR_MSG)
            End If
            PackNoLaw = GetIntegerItem(oDs.Tables(0).Rows(0)("PKG_NO"))
        Catch ex As Exception
            Throw New Exception("梱包No連番データ取得に失敗しました")
        Finally
            ' The engine reference is dropped and the data set is disposed whether or not the
            ' reads succeeded.
            oDB = Nothing
            If oDs IsNot Nothing Then
                oDs.Dispose()
                oDs = Nothing
            End If
        End Try
    End Function

    ''' <summary>
    ''' Deletes the package row whose enabled button was clicked.
    ''' </summary>
    Private Sub GcMRInputPackNoData_CellContentClick(ByVal sender As Object, ByVal e As GrapeCity.Win.MultiRow.CellEventArgs) Handles GcMRInputPackNoData.CellContentClick
        Try
            Dim mr As GrapeCity.Win.MultiRow.GcMultiRow = DirectCast(sender, GrapeCity.Win.MultiRow.GcMultiRow)
            If e.Scope = GrapeCity.Win.MultiRow.CellScope.Row AndAlso TypeOf mr(e.RowIndex, e.CellIndex) Is GrapeCity.Win.MultiRow.ButtonCell AndAlso mr(e.RowIndex, e.CellIndex).Enabled Then
                'データグリッド行削除処理
                dsInputPackInfo.Tables(0).Rows(e.RowIndex).Delete()
                ' AcceptChanges removes the deleted row for good, so table row indexes keep
                ' matching grid row indexes. The serial counters are not stepped back, so the next
                ' added row continues after the last number issued.
                dsInputPackInfo.AcceptChanges()
                GcMRInputPackNoData.DataSource = Nothing
                GcMRInputPackNoData.DataSource = dsInputPackInfo.Tables(0)
                ' Validation marks are cleared because the rebound grid's rows no longer line up
                ' with the old marks.
                GcMRInputPackNoData.ValidateErrorCells.Clear()
                Select Case info.CHAIN_MODE
                    Case 19001
                        If dsInputPackInfo.Tables(0).Rows.Count = 0 Then
                            rdbNomal.Enabled = True
                            rdbLaw.Enabled = True
                        End If
                End Select
            End If
        Catch ex As Exception
            MsgBox("行削除処理にて予期せぬエラーが発生しました" & vbCrLf & ex.Message & vbCrLf & ex.StackTrace, MsgBoxStyle.Critical, Text)
        End Try
    End Sub

    Private Sub InputBox_ValueChange(ByVal sender As Object, ByVal e As EventArgs)
        Try
            ' Any exception here is ignored, so only the change mark is set.
            blnDataChange = True
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Any edit in the package grid counts as unsaved input.
    ''' </summary>
    Private Sub GcMRInputPackNoData_CellEditedFormattedValueChanged(ByVal sender As Object, ByVal e As GrapeCity.Win.MultiRow.CellEditedFormattedValueChangedEventArgs) Handles GcMRInputPackNoData.CellEditedFormattedValueChanged
        Try
            blnDataChange = True
        Catch ex As Exception
        End Try
    End Sub

    Private Sub btnTrans_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnTrans.Click
        Try
            Dim formerFlag As Boolean = False
            Dim formerCtrls As New ArrayList
            ' Leaving early here, or on the No answer, still passes through Finally, which logs
            ' the end of processing and re-enables the form.
            If IsCheckInputError() Then
                Exit Sub
            End If
            If MsgBox("出荷梱包紐付無データ送信を開始します。よろしいですか？", MsgBoxStyle.YesNo Or MsgBoxStyle.Question, Me.Text) = MsgBoxResult.No Then
                Exit Sub
            End If

            '送信前処理
            printRptID = String.Empty
            ' A report is printed after sending only when chkRpt1 was ticked. The report ID is
            ' read from the screen setting keyed by the check box's name.
            If chkRpt1.Checked Then
                printRptID = scr.getExtraValue(chkRpt1.Name)
            End If

            ' Visible but disabled combo boxes are enabled for the send, so that the collection
            ' loop below includes them. They are disabled again only if SendProc returns false.
            For Each [cObj] As Control In grpInput.Controls
                If [cObj].Visible AndAlso TypeOf [cObj] Is IT2EXCcmbBox AndAlso Not [cObj].Enabled Then
                    CType([cObj], IT2EXCcmbBox).Enabled = True
                    formerFlag = True
                    formerCtrls.Add([cObj])
                End If
            Next
            'エリア情報を退避
            htInputArea = New IT2EXHashTable
            Dim columnName As String = String.Empty
            ' Each visible, enabled text box or combo box bound to a database column gives one
            ' entry in htInputArea, keyed by that column name.
            For Each [cObj] As Control In grpInput.Controls
                If [cObj].Visible AndAlso [cObj].Enabled Then
                    If TypeOf [cObj] Is IT2EXCtextBox Then
                        columnName = scr.getSingleBindDBColumnName([cObj].Name)
                        If columnName <> String.Empty Then
                            ' A non-empty delivery time gets 00 appended, so 1530 is stored as
                            ' 153000, while an empty one stays empty.
                            If columnName = "OL_DELV_TIME" Then
                                If [cObj].Text = String.Empty Then
                                    htInputArea.Add(columnName, [cObj].Text)
                                Else
                                    htInputArea.Add(columnName, [cObj].Text & "00")
                                End If
                            Else
                                htInputArea.Add(columnName, [cObj].Text)
                            End If
                        End If
                    ElseIf TypeOf [cObj] Is IT2EXCcmbBox Then
                        columnName = scr.getSingleBindDBColumnName([cObj].Name)
                        If columnName <> String.Empty Then
                            htInputArea.Add(columnName, comFuncStrEdit.getSplitCharBf(CType([cObj], IT2EXCcmbBox).Text, ":"))
                        End If
                    End If
                End If
            Next

            ' The form is locked with a wait cursor while sending. Finally restores it on success,
            ' failure or exception.
            Me.Enabled = False
            Me.Cursor = Cursors.WaitCursor
            info.setProcHistory(Me.Text, "出荷梱包紐付無送信処理開始", 0)
            If Not SendProc() Then
                If formerFlag Then
                    For Each [cObj] As Control In formerCtrls
                        CType([cObj], IT2EXCcmbBox).Enabled = False
                    Next
                End If
                Exit Sub
            End If
            MsgBox("出荷梱包紐付無データ送信が完了しました", MsgBoxStyle.Information, Me.Text)

            ' Printing uses the report ID chosen before the send.
            If Not printRptID.Equals(String.Empty) Then
                PrintOutProc()
            End If

            ' After a successful send, the send list is emptied and redisplayed, and the screen is
            ' reset for the next entry.
            dsSendDataList.Tables(0).Rows.Clear()
            GcMRSendDataList.DataSource = Nothing
            setSendDataListDisplayShow()

            initScreen()

        Catch ex As Exception
            MsgBox("送信処理にてエラーが発生しました" & vbCrLf & ex.Message & vbCrLf & ex.StackTrace, MsgBoxStyle.Critical, Me.Text)
        Finally
            info.setProcHistory(Me.Text, "出荷梱包紐付無送信処理終了", 0)
            Me.Enabled = True
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Runs the send steps in order: read the data, write the CSV for the chain mode, communicate,
    ''' then update. A false from any step returns false at once, and the later steps never run.
    ''' </summary>
    Private Function SendProc() As Boolean
        Try
            sendDate = Now
            Dim info_wk As IT2History.clsRegistHistory = info.HISTORY_OBJECT

            If Not getOutData() Then
                Return False
            End If
            Select Case info.CHAIN_MODE
                Case 19001
                    If Not CreateCSVFileForFentator() Then
                        Return False
                    End If
                Case Else
                    If Not CreateCSVFile() Then
                        Return False
                    End If
            End Select
            If Not SendCommunicationMain() Then
                Return False
            End If

            If Not setTransUpdate() Then
                Return False
            End If

            ' Automatic numbers are committed only after the send and the update have both
            ' succeeded, so a failed send leaves the numbering master unchanged.
            If autoMasterUpdFlag Then
                autoMaster.CommitAutoNumber()
            End If

            Me.Activate()
            ' DoEvents lets the reactivated form repaint before the completion message appears.
            System.Windows.Forms.Application.DoEvents()

            Return True
        Catch ex As Exception
            Throw New Exception("送信処理にて予期せぬエラーが発生しました[SendProc]" & vbCrLf & ex.Message)
        End Try
    End Function

    ''' <summary>
    ''' Reads the rows to send into OutDs using the SQL ID and engine named in the screen settings.
    ''' </summary>
    Private Function getOutData() As Boolean
        Try
            Dim whereHash As IT2EXHashTable
            Dim updateValueHash As IT2EXHashTable
            OutDs = New DataSet
            Dim engineName As String
            Dim dataOutSqlID As String
            Dim dataOutTable As String

            engineName = scr.getExtraValue("ENGINE_NAME")
            dataOutSqlID = scr.getExtraValue("DATA_OUT_SQL_ID")
            dataOutTable = scr.getExtraValue("DATA_OUT_TABLE")
            Dim oDB As IT2DBEngine.clsBaseEngine
            oDB = info.DBECTL.getEngine(engineName)
            If Not oDB.engineStatus Then
                oDB.engineStart(True)
            End If

            ' Uses the filter built by getSendTargetList. The same filter is kept in UpdateWHash,
            ' and the value table passed to the query is empty.
            whereHash = OutDataWHash
            UpdateWHash = New IT2EXHashTable
            UpdateWHash = whereHash
            updateValueHash = New IT2EXHashTable

            If Not oDB.getDataDataSet(OutDs, dataOutSqlID, whereHash, updateValueHash) Then
                Return False
            End If

            Return True
        Catch ex As Exception
            Throw New Exception("送信用データ取得処理にて予期せぬエラーが発生しました[getOutData]" & vbCrLf & ex.Message)
        End Try
    End Function

End Class
