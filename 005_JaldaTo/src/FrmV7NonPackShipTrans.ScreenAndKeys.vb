' Handles the pack-input side of the bulk packing shipment screen: it validates entries, resets
' the screen, confirms discarding edits, saves per-user checkbox and radio settings, routes
' function keys and imports pack information from a CSV file. A file import runs in this order:
' btnInputInfoFileInput_Click, then InputFile2MemCsv reads lines into memCSV, InputFileCheck
' validates each stored row, and setPackInfo fills dsInputPackInfo, which is then bound to the
' grid before the input controls are locked. The shared flag blnDataChange drives the discard
' prompts in ToolBar2, F9 and OnClosing, and initScreen clears it. AllStockOutFlag lifts the rule
' that at least one pack row is needed. Settings are written to GnPrintXml and GnRadioBTXml only
' when the form has closed.
Imports IT2CommonLib.clsCommon
Imports IT2CommonLib.clsDateTime
Imports IT2ShareInfo.clsShareCtlFACE
Imports IT2ShareInfo.clsConst
Imports IT2DBEngine.clsDB
Imports IT2Communication.clsComm
Imports IT2ScreenCtl.IT2EXECMultiRow
Imports SelsaRex
Imports IT2InOutCtl

Partial Public Class FrmV7NonPackShipTrans
    Inherits System.Windows.Forms.Form
    '********************************************************************************
    '　処理概要：　一括梱包出荷管理
    '********************************************************************************

#Region "変数定義"

#End Region
    ' Function 概要: 入力情報の必須・属性チェック関数
    ' 　 返り値: True -> 必須・属性チェックエラーが存在 or
    '            False -> 必須・属性チェックエラーは存在しない
    Private Function IsCheckInputError() As Boolean
        Try

            ' checkInputMustBe returns a collection of messages, and a nonzero Count counts as
            ' True; only the first message is shown.
            If scr.checkInputMustBe(grpInput.Controls).Count Then
                MsgBox(scr.checkInputMustBe(grpInput.Controls)(0), MsgBoxStyle.Exclamation, Me.Text)
                Return True
            End If

            ' strTime becomes today's date plus the entry as hh:mm:00, so "0930" gives "yyyy/MM/dd
            ' 09:30:00"; only the control bound to OL_DELV_TIME is checked, and an empty value
            ' passes.
            Dim strTime As String = String.Empty
            For Each c As Control In grpInput.Controls
                ' Only visible, enabled extended text boxes are examined, so a hidden or disabled
                ' delivery-time box skips the format check.
                If c.Visible = True AndAlso c.Enabled = True AndAlso TypeOf c Is IT2CommonLib.IT2EXCtextBox Then
                    Dim ctl As IT2CommonLib.IT2EXCtextBox = c
                    Dim Now_Date As Date = Nothing
                    If scr.getSingleBindDBColumnName(ctl.Name) = "OL_DELV_TIME" Then
                        strTime = Format(Now(), "yyyy/MM/dd ")
                        'テキストボックスのチェック
                        Dim VAL As String = ctl.Text
                        If VAL <> String.Empty Then
                            ' "930" fails the length test and gets the digit-count message; "2500"
                            ' passes the length test but makes "25:00:00", which IsDate rejects,
                            ' so it gets the time message; "ab12" also reaches the IsDate test and
                            ' is rejected there.
                            If VAL.Length = 4 Then
                                strTime &= Mid(VAL, 1, 2) & ":" & Mid(VAL, 3, 2) & ":00"
                                If IsDate(strTime) = False Then
                                    MsgBox("入力項目[" & ctl.ObjectJpName & "]は時刻に変換できません。" & vbCrLf & "[hhmm]形式で入力してください", MsgBoxStyle.Exclamation, Me.Text)
                                    Return True
                                End If
                            Else
                                MsgBox("入力項目[" & ctl.ObjectJpName & "]には4桁の半角数値を入力してください", MsgBoxStyle.Exclamation, Me.Text)
                                Return True
                            End If
                        End If
                    End If

                End If
            Next

            '全伝票が全欠品の場合以外は、梱包データ件数チェック（１件以上入力されている）
            If AllStockOutFlag = False Then
                ' When AllStockOutFlag is True, zero rows are allowed, but the template and
                ' cell-error checks below still run.
                If dsInputPackInfo.Tables(0).Rows.Count = 0 Then
                    MsgBox(lblInputGridTitle.Text & "に梱包情報が入力されていません" & vbCrLf & lblInputGridTitle.Text & "には１行以上入力してください", MsgBoxStyle.Exclamation, Me.Text)
                    Return True
                End If
            End If

            '梱包内容（入力あり）のテンプレート定義による必須・属性チェック
            If scr.checkInputMultiRowMustBe(Me.GcMRInputPackNoData, "mrTmpl_NonPack_3").Count > 0 Then     '梱包内容（入力済みデータ）
                ' Only the first message from the template mrTmpl_NonPack_3 is shown.
                MsgBox(scr.checkInputMultiRowMustBe(Me.GcMRInputPackNoData, "mrTmpl_NonPack_3")(0), MsgBoxStyle.Exclamation, Me.Text)
                Return True
            End If

            '梱包内容にて、入力エラー項目が存在する場合はエラー扱い（DB属性エラーも含む）
            If Me.GcMRInputPackNoData.ValidateError = True Then
                ' ValidateError reflects errors recorded on the grid's own cells, which is
                ' separate from the template check above.
                MsgBox("梱包情報にて入力エラーが存在します" & vbCrLf & _
                       "エラー箇所を修正してください", MsgBoxStyle.Exclamation, Me.Text)
                Return True
            End If

            ' The checks run in a fixed order (header must-be, delivery time, row count, row
            ' template, cell errors), and the first failure stops with one message.
            Return False
        Catch ex As Exception
            ' The rethrown exception adds the method name to the message text, but the original
            ' exception is not attached as its inner exception.
            Throw New Exception("入力エラーチェック処理エラー[IsCheckInputError]" & vbCrLf & ex.Message)
        End Try
    End Function

