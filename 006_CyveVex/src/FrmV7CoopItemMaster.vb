' Maintains item master records on a two-stage screen: the user picks or types a key in the key
' panel, then edits six item fields in the data panel and commits them. On load, the layout and
' column bindings come from an XML screen definition, and the whole item table is cached in
' DtItemList, which feeds the key combo and the existence checks. Toolbar clicks and function keys
' both go through LP_ControlEvent, which moves PANEL_CTL between "KEY" and "DATA" and sets
' FLG_MODE to "NEW" or "UPDATE". Commit runs one insert or update in a transaction on the MASTER
' engine, then reloads the cache and returns to key entry.
Option Explicit On

Imports IT2CommonLib
Imports IT2ScreenCtl
Imports IT2DBEngine
Imports IT2DBEngine.clsBaseEngine
Imports IT2ShareInfo
Imports System.ComponentModel

Public Class FrmV7CoopItemMaster
#Region " フィールド定義 "
    ''' <summary>
    ''' Shared info received in the constructor; it supplies the DB controller, chain code, user
    ''' code, XML directory and the history logger used throughout.
    ''' </summary>
    Private info As clsShareInfo
    ''' <summary>
    ''' Created in OnLoad and used by every helper below, so none of them can run before OnLoad; set
    ''' to Nothing in OnClosed.
    ''' </summary>
    Private scr As clsScreenCtl
    Private AddWHash As IT2EXHashTable
    Private PANEL_CTL As String = String.Empty          ' 空白画面、キー入力、データ入力
    ''' <summary>
    ''' Holds "NEW", "UPDATE" or empty; new and update set it, while cancel, a failed read and every
    ''' commit clear it, and commit uses it to choose insert or update.
    ''' </summary>
    Private FLG_MODE As String = String.Empty           ' 新規、更新モード
    ''' <summary>
    ''' Stamped once per commit as "yyyy/MM/dd HH:mm:ss", so an inserted row gets the same add and
    ''' update date.
    ''' </summary>
    Private strNow As String = String.Empty             ' 現在時刻
    ''' <summary>
    ''' Key column name resolved from the combo's binding in OnLoad; it is the sort column for the
    ''' key combo.
    ''' </summary>
    Private COL_ORDER_ITEM_CODE As String = String.Empty
    Private COL_GTIN As String = String.Empty
    Private COL_ORDER_CODE As String = String.Empty
    Private COL_DATA_CD As String = String.Empty

    ''' <summary>
    ''' Local snapshot of the item table, refreshed only on load and after each commit; rows changed
    ''' elsewhere are not seen until then.
    ''' </summary>
    Private DtItemList As New Data.DataTable

    ' ***画面ヘッダー***
    Private Const DISPLAY_ID As String = "DISP_FrmV7CoopItemMaster" ' 商品マスタXML
#End Region

