' Builds a correction screen from a screen-definition XML, fills five condition combos and a
' key-number combo from the database, and shows the selected key's detail rows in a GcMultiRow
' grid. Form_Load resolves the grid's SQL ID and DB engine, then MakeInitDisplay configures
' controls and loads the combos through setComboMakeDataRowAry, makeWhereCombo and makeKeyNoCombo.
' A condition change refreshes the key list, and a key change runs setDisplayShow and
' getDetailData, or NoDataShow when nothing is chosen. Change handlers are detached while code
' sets combo values and reattached afterwards. HashCboIndex and selectKeyIndex hold the last
' accepted selections so a change that DataEditCheck refuses can be rolled back.
Option Explicit On 


Imports IT2ShareInfo.clsShareInfo
Imports IT2DBEngine.clsDBEngine
Imports IT2DBCtl.clsDBCtl
Imports IT2CommonLib.clsFunction
Imports IT2CommonLib.clsFuncCalculation

Partial Public Class FrmV7TradeGoodsCorrect
    Inherits System.Windows.Forms.Form

#Region " メンバー定義宣言         "

    ''' <summary>
    ''' Replaced by the first table that GetSaveData fills in getDetailData, and set to Nothing by
    ''' NoDataShow, so any reader must allow for Nothing.
    ''' </summary>
    Public DetailSaveDt As New DataTable

    ''' <summary>
    ''' The shared info must be passed in here because Form_Load reads its XML directory and DB
    ''' control; KeyPreview lets the form see key presses before the focused control does.
    ''' </summary>
    Public Sub New(ByVal paraInfo As IT2ShareInfo.clsShareInfo)
        'メンバー etc 初期化

        MyBase.New()

        'デザイナ サポートに必要です。
        InitializeComponent()

        info = paraInfo
        MyBase.KeyPreview = True

    End Sub

#Region "画面インターフェース定義        "

    Public DISPLAY_ID As String = "DISP_FrmV7TradeGoodsCorrect"
    Public DISPLAY_NAME As String = "FrmV7TradeGoodsCorrect"
    ''' <summary>
    ''' Set to a schema-only clone of DataSet1 on load; NoDataShow clones it again to give the grid
    ''' a fresh empty table.
    ''' </summary>
    Public ds As DataSet = New DataSet
    Public calc As New IT2CommonLib.clsFuncCalculation
    ''' <summary>
    ''' Becomes 1 in setDisplayShow when setMRDataGridStyle reports confirmed rows for the shown
    ''' key, and is reset to 0 before each check.
    ''' </summary>
    Public blnDataFixation As Integer = 0
    ''' <summary>
    ''' Cleared, together with editColAry, whenever data is shown or cleared, so edit tracking only
    ''' covers the current key.
    ''' </summary>
    Public EditIndexAry As New ArrayList
    Public SQLEdit As New IT2DBEngine.clsSQLEdit
    Public cancelFlag As Boolean = False   '取消実行フラグ
    ''' <summary>
    ''' Last key index accepted by KeyNoComboChanged; restored when DataEditCheck refuses a key
    ''' change.
    ''' </summary>
    Public selectKeyIndex As Integer = 0
    ''' <summary>
    ''' Last accepted SelectedIndex of each condition combo, keyed by control name and seeded with 0
    ''' in MakeInitDisplay; WhereComboChanged uses it to roll a refused change back.
    ''' </summary>
    Dim HashCboIndex As New IT2CommonLib.IT2EXHashTable
    Dim editColAry As New ArrayList
#End Region

#End Region

