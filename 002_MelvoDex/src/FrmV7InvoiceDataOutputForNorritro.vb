' A Windows Forms screen that writes billing rows for one selected payer to a fixed-width
' Shift_JIS text file and then updates the matching source rows in the database. On load it
' applies the per-screen XML settings, fills the payer combo and restores the last output folder
' from a general settings XML. The output button validates the inputs and confirms with the user.
' It then calls getOutPutData to fill OutDs, OutPutFile to write one line per row and
' setTransUpdate to update the source rows in a single transaction, and finally records history
' and rebuilds the combo. DataOutFlg, set after a successful export, decides whether OnClosing
' saves the folder.
Imports System.ComponentModel
Imports IT2ShareInfo
Imports IT2ScreenCtl
Imports IT2DBEngine
Imports IT2CommonLib
Imports IT2History
Imports System.IO
Imports System.Text
Public Class FrmV7InvoiceDataOutputForNorritro

    ''' <summary>
    ''' The Load handler reads info for the DB control, chain and user codes and the XML directory,
    ''' so info must be set here before the form is shown.
    ''' </summary>
    Sub New(ByVal parainfo As clsShareInfo)

        ' この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()

        ' InitializeComponent() 呼び出しの後で初期化を追加します。
        info = parainfo
    End Sub