#Region "ToolBar1,ToolBar2クリックイベント"

    Private Sub ToolBar2_ButtonClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles ToolBar2.ButtonClick
        Try
            ' Answering No leaves every entry as it is; without pending edits the reset runs at
            ' once.
            If blnDataChange = True Then
                If MsgBox("入力項目編集中です。編集中の情報を破棄してもよろしいですか？", MsgBoxStyle.Question Or MsgBoxStyle.YesNo, Me.Text) = MsgBoxResult.No Then Exit Sub
            End If

            ' Performs the same reset as the F9 key.
            initScreen()

        Catch ex As Exception
            MsgBox("取消処理にて予期せぬエラーが発生しました" & vbCrLf & ex.Message & vbCrLf & ex.StackTrace, MsgBoxStyle.Critical, Me.Text)
        End Try
    End Sub
#End Region

#Region "画面初期化処理"
    Private Sub initScreen()
        Try
            ' Returns the screen to its starting state; callers show any wrapped exception in a
            ' message box.
            Me.GcMRSendDataList.Enabled = True

            Me.txtTotal.Text = String.Empty

            ' Each grid is detached from its data before its backing dataset is emptied, and the
            ' pack-info grid at 120 is handled the same way.
            Me.GcMRSendTargetList.DataSource = Nothing
            dsSendTargetList.Clear()

            ' Controls are matched by a substring of their name, so any control whose name
            ' contains "cboList" or "txtList" is cast to that type.
            For Each c As Object In grpInput.Controls
                If c.name.ToString.IndexOf("cboList") >= 0 Then
                    CType(c, IT2CommonLib.IT2EXCcmbBox).Text = ""
                ElseIf c.name.ToString.IndexOf("txtList") >= 0 Then
                    CType(c, IT2CommonLib.IT2EXCtextBox).Text = ""
                    ' Clearing ReadOnly undoes the lock that file import puts on text boxes.
                    CType(c, IT2CommonLib.IT2EXCtextBox).ReadOnly = False
                End If
            Next

            Me.GcMRInputPackNoData.DataSource = Nothing
            dsInputPackInfo.Clear()

            '入力出荷情報更新
            Me.grpSendTargetData.Enabled = False
            ' Both input groups and the report group start disabled, and the agree checkbox and
            ' transfer button start disabled and unchecked.
            Me.grpInput.Enabled = False

            '帳票プリント
            Me.grpRpt.Enabled = False

            Me.chkAgree.Enabled = False
            Me.btnTrans.Enabled = False

            Me.chkAgree.Checked = False

            ' Add-row and both radio buttons are enabled again for new entry.
            Me.btnAddRow.Enabled = True

            Me.rdbNomal.Enabled = True
            Me.rdbLaw.Enabled = True

            ' Re-enables the visible combo boxes, undoing the disable applied by file import.
            For Each ctl As Control In grpInput.Controls
                If ctl.Visible Then
                    If TypeOf ctl Is IT2CommonLib.IT2EXCcmbBox Then
                        CType(ctl, IT2CommonLib.IT2EXCcmbBox).Enabled = True
                    End If
                End If
            Next

            ' Runs after the values are cleared, so the must-be state is reset against emptied
            ' controls.
            scr.initInputMustBe(grpInput.Controls)

            'マスターチェック用
            Me.autoMaster = Nothing
            ' A new master object is built from info on every reset, and its update flag is
            ' cleared, so master-check state does not carry over to the next entry.
            Me.autoMaster = New CyveVex.FrmV7PackAutoNumberingMaster(info)
            ' Clears the error cells recorded on the pack grid so that earlier errors do not
            ' remain after the reset.
            GcMRInputPackNoData.ValidateErrorCells.Clear()
            Me.autoMasterUpdFlag = False


            ' Cleared last so that a later F9 or close does not ask again about edits that were
            ' just discarded.
            Me.blnDataChange = False

        Catch ex As Exception
            Throw New Exception("画面初期化処理エラー[initScreen]" & vbCrLf & ex.Message)
        End Try
    End Sub