#Region "Windows フォームデザイナで生成されたコード "

    ''' <summary>
    ''' Any failure here or in MakeInitDisplay shows the message with its stack trace and disposes
    ''' the form, so the screen never opens half built.
    ''' </summary>
    Private Sub Form_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim conXml As IT2ScreenCtl.clsScreenXml

        Try
            ' Taken before MakeInitDisplay binds anything, so ds keeps the empty table layout of
            ' DataSet1.
            ds = DataSet1.Clone
            conXml = New IT2ScreenCtl.clsScreenXml(System.IO.Path.Combine(info.DIR_CHAIN_XML, DISPLAY_ID & ".xml"))

            conXml.readXML()

            strSQLID = conXml.getGridDBSQLID(GRID_NAME)
            strDBEname = conXml.getGridDBEngineName(GRID_NAME)
            ' Or evaluates both tests; a blank SQL ID or a blank engine name alone is enough to
            ' abort loading.
            If strSQLID = String.Empty Or strDBEname = String.Empty Then
                Throw New Exception("画面制御システムエラー[DBデータ取得][SQLID定義エラー]")
            End If

            tmpDBEngine = info.DBECTL.getEngine(strDBEname)

            MakeInitDisplay()
            conXml = Nothing

        Catch ex As Exception

            MsgBox("画面の作成に失敗しました" & vbNewLine & ex.Message & vbNewLine & ex.StackTrace, MsgBoxStyle.Critical, Me.Text)
            Me.Dispose()

        End Try

    End Sub

    ''' <summary>
    ''' scr is created first because every later step reads its settings from it; exceptions are
    ''' rethrown with their stack trace so Form_Load reports them and disposes the form.
    ''' </summary>
    Private Sub MakeInitDisplay()
        Try
            scr = New IT2ScreenCtl.clsScreenCtl(info.DBECTL, info.CHAIN_CODE, info.USER_CODE)
            scr.initScreen(System.IO.Path.Combine(info.DIR_CHAIN_XML, DISPLAY_ID & ".xml"))

            'OEM処理
            If info.SYSTEM_OEM_FLG = 1 Then
                scr.setOEMProperty(Me.Icon, Me.BackgroundImage, ctlGamen)
                ctlToolBer_Exit.ImageList = oemImageList
                tbbExit.ImageIndex = 0
            End If

            Me.Text = scr.getMyTitle

            scr.setGroupBoxAllObjectProperty(grpWhere, False)

            scr.setGroupBoxAllObjectProperty(grpDetails, False)

            scr.setSimpleObjectProperty(cboKeyNo)
            scr.setSimpleObjectProperty(lblKeyNo)

            setComboWhereGroup()

            setToolButton()


            ' One page hides the switch button and forces viewID to 0; with viewID 0 and MaxPage 3
            ' the button text is BTN_SWITCH_TITLE formatted with 1 and 3, using viewID as
            ' GetDetailSwitchXML left it.
            MaxPage = scr.getGridMaxPage(GRID_NAME)
            GnXml = Nothing
            GnXml = New IT2CommonLib.clsGeneralXml(System.IO.Path.Combine(info.DIR_CHAIN_XML, "GN_DETAIL_SWITCH.xml"))
            GetDetailSwitchXML()
            If MaxPage <= 1 Then
                btnSwitch.Visible = False
                viewID = 0
            Else
                btnSwitch.Text = String.Format(BTN_SWITCH_TITLE, viewID + 1, MaxPage)
            End If

            MyDefaultTemplate = GcMultiRow1.Template

            ' When PACKAGE_STYLE_USE is not true, Btn_Cell30 is disabled on the template before
            ' setMultiRow applies it, and getDetailData skips the package style query.
            flagPackStyleUse = GetBoolItem(scr.getExtraValueNonErr("PACKAGE_STYLE_USE"))
            If Not flagPackStyleUse Then
                Dim objButtonCell As GrapeCity.Win.MultiRow.ButtonCell
                objButtonCell = MyDefaultTemplate.Row.Cells.Item("Btn_Cell30")
                objButtonCell.Enabled = False
            End If

            scr.setMultiRow(Me.GcMultiRow1, MyDefaultTemplate, DataSet1.Tables(0), GRID_NAME, viewID.ToString)

            ' With the flag False, the first empty key-list result only sets it True and shows no
            ' message; later empty results do show "no data".
            blnNoMsg = False

            ' Seeds a 0 entry for each extended combo in the condition group; WhereComboChanged
            ' only updates names already present.
            For Each obj As Control In grpWhere.Controls
                If TypeOf obj Is IT2CommonLib.IT2EXCcmbBox Then
                    HashCboIndex.Add(obj.Name, 0)
                End If
            Next
            setComboMakeDataRowAry()

            CboSort()

            NoDataShow()

            ' Each listed chain mode, and a STATUS_DEFULT extra value of "TRUE" in any letter
            ' case, preselects the first cboWhere5 item; the handlers are attached again by now,
            ' so a real index change runs WhereComboChanged and reloads the key list.
            If info.CHAIN_MODE = 22001 Then
                If Me.cboWhere5.Items.Count > 0 Then
                    Me.cboWhere5.SelectedIndex = 0
                End If
            End If

            If info.CHAIN_MODE = 25001 Then
                If Me.cboWhere5.Items.Count > 0 Then
                    Me.cboWhere5.SelectedIndex = 0
                End If
            End If

            If info.CHAIN_MODE = 26001 Then
                If Me.cboWhere5.Items.Count > 0 Then
                    Me.cboWhere5.SelectedIndex = 0
                End If
            End If

            If info.CHAIN_MODE = 28001 Then
                If Me.cboWhere5.Items.Count > 0 Then
                    Me.cboWhere5.SelectedIndex = 0
                End If
            End If

            If info.CHAIN_MODE = 27001 Then
                If Me.cboWhere5.Items.Count > 0 Then
                    Me.cboWhere5.SelectedIndex = 0
                End If
            End If
            If scr.getExtraValueNonErr("STATUS_DEFULT").ToUpper.Equals("TRUE") Then
                If Me.cboWhere5.Items.Count > 0 Then
                    Me.cboWhere5.SelectedIndex = 0
                End If
            End If

            info.setProcHistory(Me.Text, "画面開始", 0)

        Catch ex As Exception
            Throw New Exception(ex.Message & vbNewLine & ex.StackTrace)

        End Try

    End Sub

    ''' <summary>
    ''' Registers each of the five condition combos with the condition group so scr can build their
    ''' SQL conditions from the group name.
    ''' </summary>
    Private Sub setComboWhereGroup()
        Try
            scr.setComboSQLWhereGroup(grpWhere.Name, cboWhere1)
            scr.setComboSQLWhereGroup(grpWhere.Name, cboWhere2)
            scr.setComboSQLWhereGroup(grpWhere.Name, cboWhere3)
            scr.setComboSQLWhereGroup(grpWhere.Name, cboWhere4)
            scr.setComboSQLWhereGroup(grpWhere.Name, cboWhere5)

        Catch ex As Exception

            MsgBox("画面の作成に失敗しました" & vbNewLine & ex.Message & vbNewLine & ex.StackTrace, MsgBoxStyle.Critical, Me.Text)
            Me.Dispose()

        End Try

    End Sub

    ''' <summary>
    ''' Loads the group's rows into ComboMakeDataDrAry, which makeKeyNoCombo reads next, then fills
    ''' the condition combos from them; on error it only shows a message and keeps the form.
    ''' </summary>
    Private Sub makeWhereCombo()
        Try

            scr.getGroupDBDataRowArray(ComboMakeDataDrAry, grpWhere.Name)
            scr.setComboBoxItemFromDataRowGroup(grpWhere.Name, ComboMakeDataDrAry)

        Catch ex As Exception

            MsgBox("画面の作成に失敗しました" & vbNewLine & ex.Message & vbNewLine & ex.StackTrace, MsgBoxStyle.Critical, Me.Text)
        End Try
    End Sub

    ''' <summary>
    ''' A null or empty row array clears the key combo and the details instead of filling them;
    ''' blnNoMsg decides whether the user is told.
    ''' </summary>
    Private Sub makeKeyNoCombo()
        Try
            If ComboMakeDataDrAry Is Nothing OrElse ComboMakeDataDrAry.Length = 0 Then
                If blnNoMsg Then
                    MsgBox("該当データがありません", MsgBoxStyle.Information, Me.Text)
                Else
                    blnNoMsg = True
                End If
                Me.cboKeyNo.Items.Clear()
                Me.cboKeyNo.Text = String.Empty
                Me.NoDataShow()
                Return
            End If
            scr.setComboBoxItemFromDataRow(ComboMakeDataDrAry, cboKeyNo, False)
            ' Cleared so no key looks chosen until the user picks one, which keeps the detail area
            ' empty.
            cboKeyNo.Text = String.Empty
        Catch ex As Exception
            MsgBox("画面の作成に失敗しました" & vbNewLine & ex.Message & vbNewLine & ex.StackTrace, MsgBoxStyle.Critical, Me.Text)
            Me.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Narrows the group query to KeyNo, rebuilds the key combo, then selects its last item with
    ''' handlers attached, so KeyNoComboChanged shows that key; with an empty combo, Count - 1 gives
    ''' -1 and clears the selection.
    ''' </summary>
    Private Sub setComboMakeDataRowAryFromListForm()
        Try
            '画面制御テーブル情報取得
            setWhereComboHandle(False)
            setKeyNoComboHandle(False)
            Dim bindHash As New IT2CommonLib.IT2EXHashTable
            scr.setSingleBindDBWhere(grpWhere.Name, KeyNo, bindHash)
            scr.setGroupDBData(grpWhere.Name, bindHash)
            scr.getGroupDBDataRowArray(ComboMakeDataDrAry, grpWhere.Name)
            makeKeyNoCombo()
            setWhereComboHandle(True)
            setKeyNoComboHandle(True)
            cboKeyNo.SelectedIndex = cboKeyNo.Items.Count - 1
        Catch ex As Exception

            MsgBox("画面の作成に失敗しました" & vbNewLine & ex.Message & vbNewLine & ex.StackTrace, MsgBoxStyle.Critical, Me.Text)

        End Try

    End Sub
    ''' <summary>
    ''' Both handlers are detached while the combos are filled so populating them does not fire
    ''' WhereComboChanged or KeyNoComboChanged, and are reattached at the end.
    ''' </summary>
    Private Sub setComboMakeDataRowAry()
        Try
            '画面制御テーブル情報取得
            setWhereComboHandle(False)
            setKeyNoComboHandle(False)
            scr.setGroupDBData(grpWhere.Name)
            makeWhereCombo()
            makeKeyNoCombo()

            setWhereComboHandle(True)
            setKeyNoComboHandle(True)
        Catch ex As Exception

            MsgBox("画面の作成に失敗しました" & vbNewLine & ex.Message & vbNewLine & ex.StackTrace, MsgBoxStyle.Critical, Me.Text)

        End Try

    End Sub
    ''' <summary>
    ''' Handles a change in any condition combo: either rolls it back to its stored index or
    ''' rebuilds the key list for the new conditions.
    ''' </summary>
    Private Sub WhereComboChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)

        Me.grpWhere.Focus()


        Try
            Dim tmpCbo As IT2CommonLib.IT2EXCcmbBox
            tmpCbo = CType(sender, IT2CommonLib.IT2EXCcmbBox)

            ' When DataEditCheck returns False, the stored index is restored with handlers
            ' detached so the rollback does not re-enter this method.
            If Not DataEditCheck() Then
                setWhereComboHandle(False)
                tmpCbo.SelectedIndex = Integer.Parse(CStr(HashCboIndex(tmpCbo.Name)))
                setWhereComboHandle(True)
                Return
            End If

            ' The key combo is cleared and the details emptied before requerying, because the old
            ' key may not match the new conditions.
            setKeyNoComboHandle(False)

            cboKeyNo.Text = ""
            cboKeyNo.SelectedIndex = -1
            NoDataShow()
            Dim bindHash As IT2CommonLib.IT2EXHashTable = scr.getComboSQLWhere(grpWhere.Name)

            scr.getGroupDBDataRowArray(ComboMakeDataDrAry, grpWhere.Name, bindHash)

            ' Set here so an empty result for the new conditions always shows the "no data"
            ' message.
            blnNoMsg = True
            makeKeyNoCombo()

            setKeyNoComboHandle(True)

            ' The new index is stored only after the key list is rebuilt, so it becomes the
            ' rollback target for the next refused change.
            If HashCboIndex.Contains(tmpCbo.Name) Then
                HashCboIndex(tmpCbo.Name) = tmpCbo.SelectedIndex
            End If

        Catch ex As Exception

            MsgBox("画面の作成に失敗しました" & vbNewLine & ex.Message & vbNewLine & ex.StackTrace, MsgBoxStyle.Critical, Me.Text)

        End Try

    End Sub
    ''' <summary>
    ''' Handles a key change: rolls back to selectKeyIndex when DataEditCheck refuses, otherwise
    ''' shows or clears the details for the key.
    ''' </summary>
    Private Sub KeyNoComboChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)


        Me.grpWhere.Focus()

        Try
            If Not DataEditCheck() Then
                setKeyNoComboHandle(False)
                cboKeyNo.SelectedIndex = selectKeyIndex
                setKeyNoComboHandle(True)
                Return
            End If
            '条件に設定されたキーナンバーのレコードを表示する
            If cboKeyNo.SelectedIndex < 0 Or cboKeyNo.Text.Trim = "" Then
                'キーナンバー未選択の場合は画面表示なし
                NoDataShow()
            Else
                setDisplayShow()
            End If

            ' Recorded after both the show and the clear paths, so a cleared selection (-1) is
            ' also a valid rollback target.
            selectKeyIndex = cboKeyNo.SelectedIndex

        Catch ex As Exception

            MsgBox("画面の作成に失敗しました" & vbNewLine & ex.Message & vbNewLine & ex.StackTrace, MsgBoxStyle.Critical, Me.Text)

        End Try

    End Sub
    ''' <summary>
    ''' Each condition combo in numeric text mode gets MySorted(1), and every other mode gets
    ''' MySorted(0).
    ''' </summary>
    Private Sub CboSort()
        If Me.cboWhere1.TextMode = IT2CommonLib.IT2EXCcmbBox.FORMAT_MODE.Numeric Then
            cboWhere1.MySorted(1)
        Else
            cboWhere1.MySorted(0)
        End If
        If Me.cboWhere2.TextMode = IT2CommonLib.IT2EXCcmbBox.FORMAT_MODE.Numeric Then
            cboWhere2.MySorted(1)
        Else
            cboWhere2.MySorted(0)
        End If
        If Me.cboWhere3.TextMode = IT2CommonLib.IT2EXCcmbBox.FORMAT_MODE.Numeric Then
            cboWhere3.MySorted(1)
        Else
            cboWhere3.MySorted(0)
        End If
        If Me.cboWhere4.TextMode = IT2CommonLib.IT2EXCcmbBox.FORMAT_MODE.Numeric Then
            cboWhere4.MySorted(1)
        Else
            cboWhere4.MySorted(0)
        End If

        If Me.cboWhere5.TextMode = IT2CommonLib.IT2EXCcmbBox.FORMAT_MODE.Numeric Then
            cboWhere5.MySorted(1)
        Else
            cboWhere5.MySorted(0)
        End If
    End Sub

    ''' <summary>
    ''' Callers pair a False call before a True call; adding without removing first would subscribe
    ''' WhereComboChanged twice and run it twice per change, while removing a handler that is not
    ''' attached does nothing.
    ''' </summary>
    Public Overridable Sub setWhereComboHandle(ByVal setMode As Boolean)
        Try
            If setMode Then
                '' ComboBoxの変換ハンドラーを追加
                AddHandler Me.cboWhere1.SelectedIndexChanged, AddressOf WhereComboChanged
                AddHandler Me.cboWhere2.SelectedIndexChanged, AddressOf WhereComboChanged
                AddHandler Me.cboWhere3.SelectedIndexChanged, AddressOf WhereComboChanged
                AddHandler Me.cboWhere4.SelectedIndexChanged, AddressOf WhereComboChanged
                AddHandler Me.cboWhere5.SelectedIndexChanged, AddressOf WhereComboChanged
            Else
                '' ComboBoxの変換ハンドラーをはずす
                RemoveHandler Me.cboWhere1.SelectedIndexChanged, AddressOf WhereComboChanged
                RemoveHandler Me.cboWhere2.SelectedIndexChanged, AddressOf WhereComboChanged
                RemoveHandler Me.cboWhere3.SelectedIndexChanged, AddressOf WhereComboChanged
                RemoveHandler Me.cboWhere4.SelectedIndexChanged, AddressOf WhereComboChanged
                RemoveHandler Me.cboWhere5.SelectedIndexChanged, AddressOf WhereComboChanged
            End If
        Catch ex As Exception
            MsgBox("画面の作成に失敗しました" & vbNewLine & ex.Message & vbNewLine & ex.StackTrace, MsgBoxStyle.Critical, Me.Text)
        End Try
    End Sub
    ''' <summary>
    ''' Same pairing rule as setWhereComboHandle, for the single key combo.
    ''' </summary>
    Public Overridable Sub setKeyNoComboHandle(ByVal setMode As Boolean)
        Try
            If setMode Then
                '' ComboBoxの変換ハンドラーを追加
                AddHandler Me.cboKeyNo.SelectedIndexChanged, AddressOf Me.KeyNoComboChanged
            Else
                '' ComboBoxの変換ハンドラーをはずす
                RemoveHandler Me.cboKeyNo.SelectedIndexChanged, AddressOf Me.KeyNoComboChanged
            End If
        Catch ex As Exception
            MsgBox("画面の作成に失敗しました" & vbNewLine & ex.Message & vbNewLine & ex.StackTrace, MsgBoxStyle.Critical, Me.Text)
        End Try
    End Sub
    ''' <summary>
    ''' setHandleOn and setHandleOff wrap every grid rebind in setDisplayShow and NoDataShow, so
    ''' loading rows does not fire the cell edit check.
    ''' </summary>
    Private Function setHandleOn() As Boolean
        Try
            '明細の入力チェックイベント追加
            AddHandler Me.GcMultiRow1.CellEditedFormattedValueChanged, AddressOf Me.GcMultiRow1_CellEditedFormattedValueChanged
        Catch ex As Exception
            MsgBox(ex.Message & vbNewLine & ex.StackTrace, MsgBoxStyle.Critical, Me.Text)
        End Try

    End Function
    Private Function setHandleOff() As Boolean
        Try
            '明細の入力チェックイベント削除 
            RemoveHandler Me.GcMultiRow1.CellEditedFormattedValueChanged, AddressOf Me.GcMultiRow1_CellEditedFormattedValueChanged
        Catch ex As Exception
            MsgBox(ex.Message & vbNewLine & ex.StackTrace, MsgBoxStyle.Critical, Me.Text)
        End Try
    End Function

    ''' <summary>
    ''' The register buttons start hidden and disabled; setDisplayShow and NoDataShow hide and
    ''' disable them again each time the data is replaced.
    ''' </summary>
    Private Sub setToolButton()
        Try
            setRecButtonEnabled(False)
            setRecButtonVisible(False)

        Catch ex As Exception

            MsgBox("画面の作成に失敗しました" & vbNewLine & ex.Message & vbNewLine & ex.StackTrace, MsgBoxStyle.Critical, Me.Text)
            Me.Dispose()

        End Try

    End Sub

    Private Sub setRecButtonEnabled(ByVal EnabledFlg As Boolean)
        Try
            toolbtnRec.Enabled = EnabledFlg
            ToolBarButton2.Enabled = EnabledFlg

        Catch ex As Exception

            MsgBox("画面の作成に失敗しました" & vbNewLine & ex.Message & vbNewLine & ex.StackTrace, MsgBoxStyle.Critical, Me.Text)
            Me.Dispose()

        End Try
    End Sub

    Private Sub setRecButtonVisible(ByVal visibleFlg As Boolean)
        Try
            toolbtnRec.Visible = visibleFlg
            ToolBarButton2.Visible = visibleFlg

        Catch ex As Exception

            MsgBox("画面の作成に失敗しました" & vbNewLine & ex.Message & vbNewLine & ex.StackTrace, MsgBoxStyle.Critical, Me.Text)
            Me.Dispose()

        End Try

    End Sub
    Private Sub setCboWhereEnabled(ByVal EnabledFlg As Boolean)
        Try
            grpWhere.Enabled = EnabledFlg
        Catch ex As Exception

            MsgBox("画面の作成に失敗しました" & vbNewLine & ex.Message & vbNewLine & ex.StackTrace, MsgBoxStyle.Critical, Me.Text)
            Me.Dispose()

        End Try

    End Sub

    ''' <summary>
    ''' The order matters: the edit handler is removed, data is loaded, the template is reapplied
    ''' and checked, and change tracking is reset before the handler is added back, so only user
    ''' edits after this point count.
    ''' </summary>
    Private Sub setDisplayShow()

        Try
            setHandleOff()
            '明細表示


            getDetailData()
            scr.setMultiRow(Me.GcMultiRow1, MyDefaultTemplate, DataSet1.Tables(0), GRID_NAME, viewID.ToString)

            ' Shows the first detail row's values in the detail controls.
            setDetailShow(0)

            Me.cboAllChange.Items.Clear()
            scr.setComboBoxItem(cboAllChange, Nothing)

            ' Errors left on the previous key's cells are dropped before the new rows are checked.
            GcMultiRow1.ValidateErrorCells.Clear()

            blnDataFixation = 0

            ' A True result marks the data as containing confirmed shipments; blnDataFixation
            ' becomes 1 and the user is told once.
            If setMRDataGridStyle() Then
                blnDataFixation = 1
                MsgBox("該当データに出荷確定済データが存在します", MsgBoxStyle.Information, Me.Text)
            End If

            ' The detail group is enabled only after the data is loaded, then totals are
            ' recalculated from the new rows.
            grpDetails.Enabled = True
            AutoCalcTotal()

            blnDataChange = False
            EditIndexAry.Clear()
            editColAry.Clear()

            setRecButtonEnabled(False)
            setRecButtonVisible(False)
            setHandleOn()
            Return
        Catch ex As Exception
            MsgBox("画面の作成に失敗しました(LISTデータ取得失敗)" & vbNewLine & ex.Message & vbNewLine & ex.StackTrace, MsgBoxStyle.Critical, Me.Text)
            Me.Close()
        End Try

    End Sub
    ''' <summary>
    ''' Resets the screen to the no-key state: an empty grid bound to a fresh clone of ds, cleared
    ''' detail arrays, and detail text boxes set to 0.
    ''' </summary>
    Private Sub NoDataShow()

        Try
            setHandleOff()

            Me.grpDetails.Enabled = False

            ' The old DataSet1 is disposed and the grid unbound before a new empty clone is bound,
            ' so the grid never points at a disposed table.
            DataSet1.Dispose()
            DataSet1 = Nothing
            GcMultiRow1.DataSource = Nothing

            DataSet1 = ds.Clone
            GcMultiRow1.DataSource = DataSet1.Tables(0)

            DetailDataRowAry = Nothing

            DetailSaveDt = Nothing

            GcMultiRow1.ValidateErrorCells.Clear()

            Dim tmpCon As Control
            For Each tmpCon In grpDetails.Controls
                If TypeOf tmpCon Is IT2CommonLib.IT2EXCtextBox Then
                    ' The Integer 0 is converted to the text "0", so every extended text box in
                    ' the details reads 0.
                    tmpCon.Text = 0
                End If
            Next

            blnDataChange = False
            EditIndexAry.Clear()
            editColAry.Clear()

            ' Switching pages is disabled because there are no rows to page through.
            btnSwitch.Enabled = False
            grpDetails.Enabled = False

            setRecButtonEnabled(False)
            setRecButtonVisible(False)
            setHandleOn()

        Catch ex As Exception
            MsgBox("画面の作成に失敗しました(LIST表示失敗)" & vbNewLine & ex.Message & vbNewLine & ex.StackTrace, MsgBoxStyle.Critical, Me.Text)
            Me.Close()
        End Try

    End Sub
    ''' <summary>
    ''' Builds the detail query from the condition combos plus the selected key, loads the grid
    ''' rows, and keeps the WHERE hash in DetailWhereHash for later use.
    ''' </summary>
    Private Sub getDetailData()
        Try
            Dim whereHash As New IT2CommonLib.IT2EXHashTable
            whereHash = scr.getComboSQLWhere(grpWhere.Name)

            scr.setSingleBindDBWhere(cboKeyNo.Name, cboKeyNo.SelectedItem, whereHash)
            scr.setGridDBData(GRID_NAME, whereHash)
            DetailWhereHash = whereHash

            ' Copies the grid rows into DetailDataRowAry, which NoDataShow later sets back to
            ' Nothing.
            scr.getGridDBDataRowAry(DetailDataRowAry, GRID_NAME, False)

            ' Cleared first so a failure in GetSaveData does not leave the previous key's save
            ' table in place.
            DetailSaveDt = Nothing
            Dim tempDs As New DataSet
            GetSaveData(tempDs)
            DetailSaveDt = tempDs.Tables(0)

            If flagPackStyleUse Then
                getPackageStyleData()
            End If


        Catch ex As Exception

            MsgBox("画面の作成に失敗しました(Detailデータ取得失敗)" & vbNewLine & ex.Message & vbNewLine & ex.StackTrace, MsgBoxStyle.Critical, Me.Text)
            Me.Close()
        End Try

    End Sub
    Dim dtPackStyle As New DataTable
    ''' <summary>
    ''' Set once in MakeInitDisplay from the PACKAGE_STYLE_USE extra value; it decides whether
    ''' getDetailData loads package style data.
    ''' </summary>
    Dim flagPackStyleUse As Boolean = False
    Dim dsPackStyle As DataSet = New DataSet
#End Region
End Class