#Region " 変数定義 "

    Private info As clsShareInfo
    Private scr As clsScreenCtl
    ''' <summary>
    ''' Names the per-screen XML file, under the chain XML directory, that initScreen loads and that
    ''' supplies every getExtraValue setting used below.
    ''' </summary>
    Private Const DISPLAY_ID As String = "DISP_FrmV7InvoiceDataOutputForNorritro"
    Private DISPLAY_NAME As String = "FrmV7InvoiceDataOutputForNorritro"
    ''' <summary>
    ''' Filled from the screen XML on load; btnOutPut_Click joins it to the chosen folder to build
    ''' OUTPUT_PATH.
    ''' </summary>
    Private OUTPUT_FILE_NAME As String = String.Empty
    ''' <summary>
    ''' Set in btnOutPut_Click before OutPutFile opens it and before history registration records
    ''' it.
    ''' </summary>
    Private OUTPUT_PATH As String = String.Empty
    ''' <summary>
    ''' The saved output folder is keyed by user code, DataID and c_OUT_PATH inside GnSetFile.
    ''' </summary>
    Private GnXml As clsGeneralXml
    Private GnSetFile As String = "GN_DATA_OUTPUT_DISPSET.xml"
    Private Const c_OUT_PATH As String = "OUT_PATH"
    Private DataID As String = "INV-NORRITRO"

    ''' <summary>
    ''' Becomes True only after the file is written and the database update succeeds; OnClosing
    ''' saves the folder only in that case.
    ''' </summary>
    Private DataOutFlg As Boolean = False
    ''' <summary>
    ''' Filled by getOutPutData and read by OutPutFile and the history row count; after a successful
    ''' export it is disposed and set to Nothing.
    ''' </summary>
    Private OutDs As DataSet

#End Region
#Region " 初期化処理 "

    Private Sub FrmV7InvoiceDataOutputForNorritro_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            '画面スクリーンコントロールクラスの設定
            scr = New clsScreenCtl(info.DBECTL, info.CHAIN_CODE, info.USER_CODE)
            '画面初期処理（画面固有情報XMLセット）
            scr.initScreen(IO.Path.Combine(info.DIR_CHAIN_XML, DISPLAY_ID & ".xml"))

            Me.Text = scr.getMyTitle()

            scr.setSimpleObjectProperty(grpWhere)
            scr.setSimpleObjectProperty(lblWhere)
            scr.setSimpleObjectProperty(cboWhere)

            scr.setSimpleObjectProperty(grpInput)
            scr.setSimpleObjectProperty(lblPayDate)
            scr.setSimpleObjectProperty(txtPayDate)

            scr.setSimpleObjectProperty(lbltargetDir)
            scr.setSimpleObjectProperty(txttargetDir)

            scr.setSimpleObjectProperty(btnOutPut)

            OUTPUT_FILE_NAME = scr.getExtraValue("OUTPUT_FILE_NAME")

            ' When the file name setting is empty, the rest of setup (combo, settings XML, saved
            ' folder, start history) is skipped, but the form still opens.
            If OUTPUT_FILE_NAME = String.Empty Then
                MsgBox("出力ファイル名設定取得に失敗しました。", MsgBoxStyle.Exclamation, Me.Text)
                Exit Sub
            End If

            'Where
            SetWhereCmbBox()

            'XML設定ファイル
            GnXml = New clsGeneralXml(IO.Path.Combine(info.DIR_CHAIN_XML, GnSetFile))
            ' GnXml is prepared before getSaveOutPutPath reads the saved folder from it.
            GnXml.initWriteXml()

            '前回設定情報取得
            getSaveOutPutPath()

            ' Clears the selection and the date after the combo has been filled.
            cboWhere.Text = String.Empty
            txtPayDate.Text = String.Empty

            cboWhere.Focus()

            '操作履歴
            info.setProcHistory(Me.Text, Me.Text & "画面開始", 0)

        Catch ex As Exception
            MsgBox("画面展開時エラー" & ControlChars.CrLf & ex.Message, MsgBoxStyle.Critical, Me.Text)
        End Try
    End Sub

#End Region
#Region "終了処理"

    Private Sub ToolBar1_ButtonClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles ToolBar1.ButtonClick
        Try
            Me.Close()
        Catch ex As Exception
            MsgBox(ex.Message.ToString & ControlChars.CrLf & ex.StackTrace.ToString, MsgBoxStyle.Critical, Me.Text)
        End Try
    End Sub

    ''' <summary>
    ''' Saves the folder only if an export succeeded during this session. Exceptions are swallowed
    ''' so that closing is not interrupted.
    ''' </summary>
    Protected Overrides Sub OnClosing(ByVal e As System.ComponentModel.CancelEventArgs)
        Try

            If DataOutFlg = True Then
                '設定値を保存
                Call setOutPutPath()
            End If

            '操作履歴
            info.setProcHistory(Me.Text, Me.Text & "画面終了", 0)

        Catch ex As Exception

        End Try
    End Sub

#End Region
#Region " 出力対象ファイル検索/参照イベント "

    ''' <summary>
    ''' Writes the picked folder into txttargetDir. Cancelling leaves the existing text unchanged.
    ''' </summary>
    Private Sub LinkLabel1_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel1.LinkClicked

        Try

            Dim myDir As New FolderBrowserDialog

            myDir.Description = "出力フォルダを指定してください。"
            myDir.RootFolder = System.Environment.SpecialFolder.Desktop
            myDir.ShowNewFolderButton = True

            If myDir.ShowDialog(Me) = DialogResult.OK Then

                txttargetDir.Text = myDir.SelectedPath

            End If

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, Me.Text)
        End Try

    End Sub