#End Region

#Region "終了処理"
    '   閉じる
    Private Sub ToolBar1_ButtonClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles ctlToolBer_Exit.ButtonClick
        Try
            ' Closing goes through OnClosing, so the discard confirmation still applies.
            Me.Close()
        Catch ex As Exception
            MsgBox("画面終了処理にてエラーが発生しました" & vbCrLf & ex.Message & vbCrLf & ex.StackTrace, MsgBoxStyle.Critical, Me.Text)
        End Try
    End Sub

    Protected Overrides Sub OnClosing(ByVal e As System.ComponentModel.CancelEventArgs)

        Try
            If blnDataChange = True Then
                If MsgBox("入力項目編集中です。編集中の情報を破棄して画面を閉じてよろしいですか？", MsgBoxStyle.Question Or MsgBoxStyle.YesNo, Me.Text) = MsgBoxResult.No Then
                    ' Cancelling keeps the form open, so OnClosed and the settings save below do
                    ' not run.
                    e.Cancel = True
                End If
            End If
        Catch ex As Exception
            MsgBox("終了処理にて予期せぬエラーが発生しました。" & vbCrLf & ex.Message & vbCrLf & ex.StackTrace, MsgBoxStyle.Critical, Me.Text)
        End Try
    End Sub

    ''' <summary>
    ''' 画面を閉じる
    ''' </summary>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Protected Overrides Sub OnClosed(ByVal e As System.EventArgs)
        Try

            '帳票プレビュー

            Call setCheckBoxRec(Me.chkRpt1, Me.GnPrintXml)
            ' xmlFileMake runs after setEditValue, so the value just edited is what gets written.
            GnPrintXml.xmlFileMake()

            ' The radio choice is saved only in this chain mode; in other modes only the print
            ' checkbox setting is written.
            If info.CHAIN_MODE = 19001 Then
                Call setRadioButtonRec(Me.rdbNomal, Me.rdbLaw, Me.GnRadioBTXml)
                GnRadioBTXml.xmlFileMake()
            End If



            '画面終了ヒストリを書込む
            info.setProcHistory(Me.Text, "画面終了", 0)

        Catch ex As Exception
            ' Any failure shows one generic message, and the history entry is skipped if an
            ' earlier step throws.
            MsgBox("画面設定の保存に失敗しました", MsgBoxStyle.Critical, Me.Text)
        End Try
    End Sub


#End Region

#Region "チェックボックス、ラジオボタン設定処理"
    ''' <summary>
    ''' Reads the value stored under info.USER_CODE and c_CHECKED; only "TRUE" (in any case) checks
    ''' the box, and any other value leaves it as it is rather than unchecking it. Errors are
    ''' ignored.
    ''' </summary>
    Private Sub setCheckBoxCheck(ByRef CheckB As CheckBox, ByVal GnXml As IT2CommonLib.clsGeneralXml)
        Dim u As String
        Try
            u = GnXml.getValue(info.USER_CODE, c_CHECKED)

            If Not (u = String.Empty) Then
                If u.ToUpper() = "TRUE" Then
                    CheckB.Checked = True
                End If
            End If
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Writes the strings "TRUE" and "FALSE", the form that setCheckBoxCheck reads back.
    ''' </summary>
    Private Sub setCheckBoxRec(ByRef CheckB As CheckBox, ByVal GnXml As IT2CommonLib.clsGeneralXml)
        Try
            If CheckB.Checked Then
                GnXml.setEditValue(info.USER_CODE, c_CHECKED, "TRUE")
            Else
                GnXml.setEditValue(info.USER_CODE, c_CHECKED, "FALSE")
            End If
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' An empty stored value selects rdb1; otherwise the value is compared with each control's
    ''' name, ignoring case, and a value matching neither name changes nothing.
    ''' </summary>
    Private Sub setRadioButtonCheck(ByRef rdb1 As RadioButton, ByRef rdb2 As RadioButton, ByVal GnXml As IT2CommonLib.clsGeneralXml)
        Dim u As String
        Try
            u = GnXml.getValue(info.USER_CODE, c_CHECKED)

            If u = String.Empty Then
                rdb1.Checked = True
            Else
                If u.ToUpper() = rdb1.Name.ToUpper() Then
                    rdb1.Checked = True
                ElseIf u.ToUpper() = rdb2.Name.ToUpper() Then
                    rdb2.Checked = True
                End If
            End If
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Stores the uppercased name of the checked button; when rdb1 is not checked, rdb2's name is
    ''' stored.
    ''' </summary>
    Private Sub setRadioButtonRec(ByRef rdb1 As RadioButton, ByRef rdb2 As RadioButton, ByVal GnXml As IT2CommonLib.clsGeneralXml)
        Try
            If rdb1.Checked Then
                GnXml.setEditValue(info.USER_CODE, c_CHECKED, rdb1.Name.ToUpper())
            Else
                GnXml.setEditValue(info.USER_CODE, c_CHECKED, rdb2.Name.ToUpper())
            End If
        Catch ex As Exception

        End Try
    End Sub
#End Region

#Region "ファンクションキー押下処理"


    ''' <summary>
    ''' keyData includes modifier keys, so Shift+F9 does not match Keys.F9 and goes to the base
    ''' handler. F4 and F10 are consumed with no action. After an exception the function returns the
    ''' default False.
    ''' </summary>
    Protected Overrides Function ProcessCmdKey(ByRef msg As System.Windows.Forms.Message, ByVal keyData As System.Windows.Forms.Keys) As Boolean

        Try

            ' KeyPreview is off while a key is handled and is always turned back on in Finally.
            Me.KeyPreview = False

            Select Case keyData
                Case Keys.F4
                    Return True
                Case Keys.F9
                    Call KEY_F9_Press()
                    Return True
                Case Keys.F10
                    Return True
                Case Keys.F12
                    Call KEY_F12_Press()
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

    Private Sub KEY_F9_Press()
        '------------------------------------------------------------------------
        '   F9=取消
        '------------------------------------------------------------------------

        Try
            ' Same discard confirmation and reset as the ToolBar2 button.
            If blnDataChange = True Then
                If MsgBox("入力項目編集中です。編集中の情報を破棄してもよろしいですか？", MsgBoxStyle.Question Or MsgBoxStyle.YesNo, Me.Text) = MsgBoxResult.No Then Exit Sub
            End If

            initScreen()

        Catch ex As Exception
            MsgBox("取消処理にて予期せぬエラーが発生しました" & vbCrLf & ex.Message & vbCrLf & ex.StackTrace, MsgBoxStyle.Critical, Me.Text)
        End Try

    End Sub

    ''' <summary>
    ''' Closing here also passes through the OnClosing confirmation.
    ''' </summary>
    Private Sub KEY_F12_Press()
        '------------------------------------------------------------------------
        '   F12=閉じる
        '------------------------------------------------------------------------

        Me.Close()
    End Sub

#End Region


#Region "共通処理"
    ''' <summary>
    ''' オブジェクトから文字列を取得
    ''' </summary>
    ''' <param name="obj"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function GetStringItem(ByVal obj As Object) As String
        Try
            ' DBNull gives an empty string; Nothing makes ToString throw, and the Catch also
            ' returns an empty string.
            If IsDBNull(obj) Then Return String.Empty
            Return obj.ToString
        Catch ex As Exception
            Return String.Empty
        End Try
    End Function

    ''' <summary>
    ''' オブジェクトから数値取得
    ''' </summary>
    ''' <param name="obj">変換オブジェクト</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function GetDecimalItem(ByVal obj As Object,
                                    Optional ByVal OverFlowDec As Decimal = 0) As Decimal
        Try
            Dim d As Decimal = 0
            ' DBNull gives 0; text that will not parse, or a number too large for Decimal, gives
            ' OverFlowDec (default 0), so "12.5" gives 12.5 and "abc" gives OverFlowDec; an
            ' exception gives 0, not OverFlowDec.
            If IsDBNull(obj) Then Return 0
            If Decimal.TryParse(obj, d) Then
                Return d
            End If
            Return OverFlowDec
        Catch ex As Exception
            Return 0
        End Try
    End Function

    ''' <summary>
    '''  オブジェクトから数値取得
    ''' </summary>
    ''' <param name="obj">変換オブジェクト</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function GetIntegerItem(ByVal obj As Object) As Integer
        Try
            Dim d As Integer = 0
            ' DBNull, "12.5" and "3000000000" all give 0, because the value must parse as a whole
            ' number that fits in Integer.
            If IsDBNull(obj) Then Return 0
            If Integer.TryParse(obj, d) Then
                Return d
            End If
            Return 0
        Catch ex As Exception
            Return 0
        End Try
    End Function

#End Region


    Private Sub btnInputInfoFileInput_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnInputInfoFileInput.Click
        Dim Open As New OpenFileDialog
        Try

            Dim strOpenFile As String = String.Empty

            Open.Title = "取込ファイル選択"
            Open.Filter = "すべてのファイル|*.*"

            If Open.ShowDialog() = Windows.Forms.DialogResult.Cancel Then Exit Sub
            strOpenFile = Open.FileName

            Try
                ' Opening the file for read and write and closing it at once tests whether another
                ' process holds it; any failure here, including a permission error, shows the
                ' in-use message.
                System.IO.File.Open(strOpenFile, IO.FileMode.Open, IO.FileAccess.ReadWrite).Close()
            Catch exIO As Exception
                MsgBox("指定したファイルは別プロセスで使用中のため処理を行えません" & vbCrLf & "ファイルを閉じてから実行してください", MsgBoxStyle.Exclamation, Me.Text)
                Exit Sub
            End Try

            ' Set to Nothing after disposing so the Finally block does not dispose it again.
            Open.Dispose()
            Open = Nothing


            ' Even with no pack information needed, the user can go ahead, and the import is
            ' stopped only on No.
            If AllStockOutFlag Then
                If MsgBox("全伝票が全欠品のため、梱包情報を入力する必要はありません。" & vbCrLf & "梱包情報は入力されませんがファイル取込を続行しますか？", _
                          MsgBoxStyle.YesNo Or MsgBoxStyle.Information, "入力情報ファイル取込") = MsgBoxResult.No Then
                    Exit Sub
                End If
            End If

            ' Each step shows its own message and returns False, which stops the import; these
            ' steps must run before dsInputPackInfo is bound below.
            If Not InputFile2MemCsv(strOpenFile) Then Exit Sub
            If Not InputFileCheck() Then Exit Sub
            If Not setPackInfo() Then Exit Sub


            Me.GcMRInputPackNoData.DataSource = Nothing
            ' Resetting DataSource to Nothing first makes the grid bind again to the refilled
            ' table.
            Me.GcMRInputPackNoData.DataSource = dsInputPackInfo.Tables(0)

            For i As Integer = 0 To dsInputPackInfo.Tables(0).Rows.Count - 1
                ' Gives each imported row's Btn_Cell1 the caption 削除.
                Me.GcMRInputPackNoData.SetValue(i, "Btn_Cell1", "削除")
            Next

            '明細入力不可画面項目

            For Each ctl As Control In Me.grpInput.Controls
                ' Labels are skipped, and only visible, enabled controls are locked; the import
                ' button itself stays enabled so the file can be imported again.
                If TypeOf ctl Is Label Then Continue For

                If ctl.Visible AndAlso ctl.Enabled Then
                    If TypeOf ctl Is IT2CommonLib.IT2EXCtextBox Then
                        Dim tmpControl As IT2CommonLib.IT2EXCtextBox
                        tmpControl = CType(ctl, IT2CommonLib.IT2EXCtextBox)
                        tmpControl.ReadOnly = True
                    ElseIf TypeOf ctl Is IT2CommonLib.IT2EXCcmbBox Then
                        Dim tmpControl As IT2CommonLib.IT2EXCcmbBox
                        tmpControl = CType(ctl, IT2CommonLib.IT2EXCcmbBox)
                        ' initScreen re-enables these combo boxes, and the LightCyan tint marks
                        ' them as locked.
                        tmpControl.Enabled = False
                        tmpControl.BackColor = Color.LightCyan
                    ElseIf TypeOf ctl Is IT2ScreenCtl.IT2EXECMultiRow.GcMultiRow Then
                        Dim mr As IT2ScreenCtl.IT2EXECMultiRow.GcMultiRow = CType(ctl, IT2ScreenCtl.IT2EXECMultiRow.GcMultiRow)
                        For Each r As GrapeCity.Win.MultiRow.Row In mr.Rows
                            For Each cell As GrapeCity.Win.MultiRow.Cell In r.Cells
                                If TypeOf cell Is GrapeCity.Win.MultiRow.ButtonCell Then
                                    cell.Enabled = False
                                    ' Validators are removed so that locked cells raise no
                                    ' validation errors.
                                    cell.Validators.Clear()
                                Else
                                    cell.ReadOnly = True
                                    cell.Validators.Clear()
                                End If
                            Next
                        Next
                        mr = Nothing
                    ElseIf ctl.Name = "btnInputInfoFileInput" Then
                    Else
                        ctl.Enabled = False
                    End If
                End If
            Next

            Dim title As String = String.Empty
            title = "入力情報ファイル取込処理が完了しました。" & vbCrLf
            title &= "入力した情報を訂正したい場合は、再度ファイル取込を行ってください。" & vbCrLf
            title &= "再度、ファイル取込を行うと入力されている情報はクリアされ" & vbCrLf
            title &= "取込んだファイルの情報のみが反映されます。" & vbCrLf
            title &= "※ファイル取込を行うと画面での訂正はできません。"
            MsgBox(title, MsgBoxStyle.Information, "入力情報ファイル取込完了")

        Catch ex As Exception
            MsgBox("ファイル取込処理にて予期せぬエラーが発生しました" & vbCrLf & ex.Message & vbCrLf & ex.StackTrace, MsgBoxStyle.Critical, Me.Text)
        Finally
            ' Disposes the dialog only on paths that left before the dispose at 418, such as a
            ' cancel or a locked file.
            If Not Open Is Nothing Then
                Open.Dispose()
                Open = Nothing
            End If
        End Try

    End Sub

    ''' <summary>
    ''' 入力ファイルメモリ化
    ''' </summary>
    ''' <param name="inputFilePath">入力ファイルパス</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function InputFile2MemCsv(ByVal inputFilePath As String) As Boolean

        ' Reads the file as Shift_JIS, skips blank lines, splits each line with CSV2StrAry, and
        ' keeps only rows whose field count equals getCsvInfoLength; the mapping XML is loaded
        ' into dsSetXML before that count is taken.
        Dim sr As System.IO.StreamReader = Nothing
        Try
            'インプットファイル内容構造体定義XML
            Dim strSetXmlPath As String = IO.Path.Combine(info.DIR_CHAIN_XML, c_FILE_INPUT_SET_XML)

            Dim strFileBuffer As String = String.Empty
            Dim strCsvBuffer() As String = Nothing

            Dim clsCommonFuc As New IT2InOutCtl.clsCommonFunc

            Dim intReadCount As Integer = 0
            Dim intMustLengthCnt As Integer = 0


            Dim fi As New IO.FileInfo(inputFilePath)
            ' A zero-byte file is rejected before the mapping file is read.
            If fi.Length = 0 Then
                MsgBox("指定されたファイルは０バイトファイルです。" & vbCrLf & inputFilePath, MsgBoxStyle.Exclamation, "入力ファイル検査")
                Return False
            End If

            '入力定義ファイル内容メモリ化
            If Not System.IO.File.Exists(strSetXmlPath) Then
                MsgBox("入力定義ファイル[SET_PACKINFO_MAPPING.xml]が存在しません。", MsgBoxStyle.Exclamation, "入力ファイル検査")
                Return False
            End If

            Me.dsSetXML = New DataSet
            Me.dsSetXML.ReadXml(strSetXmlPath)

            ' memCSV is replaced on every call, so a second import discards the rows from the
            ' first.
            Me.memCSV = New ArrayList

            intMustLengthCnt = getCsvInfoLength()

            sr = New System.IO.StreamReader(inputFilePath, System.Text.Encoding.GetEncoding("Shift_JIS"))
            Do
                strFileBuffer = ""
                ReDim strCsvBuffer(0)

                strFileBuffer = sr.ReadLine()
                ' Trim returns an empty string for Nothing, so whitespace-only lines and a Nothing
                ' from ReadLine are both skipped.
                If Not Trim(strFileBuffer) = String.Empty Then


                    ' Only non-blank lines are counted, so a data line that follows a blank line
                    ' is reported with a number one lower than its place in the file.
                    intReadCount += 1

                    If Not Me.CSV2StrAry(strFileBuffer, strCsvBuffer) Then
                        MsgBox(intReadCount.ToString & "行目処理にて、想定外エラーが発生しました。[CSV分割エラー]", MsgBoxStyle.Exclamation, "入力ファイル検査")
                        Return False
                    End If


                    '行単位長さ検査は省略（フォーマット8固定）

                    If strCsvBuffer.Length < intMustLengthCnt Then
                        ' The field count must match exactly: if getCsvInfoLength is 8, a line
                        ' with 7 fields fails here and a line with 9 fails at 563.
                        MsgBox(intReadCount.ToString & "行目のデータは項目数が足りません。" & "データ項目数=" & intMustLengthCnt & "個　" & "入力ファイルデータ項目数=" & strCsvBuffer.Length & "個", MsgBoxStyle.Exclamation, "入力ファイル検査")
                        Return False
                    End If

                    '項目長さ検査は省略（フォーマット8固定）
                    If strCsvBuffer.Length > intMustLengthCnt Then
                        MsgBox(intReadCount.ToString & "行目のデータは項目数が多すぎます。" & "データ項目数=" & intMustLengthCnt & "個　" & "入力ファイルデータ項目数=" & strCsvBuffer.Length & "個", MsgBoxStyle.Exclamation, "入力ファイル検査")
                        Return False
                    End If

                    ' Each element of memCSV is one line's String array, which InputFileCheck
                    ' reads back in order.
                    memCSV.Add(strCsvBuffer)
                End If

            Loop Until sr.Peek() < 0

            Return True

        Catch ex As Exception
            Throw New Exception("入力ファイルメモリ化処理にてエラー" & vbCrLf & ex.Message)
        Finally
            '終了処理
            If Not sr Is Nothing Then
                ' The reader is closed on every path, including the early returns.
                sr.Close()
            End If
        End Try

    End Function

    ''' <summary>
    ''' ファイル取込設定情報の検査（必須設定精査）
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function InputFileCheck() As Boolean
        ' Checks every row stored in memCSV in order; the row number passed is intCnt + 1, which
        ' matches the numbering used in InputFile2MemCsv. The required-field check runs before the
        ' attribute check.
        Dim strCsvBuffer() As String = Nothing
        Dim memErrMsg As ArrayList   ''エラーメッセージコレクション

        Try

            memErrMsg = New ArrayList

            ' Guards against memCSV never having been filled.
            If IsNothing(memCSV) Then
                MsgBox("入力されたファイルが正しくありません。", MsgBoxStyle.Exclamation, "入力ファイル検査")
                Return False
            End If

            For intCnt As Integer = 0 To (memCSV.Count - 1)


                strCsvBuffer = memCSV(intCnt)

                '必須項目のチェック
                If Not MustItemCheck(strCsvBuffer, intCnt + 1, memErrMsg) Then
                    ' The message list is shared across rows, but the method returns at the first
                    ' failure, so element 0 is that row's message.
                    MsgBox(memErrMsg(0), MsgBoxStyle.Exclamation, "入力ファイル検査")
                    Return False
                End If

                '属性チェック
                If Not Me.AttributeCheck(strCsvBuffer, intCnt + 1, memErrMsg) Then
                    MsgBox(memErrMsg(0), MsgBoxStyle.Exclamation, "入力ファイル検査")
                    Return False
                End If

            Next

            Return True

        Catch ex As Exception
            Throw New Exception("入力ファイル検査処理にてエラー" & vbCrLf & ex.Message)
        End Try

    End Function

End Class