#Region " コンストラクタ "
    ''' <summary>
    ''' The parameter is only stored; all screen setup waits for OnLoad.
    ''' </summary>
    Sub New(ByRef prmInfo As clsShareInfo)
        'デザイナの初期化
        InitializeComponent()

        info = prmInfo

    End Sub
#End Region

#Region " Loadイベント "
    Protected Overrides Sub OnLoad(ByVal e As System.EventArgs)
        Try
            '画面の描画をストップ
            Me.Refresh()
            '画面初期化
            scr = New clsScreenCtl(info.DBECTL, info.CHAIN_CODE, info.USER_CODE)
            ' The definition file name is DISPLAY_ID plus ".xml" under the chain's XML directory;
            ' every later scr call depends on it.
            scr.initScreen(System.IO.Path.Combine(info.DIR_CHAIN_XML, DISPLAY_ID & ".xml"))

            '画面タイトル取得
            Me.Text = scr.getMyTitle()

            'コントロール設定
            For Each ctl As Control In Me.ctlKeyPanel.Controls
                scr.setSimpleObjectProperty(ctl)
            Next
            For Each ctl As Control In Me.ctlDataPanel.Controls
                scr.setSimpleObjectProperty(ctl)
            Next

            ' Start in key-entry state so LP_SetDisplayStatus enables only the key panel.
            PANEL_CTL = "KEY"

            ' Must be resolved before CreateKeyCodeCombo, which sorts by this column.
            COL_ORDER_ITEM_CODE = scr.getSingleBindDBColumnName(Me.cmbKeyCode.Name)

            Me.cmbKeyCode.Text = String.Empty

            ' The cache has to be loaded before the combo is filled from it.
            getItemMasterList()
            CreateKeyCodeCombo()

            'コントロール初期化
            LP_SetDisplayStatus()
            LP_InitForm()

            '履歴の書き込み
            info.setProcHistory("商品マスタメンテナンス", "画面開始", 0)
        Catch error_ As Exception
            ' On any setup error the message is shown, history is written with level 9 instead of
            ' 0, and the form is disposed.
            MsgBox("画面の作成に失敗しました" & vbNewLine & error_.Message & vbNewLine & error_.StackTrace, MsgBoxStyle.Critical, Me.Text)
            info.setProcHistory("商品マスタメンテナンス", "画面作成エラー", 9)
            MyBase.Dispose()
        End Try
    End Sub
#End Region

    ''' <summary>
    ''' バツ（閉じる）処理
    ''' </summary>
    Protected Overrides Sub OnClosing(ByVal e As System.ComponentModel.CancelEventArgs)
        Try
            ' The data panel is enabled only in the "DATA" state, so this detects an edit in
            ' progress; answering No cancels the close and skips the history entry.
            If Me.ctlDataPanel.Enabled Then
                If MsgBox("編集中です。編集中の情報を破棄してもよろしいですか？", MsgBoxStyle.Question + MsgBoxStyle.YesNo, Me.Text) = MsgBoxResult.No Then
                    e.Cancel = True
                    Exit Sub
                End If
            End If
            '履歴書き込み
            info.setProcHistory("商品マスタメンテナンス", "画面終了", 0)

        Catch error_ As Exception
            MsgBox("履歴の書き込みに失敗しました" & vbNewLine & error_.Message & vbNewLine & error_.StackTrace, MsgBoxStyle.Critical, Me.Text)
        End Try

    End Sub

    ''' <summary>
    ''' クローズ動作
    ''' </summary>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Protected Overrides Sub OnClosed(ByVal e As System.EventArgs)
        Try
            '情報解放
            scr = Nothing

        Catch error_ As Exception
            MsgBox("画面の終了に失敗しました" & vbNewLine & error_.Message & vbNewLine & error_.StackTrace, MsgBoxStyle.Critical, Me.Text)
        End Try
    End Sub

    ''' <summary>
    ''' Reloads DtItemList from the ITEM_MASTER_DATA definition with an empty condition hash; errors
    ''' are rethrown to the caller.
    ''' </summary>
    Private Sub getItemMasterList()
        Dim ds As New DataSet
        Dim WhereHash As IT2EXHashTable = New IT2EXHashTable

        Try
            scr.setSingleDBData("ITEM_MASTER_DATA", WhereHash)
            scr.getSingleDBDataSet(ds, "ITEM_MASTER_DATA")

            DtItemList = New DataTable
            ' A copy is kept so the cached table stays usable after the DataSet is disposed in
            ' Finally.
            DtItemList = ds.Tables(0).Copy
        Catch ex As Exception
            Throw ex
        Finally
            If Not ds Is Nothing Then
                ds.Dispose()
                ds = Nothing
            End If
        End Try

    End Sub

    Private Sub CreateKeyCodeCombo()
        Try
            Dim dr() As Data.DataRow = Nothing

            Dim str_sql As String = String.Empty
            Me.cmbKeyCode.Items.Clear()

            ' An empty filter string makes DataTable.Select return every row, here ordered by the
            ' key column.
            dr = DtItemList.Select(str_sql, Me.COL_ORDER_ITEM_CODE)
            scr.setComboBoxItemFromDataRow(dr, Me.cmbKeyCode, False)

        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' Only two states are handled: "KEY" enables New, Update and the key panel, while "DATA"
    ''' enables Cancel, Commit and the data panel; exactly one panel is enabled in either, and any
    ''' other value leaves the controls as they were.
    ''' </summary>
    Private Sub LP_SetDisplayStatus()
        '-----------------------------------------------------------------------------------
        'ステータス設定
        '-----------------------------------------------------------------------------------

        Try
            Select Case PANEL_CTL
                Case "KEY"
                    Me.tbbExit.Enabled = True
                    Me.tbbHome.Enabled = False
                    Me.tbbNew.Enabled = True
                    Me.tbbUpdate.Enabled = True
                    Me.tbbCommit.Enabled = False
                    Me.ctlKeyPanel.Enabled = True
                    Me.ctlDataPanel.Enabled = False
                Case "DATA"
                    Me.tbbExit.Enabled = True
                    Me.tbbHome.Enabled = True
                    Me.tbbNew.Enabled = False
                    Me.tbbUpdate.Enabled = False
                    Me.tbbCommit.Enabled = True
                    Me.ctlKeyPanel.Enabled = False
                    Me.ctlDataPanel.Enabled = True

                    ' Both edit modes put the cursor on the first item field.
                    If FLG_MODE = "NEW" Or FLG_MODE = "UPDATE" Then
                        Me.txtItemInfo1.Focus()
                    End If
            End Select
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' Clears the key text and only the IT2EXCtextBox controls of the data panel; other control
    ''' types there keep their values.
    ''' </summary>
    Private Sub LP_InitForm()
        Try
            '日生協内部商品コード
            Me.cmbKeyCode.Text = String.Empty

            'テキストボックスクリア
            For Each ctl As Control In Me.ctlDataPanel.Controls
                If TypeOf ctl Is IT2EXCtextBox Then
                    ctl.Text = String.Empty
                End If
            Next

            ' Required-input markers on both panels are reset so checks start fresh.
            scr.initInputMustBe(Me.ctlKeyPanel.Controls)
            scr.initInputMustBe(Me.ctlDataPanel.Controls)

        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' ツールバーボタンクリックイベント
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub ctlToolBar_ButtonClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles ctlToolBar.ButtonClick, ctlToolBar_Exit.ButtonClick
        Try
            ' The exit toolbar and the main toolbar share this handler and are told apart by
            ' control name.
            Select Case CType(sender, Control).Name
                Case "ctlToolBar_Exit"
                    ' 画面の終了
                    Me.Close()
                Case "ctlToolBar"
                    ' The button's position selects the action: for example, clicking the second
                    ' button gives index 1, which LP_ControlEvent treats as New.
                    LP_ControlEvent(Me.ctlToolBar.Buttons.IndexOf(e.Button))
            End Select
        Catch exError As Exception
            MsgBox("画面処理に失敗しました" & vbCrLf & exError.Message & vbCrLf & exError.StackTrace, MsgBoxStyle.Critical, Me.Text)
        End Try
    End Sub

    ''' <summary>
    ''' Codes 0 to 3 mean cancel, new, update and commit, as sent by the toolbar and function keys;
    ''' it ends with LP_SetDisplayStatus so the buttons follow PANEL_CTL, but an early Exit Sub
    ''' skips that and leaves the screen unchanged.
    ''' </summary>
    Private Sub LP_ControlEvent(ByVal para As Integer)
        Try
            Dim errMsg As String = String.Empty

            Select Case para
                Case 0
                    ' 取消ボタン()
                    FLG_MODE = String.Empty
                    PANEL_CTL = "KEY"
                    LP_InitForm()
                Case 1
                    ' 新規ボタン()
                    If Not LP_DataCheckProc() Then Exit Sub

                    FLG_MODE = "NEW"
                    ' On a failed read the mode is cleared again, so the screen stays in key state
                    ' and shows the reason.
                    If LP_DataReadProc(errMsg) Then
                        PANEL_CTL = "DATA"
                    Else
                        FLG_MODE = String.Empty
                        MsgBox(errMsg, MsgBoxStyle.Information, Me.Text)
                    End If

                Case 2
                    ' 変更ボタン()
                    If Not LP_DataCheckProc() Then Exit Sub

                    FLG_MODE = "UPDATE"
                    If LP_DataReadProc(errMsg) Then
                        PANEL_CTL = "DATA"
                    Else
                        FLG_MODE = String.Empty
                        MsgBox(errMsg, MsgBoxStyle.Information, Me.Text)
                    End If

                ' Commit is enabled only in the "DATA" state, so the required-input check here
                ' covers the data panel.
                Case 3
                    ' 確定ボタン()
                    If Not LP_DataCheckProc() Then Exit Sub

                    Me.strNow = Format(DateTime.Now, "yyyy/MM/dd HH:mm:ss")

                    '追加対応↓==========================================
                    Dim fromtext As String = txtItemInfo1.Text.Trim
                    ' Only the trimmed length is tested: "0" passes, a 13-character code fails,
                    ' and any 14-character text passes whether or not it is all digits.
                    If fromtext.Length <> 14 AndAlso Not fromtext.Equals("0") Then
                        MsgBox(Me.lblItemInfo1.Text & "には0または14桁のコードを設定してください。", MsgBoxStyle.Exclamation, Me.lblItemInfo1.Text & "入力チェック")
                        Exit Sub
                    End If
                    '追加対応↑==========================================

                    If PANEL_CTL <> "KEY" Then
                        Select Case FLG_MODE
                            Case "NEW"
                                If Not LP_InsertProc() Then
                                    MsgBox("データの追加に失敗しました", MsgBoxStyle.Exclamation, Me.Text)
                                End If
                            Case "UPDATE"
                                If Not LP_UpdateProc() Then
                                    MsgBox("データ更新に失敗しました", MsgBoxStyle.Exclamation, Me.Text)
                                End If
                        End Select

                        ' Whether or not the write succeeded, the form returns to key entry and
                        ' the typed values are cleared; the reload lets a newly inserted key
                        ' appear in the combo.
                        PANEL_CTL = "KEY"
                        FLG_MODE = String.Empty

                        getItemMasterList()
                        CreateKeyCodeCombo()

                        LP_InitForm()
                    End If
            End Select

            LP_SetDisplayStatus()
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' Checks the panel matching the current state and returns True when nothing is missing; when
    ''' several inputs fail, only the last message in the list is shown.
    ''' </summary>
    Private Function LP_DataCheckProc() As Boolean
        Try
            Dim errList As New ArrayList

            If PANEL_CTL = "KEY" Then
                errList = scr.checkInputMustBe(Me.ctlKeyPanel.Controls)
            Else
                errList = scr.checkInputMustBe(Me.ctlDataPanel.Controls)
            End If

            If errList.Count = 0 Then
                Return True
            Else
                MsgBox(errList(errList.Count - 1), MsgBoxStyle.Exclamation, Me.Text)
                Return False
            End If

        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Looks up the typed key in the cached table rather than the database; errMsg is filled only
    ''' when it returns False.
    ''' </summary>
    Private Function LP_DataReadProc(ByRef errMsg As String) As Boolean
        Try
            Dim row() As Data.DataRow = Nothing
            Dim detailRow As Data.DataRow = Nothing

            Dim str_key As String = String.Empty
            Dim str_data_cd As String = String.Empty
            Dim whe_sql As IT2DBEngine.clsSQLEdit = New IT2DBEngine.clsSQLEdit
            Dim str_whe As String = String.Empty

            str_key = Me.cmbKeyCode.Text

            Dim WhereHash As IT2EXHashTable = New IT2EXHashTable

            scr.setDBWhereHashWithComboBox(Me.cmbKeyCode, WhereHash, "")

            str_whe = whe_sql.makeSQLWhere(WhereHash, "")
            ' Removing "WHERE " turns the generated clause into a DataTable.Select filter; Replace
            ' removes every occurrence, not only the leading one.
            str_whe = Replace(str_whe, "WHERE ", "")

            row = DtItemList.Select(str_whe)

            ' For a new record any match means the key already exists, e.g. a key already in the
            ' cache gives the "already registered" message.
            If FLG_MODE = "NEW" Then
                If row.Length = 0 Then
                    Return True
                Else
                    errMsg = Me.lblKeyCode.Text & "[" & str_key & "]は既に登録済みです"
                    Return False
                End If
            Else
                '取得したレコード０のときはエラー
                If row.Length = 0 Then
                    errMsg = Me.lblKeyCode.Text & "[" & str_key & "]は登録されていません"
                    Return False
                Else
                    ' Only the first matching row is bound: six item fields plus the add and
                    ' update dates.
                    detailRow = row(0)

                    scr.setSingleObjectDataBind(Me.txtItemInfo1.Name, Me.txtItemInfo1, detailRow)
                    scr.setSingleObjectDataBind(Me.txtItemInfo2.Name, Me.txtItemInfo2, detailRow)
                    scr.setSingleObjectDataBind(Me.txtItemInfo3.Name, Me.txtItemInfo3, detailRow)
                    scr.setSingleObjectDataBind(Me.txtItemInfo4.Name, Me.txtItemInfo4, detailRow)
                    scr.setSingleObjectDataBind(Me.txtItemInfo5.Name, Me.txtItemInfo5, detailRow)
                    scr.setSingleObjectDataBind(Me.txtItemInfo6.Name, Me.txtItemInfo6, detailRow)

                    scr.setSingleObjectDataBind(Me.txtAdd_DT.Name, Me.txtAdd_DT, detailRow)
                    scr.setSingleObjectDataBind(Me.txtUp_DT.Name, Me.txtUp_DT, detailRow)

                    Return True
                End If
            End If

        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Builds a column/value hash from chain code, key, six item fields, both dates and the
    ''' configured fixed columns, then inserts one row in a transaction; it returns False after a
    ''' rollback.
    ''' </summary>
    Private Function LP_InsertProc() As Boolean
        Dim sqlUp As IT2DBEngine.clsSQLEdit = New IT2DBEngine.clsSQLEdit
        Dim detailRow As Data.DataRow
        Dim WhereHash As IT2EXHashTable = New IT2EXHashTable
        Dim detailSQL As String
        Dim strDetailCol As String
        Dim strDetailAtt As String
        Dim strDetailVal As String
        Dim detailCol As String = String.Empty
        Dim detailAtt As Integer = 0
        Dim detailVal As String = String.Empty
        Dim execCnt As Integer = 0

        Try
            Dim dbEngMaster As IT2DBEngine.clsBaseEngine = info.DBECTL.getEngine("MASTER")
            ' The MASTER engine is started only if it is not already running.
            If Not IsNothing(dbEngMaster) Then
                If Not dbEngMaster.engineStatus Then
                    dbEngMaster.engineStart(True)
                End If
            End If

            WhereHash = New IT2EXHashTable

            '追加定型文生成
            scr.setDBWhereHashChainCode(scr.getExtraValue("TABLE_NAME"), WhereHash)

            ''★[0]キー
            scr.setDBWhereHashWithComboBox(Me.cmbKeyCode, WhereHash, "")

            ''★[1]可変項目
            scr.setDBWhereHashWithTextBox(Me.txtItemInfo1, WhereHash, "")
            scr.setDBWhereHashWithTextBox(Me.txtItemInfo2, WhereHash, "")
            scr.setDBWhereHashWithTextBox(Me.txtItemInfo3, WhereHash, "")
            scr.setDBWhereHashWithTextBox(Me.txtItemInfo4, WhereHash, "")
            scr.setDBWhereHashWithTextBox(Me.txtItemInfo5, WhereHash, "")
            scr.setDBWhereHashWithTextBox(Me.txtItemInfo6, WhereHash, "")

            ' Add date and update date both get the same commit timestamp.
            WhereHash.Add(scr.getSingleBindDBColumnName(Me.txtAdd_DT.Name), strNow)
            WhereHash.Add(scr.getSingleBindDBColumnName(Me.txtUp_DT.Name), strNow)

            ''固定値
            Dim FIX_COL As String = "FIX_COL_"
            Dim FIX_ATTRIBUTE As String = "FIX_ATTRIBUTE_"
            Dim FIX_VALUE As String = "FIX_VALUE_"

            strDetailCol = String.Empty
            strDetailAtt = String.Empty
            strDetailVal = String.Empty

            detailCol = String.Empty
            detailAtt = 0
            detailVal = String.Empty

            ' Fixed columns are read as numbered extra values up to 20 and the scan stops at the
            ' first empty column; e.g. with FIX_COL_1 and FIX_COL_2 set and FIX_COL_3 empty, two
            ' fixed values are added.
            For i As Integer = 1 To 20
                '詳細カラム
                strDetailCol = scr.getExtraValueNonErr(FIX_COL & i.ToString)
                If strDetailCol = String.Empty Then Exit For
                '詳細属性
                strDetailAtt = scr.getExtraValueNonErr(FIX_ATTRIBUTE & i.ToString)
                ' A missing or non-numeric attribute parses to 0 and so is treated as text.
                detailAtt = GetIntegerItem(strDetailAtt)
                '詳細値
                strDetailVal = scr.getExtraValueNonErr(FIX_VALUE & i.ToString)
                detailVal = strDetailVal

                'WhereHashに追加
                Select Case detailAtt
                    ' Attribute 0 adds the value as a string and 1 as a decimal; any other
                    ' attribute number adds nothing for that column.
                    Case 0
                        WhereHash.Add(strDetailCol, detailVal)
                    Case 1
                        WhereHash.Add(strDetailCol, GetDecimalItem(detailVal))
                End Select
            Next

            ' The transaction starts only after every value is collected and wraps SQL generation
            ' and execution.
            dbEngMaster.engineTransStart()

            'WarpDBRowDetailの作成
            dbEngMaster.makeDataRowInsert(detailRow, scr.getExtraValue("INSERT_SQL_ID"))
            ' SQL文生成
            detailSQL = sqlUp.makeSQLInsert(detailRow, WhereHash)
            '作成したSQLを実行する
            execCnt = dbEngMaster.executeSQL(detailSQL)
            ' A result above zero is treated as failure: the engine's error message is shown and
            ' the transaction rolled back; zero or less commits.
            If execCnt > 0 Then
                MsgBox(dbEngMaster.ERR_MSG, MsgBoxStyle.Exclamation, Me.Text)
                dbEngMaster.engineTransRollBack()
                Return False
            End If

            dbEngMaster.engineTransCommit()
            Return True
        Catch ex As Exception
            Throw ex
        End Try
    End Function


    ''' <summary>
    ''' Returns an empty string for DBNull or if ToString throws, otherwise the object's text.
    ''' </summary>
    Private Function GetStringItem(ByVal obj As Object) As String
        Try
            If IsDBNull(obj) Then
                Return String.Empty
            End If

            Return obj.ToString()
        Catch ex As Exception
            Return String.Empty
        End Try
    End Function

    ''' <summary>
    ''' Returns the parsed integer or 0: "12" gives 12, while "1.5", "abc" and DBNull give 0.
    ''' </summary>
    Private Function GetIntegerItem(ByVal obj As Object) As Integer
        Try
            Dim retInt As Integer = 0
            If IsDBNull(obj) Then
                Return 0
            End If

            If Integer.TryParse(CStr(obj), retInt) = True Then
                Return retInt
            End If

            Return 0
        Catch ex As Exception
            Return 0
        End Try

    End Function

    ''' <summary>
    ''' "2.50" gives 2.50; unparsable text gives OverFlowDec (0 by default), but DBNull and
    ''' exceptions always give 0 regardless of OverFlowDec.
    ''' </summary>
    Private Function GetDecimalItem(ByVal obj As Object, Optional ByVal OverFlowDec As Decimal = 0) As Decimal
        Try
            Dim retDec As Decimal = 0
            If IsDBNull(obj) Then
                Return 0
            End If

            If Decimal.TryParse(CStr(obj), retDec) = True Then
                Return retDec
            End If

            Return OverFlowDec
        Catch ex As Exception
            Return 0
        End Try
    End Function


    ''' <summary>
    ''' Updates the six item fields and the update date of the row matching chain code and key; the
    ''' add date is never touched, and UOffHash is passed empty.
    ''' </summary>
    Private Function LP_UpdateProc() As Boolean
        Dim sqlUp As IT2DBEngine.clsSQLEdit = New IT2DBEngine.clsSQLEdit
        Dim detailRow As Data.DataRow
        Dim WhereHash As IT2EXHashTable
        Dim UpdateHash As IT2EXHashTable
        Dim UOffHash As IT2EXHashTable
        Dim detailUp As String
        Dim dbEng As IT2DBEngine.clsBaseEngine

        Try
            WhereHash = New IT2EXHashTable
            UOffHash = New IT2EXHashTable
            UpdateHash = New IT2EXHashTable

            dbEng = info.DBECTL.getEngine("MASTER")
            If Not IsNothing(dbEng) Then
                If Not dbEng.engineStatus Then
                    dbEng.engineStart(True)
                End If
            End If

            ''UPDATE ROW
            scr.setDBWhereHashWithTextBoxForUpdate(Me.txtItemInfo1, UpdateHash, "")
            scr.setDBWhereHashWithTextBoxForUpdate(Me.txtItemInfo2, UpdateHash, "")
            scr.setDBWhereHashWithTextBoxForUpdate(Me.txtItemInfo3, UpdateHash, "")
            scr.setDBWhereHashWithTextBoxForUpdate(Me.txtItemInfo4, UpdateHash, "")
            scr.setDBWhereHashWithTextBoxForUpdate(Me.txtItemInfo5, UpdateHash, "")
            scr.setDBWhereHashWithTextBoxForUpdate(Me.txtItemInfo6, UpdateHash, "")

            ' Only the update date is refreshed to the commit timestamp.
            UpdateHash.Add(scr.getSingleBindDBColumnName(Me.txtUp_DT.Name), strNow)

            ''WHERE条件項目
            scr.setDBWhereHashChainCode(scr.getExtraValue("TABLE_NAME"), WhereHash)

            ''★KEY
            scr.setDBWhereHashWithComboBox(Me.cmbKeyCode, WhereHash, "")

            ' Same transaction pattern as the insert: a positive execute result rolls back and
            ' returns False.
            dbEng.engineTransStart()
            'WarpDBRowDetailの作成
            dbEng.makeDataRowUpdate(detailRow, scr.getExtraValue("UPDATE_SQL_ID"))
            'SQL文生成
            detailUp = sqlUp.makeSQLUpdate(detailRow, UpdateHash, WhereHash, UOffHash, "")
            '作成したSQLを実行する
            If dbEng.executeSQL(detailUp) > 0 Then
                MsgBox(dbEng.ERR_MSG, MsgBoxStyle.Exclamation, Me.Text)
                dbEng.engineTransRollBack()
                Return False
            Else
                dbEng.engineTransCommit()
                Return True
            End If

        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' HotKey処理
    ''' </summary>
    ''' <param name="msg"></param>
    ''' <param name="keyData"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Protected Overrides Function ProcessCmdKey(ByRef msg As Message, ByVal keyData As Keys) As Boolean
        ' KeyPreview is switched off while a key is handled and always turned back on in Finally,
        ' even after an error.
        Try
            '' キーイベントを捕捉する
            Me.KeyPreview = False

            ' F2, F3, F4 and F9 run new, update, commit and cancel only when the matching toolbar
            ' button is enabled, yet the key is consumed either way.
            Select Case keyData
                Case Keys.F2
                    If Me.tbbNew.Enabled Then
                        '新規
                        LP_ControlEvent(1)
                    End If
                    Return True
                Case Keys.F3
                    If Me.tbbUpdate.Enabled Then
                        '変更
                        LP_ControlEvent(2)
                    End If
                    Return True
                Case Keys.F4
                    If Me.tbbCommit.Enabled Then
                        '登録
                        LP_ControlEvent(3)
                    End If
                    Return True
                Case Keys.F9
                    If Me.tbbHome.Enabled Then
                        '取消
                        LP_ControlEvent(0)
                    End If
                    Return True
                Case Keys.F10
                    ' F10 is swallowed and does nothing.
                    Return True
                Case Keys.F12
                    '終了
                    Me.Close()
                    Return True
                Case Else
                    ' Any other key gets the default processing.
                    Return MyBase.ProcessCmdKey(msg, keyData)
            End Select
        Catch exError As Exception
            MsgBox("画面処理に失敗しました" & vbCrLf & exError.Message & vbCrLf & exError.StackTrace, MsgBoxStyle.Critical, Me.Text)
        Finally
            '' キーイベントを捕捉する
            Me.KeyPreview = True
        End Try
    End Function
End Class