#End Region
#Region "出力ボタン押下時処理"

    Private Sub btnOutPut_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOutPut.Click

        Try

            Dim targetDir As String = String.Empty
            Dim myHist As clsRegistHistory = info.HISTORY_OBJECT

            '入力チェック処理
            'Where
            If cboWhere.MustBe = True Then
                If cboWhere.Items.Count <= 1 Then
                    '対象データが0件の場合は処理を進めない。（一覧設定時に0件にてItems.Add("0:")が実行されるため）
                    MsgBox("出力対象データがありません。" & ControlChars.CrLf & "請求予定作成画面にて請求データを作成してください。", MsgBoxStyle.Exclamation, Me.Text)
                    Exit Sub
                ElseIf cboWhere.SelectedIndex <= 0 Then
                    ' Index 0 counts as no selection, in line with the one-item list treated as
                    ' empty above.
                    MsgBox(grpWhere.Text & "[" & lblWhere.Text & "]を選択してください。", MsgBoxStyle.Exclamation, Me.Text)
                    Exit Sub
                End If
            End If

            If (txtPayDate.MustBe = True) Then
                If txtPayDate.Text.Trim = String.Empty Then
                    MsgBox(grpInput.Text & "[" & lblPayDate.Text & "]を入力してください。", MsgBoxStyle.Exclamation, Me.Text)
                    Exit Sub
                End If
            End If

            targetDir = txttargetDir.Text.Trim

            If targetDir.Equals(String.Empty) Then
                MsgBox(lbltargetDir.Text & "を選択／入力してください。", MsgBoxStyle.Exclamation, Me.Text)
                Exit Sub
            End If

            If IO.Directory.Exists(targetDir) = False Then
                MsgBox(lbltargetDir.Text & "で選択／入力されたフォルダは存在しません。", MsgBoxStyle.Exclamation, Me.Text)
                Exit Sub
            End If

            ' The existence check below decides between an overwrite warning and a plain start
            ' confirmation; answering No ends the click with nothing written.
            OUTPUT_PATH = IO.Path.Combine(targetDir, OUTPUT_FILE_NAME)

            If IO.File.Exists(OUTPUT_PATH) = True Then
                If MsgBox("指定された出力場所には既に[" & OUTPUT_FILE_NAME & "]が存在します。" & ControlChars.CrLf & _
                    "出力処理を開始し上書きしますがよろしいですか？", MsgBoxStyle.Exclamation + MsgBoxStyle.YesNo, Me.Text) = MsgBoxResult.No Then
                    Exit Sub
                End If
            Else
                If MsgBox("出力処理を開始します。" & ControlChars.CrLf & _
                        "よろしいですか？", MsgBoxStyle.Information + MsgBoxStyle.YesNo, Me.Text) = MsgBoxResult.No Then
                    Exit Sub
                End If
            End If

            ' The form is disabled during the export. Finally re-enables it and restores the
            ' cursor on every exit, including the no-data exit and errors.
            Me.Enabled = False
            Me.Cursor = Cursors.WaitCursor

            '出力対象データ読み込み処理
            Call getOutPutData()

            ' With zero rows no file is opened and no database update happens.
            If OutDs.Tables(0).Rows.Count = 0 Then

                Me.Activate()
                MsgBox("該当データはありませんでした。", MsgBoxStyle.Information, Me.Text)
                Exit Sub

            Else

                info.setProcHistory("請求データ出力処理", "データ出力処理開始", 0)

                ' The file is written before the database update. If setTransUpdate fails, the
                ' file already exists, the update is rolled back and DataOutFlg stays False.
                Call OutPutFile()

                Call setTransUpdate()

                DataOutFlg = True

                '<履歴登録>
                '履歴テーブルの更新(Update)
                myHist.registInOutHistoryNotDBE(2, 1, "INV", OutDs.Tables(0).Rows.Count, OUTPUT_PATH, "正常：請求データファイル(社コード：" & cboWhere.getSplitStringBf & ")", 0)

                '請求元テーブルを更新したので再取得
                Call SetWhereCmbBox()
                ' setTransUpdate sets the claim date column of the exported rows to null, and the
                ' combo query filters on that column, so the list is rebuilt.
                info.setProcHistory("請求データ出力処理", "データ出力処理終了", 0)

                OutDs.Dispose()
                OutDs = Nothing
                GC.Collect()

                MsgBox("ファイル出力が完了しました。", MsgBoxStyle.Information, Me.Text)

            End If

        Catch ex As Exception
            MsgBox("出力処理にてエラー" + ControlChars.CrLf + ex.Message, MsgBoxStyle.Critical, Me.Text)
        Finally
            Me.Cursor = Cursors.Default
            Me.Enabled = True
        End Try

    End Sub

#End Region
#Region " 基礎データ取得処理 "

    ''' <summary>
    ''' The engine name, SQL id and parameter column names all come from screen XML extra values.
    ''' The query is bound to chain code, user code and the code part of the selected combo item.
    ''' The engine is started if it is stopped. Errors are rethrown with a prefix that
    ''' btnOutPut_Click shows in its message.
    ''' </summary>
    Private Sub getOutPutData()

        Try
            Dim ht As IT2EXHashTable = New IT2EXHashTable
            Dim htException As IT2EXHashTable = New IT2EXHashTable
            Dim engineName As String
            Dim sqlID As String
            Dim baseEng As clsBaseEngine

            OutDs = New DataSet

            engineName = scr.getExtraValue("ENGINE_NAME")
            sqlID = scr.getExtraValue("DATA_OUT_SQL_ID")

            baseEng = info.DBECTL.getEngine(engineName)

            If baseEng.engineStatus = False Then
                baseEng.engineStart(True)
            End If

            ht.Add(scr.getExtraValue("CHAIN_CD_COL"), info.CHAIN_CODE)
            ht.Add(scr.getExtraValue("USER_CD_COL"), info.USER_CODE)
            ht.Add(scr.getExtraValue("WHERE_COL"), cboWhere.getSplitStringBf())

            baseEng.getDataDataSet(OutDs, sqlID, ht, htException)

        Catch ex As Exception
            Throw New Exception("出力データ取得処理にてエラー" & ControlChars.CrLf & ex.Message)
        End Try

    End Sub

#End Region
#Region " ファイル出力・更新処理 "
    ''' <summary>
    ''' Each line is "34", then USER_CODE, then the pay date text without its first two characters,
    ''' then a 7-character card number, then two 9-digit amounts. The pay date text must have at
    ''' least two characters or Substring throws and the export aborts.
    ''' </summary>
    Private Function OutPutFile() As Boolean

        Dim outStreamRead As StreamWriter = Nothing
        Try
            Dim objData As New ClsFuncDataSet
            Dim dr() As DataRow
            Dim datas As String = String.Empty
            Dim claimAddDate As String = txtPayDate.Text.Substring(2)
            Dim output As String = String.Empty

            Dim empPKey As String = String.Empty
            Dim tradeNumber As String = scr.getExtraValue("TRADE_NUMBER_COL")
            Dim contImmCol As String = scr.getExtraValue("REC_PRICE_COL")
            Dim contDiffCol As String = scr.getExtraValue("RTN_PRICE_COL")

            ' Append is False, so an existing file is replaced, which matches the overwrite
            ' confirmation.
            outStreamRead = New StreamWriter(OUTPUT_PATH, False, System.Text.Encoding.GetEncoding("Shift_JIS"))
            dr = OutDs.Tables(0).Select()

            '書き込み処理
            For i = 0 To dr.Length - 1

                '請求書発行元コード
                '請求書送付先コード
                output = "34"

                '事業所コード
                output += info.USER_CODE
                '請求年月
                output += claimAddDate
                '請求連番
                'カード番号
                empPKey = objData.DB2String(dr(i).Item(tradeNumber))
                ' Lengths are counted in Shift_JIS bytes, but the cutting is done by characters.
                ' For an 8-byte "12345678" the first character is dropped, giving "2345678".
                ' Longer values keep their last 7 characters, and "123" becomes "0000123".
                If LenB(empPKey) = 8 Then
                    output += empPKey.Substring(1)
                ElseIf LenB(empPKey) > 8 Then
                    output += empPKey.Substring(empPKey.Length - 7, 7)
                ElseIf LenB(empPKey) = 7 Then
                    output += empPKey
                ElseIf LenB(empPKey) < 7 Then
                    output += empPKey.PadLeft(7, "0")
                End If

                '1:請求額（再見積額）
                output += outPutMoneyCol(objData.DB2String(dr(i).Item(contImmCol)))
                '2:請求額（保留分）
                output += outPutMoneyCol(objData.DB2String(dr(i).Item(contDiffCol)))


                ' WriteLine ends each record with the platform newline.
                outStreamRead.WriteLine(output)

            Next

            outStreamRead.Close()

            Return True
        Catch ex As Exception
            ' On failure the writer is closed so the partial file is not left open, and the error
            ' is rethrown with a prefix.
            If outStreamRead IsNot Nothing Then
                Try
                    outStreamRead.Close()
                Catch
                End Try
            End If
            Throw New Exception("ファイル出力処理にてエラー" + ControlChars.CrLf + ex.Message)
        End Try

    End Function

    ''' <summary>
    ''' Non-numeric text becomes "000000000". Numeric text is parsed by GetIntegerItem and capped at
    ''' 999999999, otherwise zero-padded, so "1234" becomes "000001234". Text that IsNumeric accepts
    ''' but Integer.TryParse rejects, such as "12.5" or a value beyond the Integer range, parses to
    ''' 0.
    ''' </summary>
    Private Function outPutMoneyCol(ByVal strValue As String) As String

        Try
            Dim intValue As Integer = 0

            If IsNumeric(strValue) Then

                intValue = GetIntegerItem(strValue)

                If intValue > 999999999 Then

                    strValue = "999999999"

                Else

                    strValue = Format(intValue, "000000000")
                    ' The padded value is plain digits, so taking every byte from position 1
                    ' returns it unchanged.
                    strValue = MidB(strValue, 1, strValue.Length)

                End If

            Else

                strValue = "000000000"

            End If

            Return strValue

        Catch ex As Exception
            Throw New Exception("金額変換出力処理にてエラー" + ControlChars.CrLf + ex.Message)
        End Try

    End Function
#End Region
#Region " 請求連番取得・請求元データ更新処理 "
    ''' <summary>
    ''' 文字列の長さ
    ''' </summary>
    ''' <param name="strTarget">文字列</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function LenB(ByVal strTarget As String) As Integer

        Try
            ' Nothing counts as 0. Otherwise the result is the Shift_JIS byte count, where
            ' full-width characters count as 2.
            If IsNothing(strTarget) Then Return 0
            Return Encoding.GetEncoding("Shift_JIS").GetByteCount(strTarget)
        Catch ex As Exception
            Throw ex
        End Try

    End Function
    ''' <summary>
    ''' 文字列を取得
    ''' </summary>
    ''' <param name="strTarget">元の文字列</param>
    ''' <param name="intStart">取り出し開始</param>
    ''' <param name="intLen">取り出し文字列数</param>
    ''' <returns>文字列</returns>
    ''' <remarks></remarks>
    Public Function MidB(ByVal strTarget As String, ByVal intStart As Integer, Optional ByVal intLen As Integer = 0) As String

        Try
            If IsNothing(strTarget) Then Return ""

            If strTarget = String.Empty Then Return String.Empty

            ' intStart is 1-based on entry. For MidB("ABCDE", 2, 3), intStart becomes 1 and bytes
            ' 1 to 3 give "BCD". An intLen of 0 means the rest of the string, and a length running
            ' past the end is clipped. The bytes are decoded with the system default encoding.
            intStart -= 1

            Dim sjis() As Byte = Encoding.GetEncoding("Shift_JIS").GetBytes(strTarget)

            If intStart > UBound(sjis) Then Return String.Empty

            If intLen = 0 Then
                intLen = UBound(sjis) - intStart + 1
            End If

            If UBound(sjis) < (intStart + intLen - 1) Then intLen = UBound(sjis) - intStart + 1

            Return Encoding.Default.GetString(sjis, intStart, intLen)

        Catch ex As Exception
            Throw ex
        End Try

    End Function

    ''' <summary>
    ''' Reads the rows returned by UPDATE_INVOICE_SOURCE_SQL for the selected payer, with the claim
    ''' date condition flagged "NOT". In one transaction it updates each row: claim date set to
    ''' null, update and send dates set to one shared timestamp, extra text set to the pay date, and
    ''' a status value. Any error rolls the whole transaction back.
    ''' </summary>
    Private Function setTransUpdate() As Boolean

        Dim tranEng As clsBaseEngine = Nothing
        Try
            Dim sqlSource As New IT2DBEngine.clsSQLEdit
            Dim baseEng As clsBaseEngine
            Dim htSet As New IT2EXHashTable
            Dim htWhe As New IT2EXHashTable
            Dim htExc As New IT2EXHashTable
            Dim sql As String = String.Empty
            Dim dr As DataRow = Nothing
            Dim vsRank As String = String.Empty
            Dim drCustomer() As DataRow = Nothing
            Dim htTarget As New IT2EXHashTable

            ' Formatting to seconds and parsing back drops fractions of a second; every row
            ' receives this same value.
            Dim dtUpAcc As Date = CDate(Format(Now, "yyyy/MM/dd HH:mm:ss"))

            Dim engineName As String = scr.getExtraValue("ENGINE_NAME")
            Dim tblName As String = scr.getExtraValue("UPDATE_TABLE")
            Dim updSQLID As String = scr.getExtraValue("UPDATE_SQL")
            Dim indexCol As String = scr.getExtraValue("INDEX")
            Dim claimAddDate As String = scr.getExtraValue("CLAIM_ADD_DATE")
            Dim updDate As String = scr.getExtraValue("UP_DATE")
            Dim sendDate As String = scr.getExtraValue("SEND_DATE")
            Dim extraText1 As String = scr.getExtraValue("EXTRA_TEXT1")
            Dim statusCol As String = scr.getExtraValue("STATUS")

            baseEng = info.DBECTL.getEngine(engineName)

            If baseEng.engineStatus = False Then
                baseEng.engineStart(True)
            End If

            scr.setSingleDBData("UPDATE_INVOICE_SOURCE_SQL")

            htTarget.Add(scr.getExtraValue("CLAIM_ADD_DATE"), System.DBNull.Value, "NOT")
            htTarget.Add(scr.getExtraValue("PAYER_CD"), cboWhere.getSplitStringBf)

            scr.getSingleDBDataRowAry(drCustomer, "UPDATE_INVOICE_SOURCE_SQL", htTarget)

            baseEng.engineTransStart()
            tranEng = baseEng

            For Each lrow As DataRow In drCustomer

                htWhe.Add(indexCol, GetStringItem(lrow.Item(indexCol)))

                ' A status of 0, null or non-numeric gives "1", and any other integer gives "2".
                ' For example, 3 becomes "2".
                vsRank = CStr(1)

                htSet.Add(claimAddDate, System.DBNull.Value)
                htSet.Add(updDate, dtUpAcc)
                htSet.Add(sendDate, dtUpAcc)
                htSet.Add(extraText1, txtPayDate.Text.Trim) ' 再見積分支払日

                If GetIntegerItem(lrow.Item(statusCol)) <> 0 Then
                    vsRank = CStr(2)
                End If

                htSet.Add(statusCol, vsRank)

                baseEng.makeDataRowUpdate(dr, updSQLID)
                sql = sqlSource.makeSQLUpdate(dr, htSet, htWhe, htExc, "")

                ' A positive return from executeSQL is treated as a failure: the transaction is
                ' rolled back and the SQL text is included in the error.
                If baseEng.executeSQL(sql) > 0 Then

                    baseEng.engineTransRollBack()
                    Throw New Exception("請求元データ更新処理にてエラー" & ControlChars.CrLf & "SQLの実行にてエラー" & ControlChars.CrLf & "SQL:" & sql)

                End If

                ' Both tables are cleared so the next row starts with empty set and where lists.
                htSet.Clear()
                htWhe.Clear()

            Next

            ' Commit happens only after every row has executed; with no matching rows it commits
            ' an empty transaction.
            baseEng.engineTransCommit()

            Return True

        Catch ex As Exception
            ' tranEng is assigned only after engineTransStart, so a failure before the transaction
            ' starts does not call rollback.
            If tranEng IsNot Nothing Then tranEng.engineTransRollBack()
            Throw New Exception("請求元データ更新処理にてエラー" & ControlChars.CrLf & ex.Message)
        End Try

    End Function
#End Region
    ''' <summary>
    ''' Rebuilds the payer list from MAKE_COMBO_WHERE, filtered by the claim date column with the
    ''' "NOT" flag, and sorts it with MySorted(0).
    ''' </summary>
    Private Sub SetWhereCmbBox()
        Dim drWhre() As DataRow
        Try
            Dim ht As New IT2EXHashTable

            '初期化
            cboWhere.Items.Clear()

            scr.setSingleDBData("MAKE_COMBO_WHERE")
            'マスタWhere項目
            ht.Add(scr.getExtraValue("CLAIM_ADD_DATE"), System.DBNull.Value, "NOT")
            scr.getSingleDBDataRowAry(drWhre, "MAKE_COMBO_WHERE", ht)
            scr.setComboBoxItemFromDataRow(drWhre, cboWhere, False)
            cboWhere.MySorted(0)

        Catch ex As Exception
            Throw ex
        End Try
    End Sub
    ''' <summary>
    ''' A missing or empty saved value leaves the folder box blank; read errors are ignored.
    ''' </summary>
    Private Sub getSaveOutPutPath()

        Try
            Dim dirOut As String = String.Empty

            '参照先表示
            dirOut = GnXml.getValue(info.USER_CODE, DataID, c_OUT_PATH)

            If dirOut = String.Empty Then

                txttargetDir.Text = String.Empty

            Else

                txttargetDir.Text = dirOut

            End If

        Catch ex As Exception

        End Try

    End Sub
    ''' <summary>
    ''' Stores the current folder text under the user's key and writes the settings XML file; errors
    ''' are ignored.
    ''' </summary>
    Private Sub setOutPutPath()

        Try
            GnXml.setEditValue(info.USER_CODE, DataID, c_OUT_PATH, txttargetDir.Text)
            GnXml.xmlFileMake()
        Catch ex As Exception

        End Try

    End Sub
    ''' <summary>
    ''' DBNull and text that Integer.TryParse cannot read both give 0; "12" gives 12 and "1.5" gives
    ''' 0.
    ''' </summary>
    Private Function GetIntegerItem(ByVal obj As Object) As Integer
        Dim ret As Integer
        Try
            ret = 0
            If Not IsDBNull(obj) Then
                Integer.TryParse(CStr(obj), ret)
            End If
            Return ret
        Catch ex As Exception
            Return 0
        End Try
    End Function
    ''' <summary>
    ''' DBNull and ToString failures give String.Empty.
    ''' </summary>
    Private Function GetStringItem(ByVal obj As Object) As String
        Dim ret As String

        Try
            If IsDBNull(obj) Then
                Return String.Empty
            End If
            ret = obj.ToString()
            Return ret
        Catch ex As Exception
            Return String.Empty
        End Try
    End Function
    ''' <summary>
    ''' F12 closes the form and reports the key as handled; other keys go to the base handler.
    ''' KeyPreview is turned off while a key is handled and turned back on in Finally.
    ''' </summary>
    Protected Overrides Function ProcessCmdKey(ByRef msg As System.Windows.Forms.Message, ByVal keyData As System.Windows.Forms.Keys) As Boolean

        Try
            Me.KeyPreview = False

            Select Case keyData
                Case Keys.F12

                    '閉じる
                    Me.Close()
                    Return True
            End Select

            Return MyBase.ProcessCmdKey(msg, keyData)

        Catch ex As Exception
            MsgBox("画面処理に失敗しました" & ControlChars.CrLf & ex.Message & ControlChars.CrLf & ex.StackTrace, MsgBoxStyle.Critical, Me.Text)
        Finally
            KeyPreview = True
        End Try

    End Function
    
End Class
