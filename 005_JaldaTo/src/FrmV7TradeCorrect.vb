' Lets a user pick a trade through filter combos and a key-number combo, then correct its header
' fields and its detail lines in a MultiRow grid, and write both back in one database transaction.
' Loading goes through setDisplayShow, which fills ListDr (header) and DetailsDataDataRowAry
' (lines) and sets blnDataFixation from ship-fix and ship-send lookups (0 editable, 1 fixed but
' editable, 2 read-only). Only after that does it re-attach the change handlers. Header edits go
' through txtList_TextChanged into ListDr. Grid edits go through CellDataChanged and AutoCalcQuant
' into the detail rows and DataSet1, and AutoCalcTotalProc rolls the lines up into ListDr.
' FlagListChange, FlagDetailChange, blnDataChange, EditIndexAry and editColAry decide what SaveAs
' writes through UpdateList and UpdateDetail. The chosen grid view (viewID) is kept per user in an
' XML file.
Imports GrapeCity.Win.MultiRow

Public Class FrmV7TradeCorrect
    Inherits IT2ScreenCtl.frmBaseDetailsMR

#Region "Declare"
    '****************************************************************************************
    '*                               Project Declare
    '****************************************************************************************

    Dim calc As New IT2CommonLib.ClsFuncCalculation

    '題：検収入力(返品機能一本化)
    Dim blnDataFixation As Integer = 0 '実施状況フラグ (0：一般　　　1：出荷確定済　　　2：実施不可)
    ''' <summary>
    ''' Empty schema copy taken from DataSet1 in OnLoad before anything is loaded. NoDataShow,
    ''' btnSwitch_Click and KeyNoComboChanged clone it again, so DataSet1 restarts as empty tables
    ''' of the same shape each time.
    ''' </summary>
    Dim ds As New DataSet           '空データセットコピー先
    ''' <summary>
    ''' Set by header control edits and by accepted numeric grid edits, because those change the
    ''' header totals. SaveAs calls UpdateList only when this is True or the trade is ship-fixed
    ''' (blnDataFixation 1).
    ''' </summary>
    Dim FlagListChange As Boolean = False
    ''' <summary>
    ''' Set by CellDataChanged. SaveAs calls UpdateDetail only when this is True, and UpdateList
    ''' then also writes the recalculated totals from ListDr.
    ''' </summary>
    Dim FlagDetailChange As Boolean = False
    ''' <summary>
    ''' Holds DS_COL_INDEX values of grid rows that were edited; CellDataChanged adds each value
    ''' once. UpdateDetail compares them with each detail row's INDEX_CHILD column and updates only
    ''' the matching rows.
    ''' </summary>
    Dim EditIndexAry As New ArrayList

    ''' <summary>
    ''' Passed as it stands to FrmV7ShipPackageStyle when a row's packing button is clicked.
    ''' </summary>
    Dim dtPackStyle As New DataTable '出荷梱包形態テーブル
    ''' <summary>
    ''' True only while EditCancel re-runs CellDataChanged after a canceled edit. AutoCalcQuant then
    ''' skips the overflow question, so restoring the old value does not prompt the user again.
    ''' </summary>
    Dim cancelFlag As Boolean = False
    ''' <summary>
    ''' Last SelectedIndex of cboKeyNo accepted by KeyNoComboChanged. It is put back when
    ''' DataNextEditCheck refuses a change.
    ''' </summary>
    Private selectKeyIndex As Integer = 0
    ''' <summary>
    ''' Last accepted SelectedIndex of each filter combo, keyed by control name and seeded with 0 in
    ''' MakeInitDisplay. WhereComboChanged restores it on a refused change and updates it after a
    ''' change goes through.
    ''' </summary>
    Private HashCboIndex As New IT2CommonLib.IT2EXHashTable

    ''' <summary>
    ''' Names of detail columns edited through combo cells or non-numeric text cells. UpdateDetail
    ''' adds each name, with the row's current value, to every row update it builds.
    ''' </summary>
    Dim editColAry As New ArrayList
#End Region


#Region "initialize"
    '****************************************************************************************
    '*                               Project initialize
    '****************************************************************************************
    Public Sub New(ByRef paraInfo As IT2ShareInfo.clsShareInfo, ByVal strKeyNo As String)
        MyBase.New(paraInfo, strKeyNo)
        InitializeComponent()

        Me.DISPLAY_ID = "DISP_FrmV7TradeCorrect"
        Me.DISPLAY_NAME = "TradeCorrect"
        ' KeyNo is only set by this constructor. checkShipFix and checkShipTrans add it to their
        ' lookups through setSingleBindDBWhere when it is not Nothing, and in DispayMode 0
        ' checkShipFix reloads it from ListDr.
        KeyNo = strKeyNo
    End Sub

    Public Sub New(ByRef info As IT2ShareInfo.clsShareInfo)
        ' No key here; KeyNo keeps whatever value it already has until checkShipFix reads it from
        ' ListDr in DispayMode 0.
        MyBase.New(info)

        InitializeComponent()

        Me.DISPLAY_ID = "DISP_FrmV7TradeCorrect"
        Me.DISPLAY_NAME = "TradeCorrect"
    End Sub

    '****************************************************************************************
    '*                               Form Load Process
    '****************************************************************************************
    Protected Overrides Sub OnLoad(ByVal e As System.EventArgs)
        Try
            ' Clone copies only the table structure of DataSet1, so ds stays an empty template.
            ' This must run before MakeInitDisplay, which can already reach NoDataShow and clone
            ' ds.
            ds = DataSet1.Clone

            'make Init Display
            MakeInitDisplay()

        Catch ex As Exception
            MsgBox("画面の作成に失敗しました" & vbCrLf & ex.Message & vbCrLf & ex.StackTrace, MsgBoxStyle.Critical, Me.Text)
            ' A failure while building the screen disposes the form instead of leaving it half set
            ' up.
            Me.Dispose()
        End Try
    End Sub
#End Region


#Region "initialize Screen"
#Region "makeInit Display"
    '****************************************************************************************
    '*                         Init Display Data
    '****************************************************************************************
    Public Overrides Sub MakeInitDisplay()
        Try
            ' Every later scr call depends on the screen definition loaded here from the XML named
            ' after DISPLAY_ID in the chain's XML folder, so this comes first.
            scr = New IT2ScreenCtl.clsScreenCtl(Info.DBECTL, Info.CHAIN_CODE, Info.USER_CODE)
            scr.initScreen(System.IO.Path.Combine(Info.DIR_CHAIN_XML, Me.DISPLAY_ID & ".xml"))

            If Info.SYSTEM_OEM_FLG = 1 Then
                '基本情報設定マスターOEM使用　１：する　０：しない　の場合
                scr.setOEMProperty(Me.Icon, Me.BackgroundImage, ctlPanel)
                ' With the OEM flag on, the toolbar switches to oemImageList and the exit button
                ' uses its first image.
                Me.toolBtn1.ImageList = oemImageList
                Me.tbbExit.ImageIndex = 0
            End If

            Me.Text = scr.getMyTitle()

            Call scr.setGroupBoxAllObjectProperty(grpWhere)          '検索条件GRBの検索項目を設定
            Call scr.setGroupBoxAllObjectProperty(grpList)           'LISTデータGRBの検索項目を設定
            Call scr.setGroupBoxAllObjectProperty(grpDetails, True)  'DETAILデータGRBの検索項目を設定

            Call scr.setSimpleObjectProperty(cboKeyNo)
            Call scr.setSimpleObjectProperty(lblKeyNo)

            Call setComboWhereGroup()
            Call setListObject2Collection()

            ' In CHAIN_MODE 20001 with ship sending allowed, the fixed message is cleared and
            ' txtListCol6 becomes disabled, grey and no longer required. Every other case shows
            ' the MESSAGE value from the screen XML.
            If Info.CHAIN_MODE = 20001 Then
                If Info.USER_SHIPSEND_USED = 1 Then     '出荷送信許可フラグ 0:不可 1:許可
                    lblMsg.Text = String.Empty
                    txtListCol6.Enabled = False
                    txtListCol6.MustBe = False
                    txtListCol6.BackColor = Color.WhiteSmoke
                Else
                    lblMsg.Text = scr.getExtraValueNonErr("MESSAGE")
                End If
            Else
                lblMsg.Text = scr.getExtraValueNonErr("MESSAGE")
            End If

            Call setToolButton()

            '画面下部右のページング表示の最大ページ数を取得
            MaxPage = scr.getGridMaxPage(GRID_NAME)

            'XMLファイルオブジェクトの生成
            GnXml = Nothing

            ' GnXml is created before GetDetailSwitchXML, which reads and may write it. MaxPage
            ' was read just above because GetDetailSwitchXML clamps the stored viewID into
            ' 0..MaxPage-1.
            GnXml = New IT2CommonLib.clsGeneralXml(System.IO.Path.Combine(Info.DIR_CHAIN_XML, "GN_DETAIL_SWITCH.xml"))
            Call GetDetailSwitchXML()

            '明細表示が複数ページあるかどうかを確認
            If MaxPage <= 1 Then
                ' With one view only, the switch button is hidden and the view is forced to 0
                ' whatever the XML held.
                btnSwitch.Visible = False
                viewID = 0
            Else
                ' For example, viewID 1 with MaxPage 3 fills BTN_SWITCH_TITLE with 2 and 3, so the
                ' button shows the one-based page.
                btnSwitch.Text = String.Format(BTN_SWITCH_TITLE, viewID + 1, MaxPage)
            End If

            'GridのTemplate作成
            MyDefaultTemplate = DirectCast(GcMultiRow1, GrapeCity.Win.MultiRow.GcMultiRow).Template

            '◆処理No20（梱包形態ボタンの場合）
            DirectCast(MyDefaultTemplate.Row.Cells("Btn_Cell20"), GrapeCity.Win.MultiRow.ButtonCell).Enabled = False
            ' Btn_Cell20 is disabled in the template before the grid is built, so every row starts
            ' with its packing button off. ExistPackStyleData enables it only for rows that have
            ' packing data.
            Call scr.setMultiRow(GcMultiRow1, MyDefaultTemplate, DataSet1.Tables(0), Me.GRID_NAME, viewID.ToString)

            For Each objContol In grpList.Controls
                If objContol.name.ToString.IndexOf("cboList") >= 0 Then
                    '◆処理No1
                    scr.setComboBoxItem(objContol, Nothing)
                End If
            Next

            ' DispayMode 1 receives its key from the list screen. The filters, back/next buttons
            ' and key combo are hidden, and txtKeyNo shows the key text instead.
            Select Case DispayMode
                Case 1  '(Detail→List遷移表示)
                    Call setBackNextButtonVisible(False)

                    Call setCboWhereVisible(False)
                    Call setComboMakeDataRowAryFromListForm()
                    cboKeyNo.Visible = False
                    txtKeyNo.Text = cboKeyNo.Text
                    txtKeyNo.BackColor = Color.White
                Case Else
                    ' blnNoMsg False keeps the first empty key list at start-up silent;
                    ' makeKeyNoCombo turns it on after that first empty result.
                    blnNoMsg = False

                    '隠しコンボの作成
                    For Each objControl As Control In grpWhere.Controls
                        If TypeOf objControl Is IT2CommonLib.IT2EXCcmbBox Then
                            ' Only filter controls of the IT2EXCcmbBox type get an entry, so
                            ' WhereComboChanged's restore has an index for each of them.
                            HashCboIndex.Add(objControl.Name, 0)
                        End If
                    Next

                    Call setComboMakeDataRowAry()
                    Call CboSort()
                    Call setBackNextButton()

                    ' The screen stays empty until a key is chosen; KeyNoComboChanged then loads
                    ' the data.
                    Call Me.NoDataShow()  'データ表示処理を飛ばす場合
            End Select

            Info.setProcHistory(Me.Text, "画面開始", 0)
        Catch ex As Exception
            MsgBox("画面の作成に失敗しました" & vbCrLf & ex.Message & vbCrLf & ex.StackTrace, MsgBoxStyle.Critical, Me.Text)
            Me.Dispose()
        End Try

    End Sub
#End Region
#End Region


#Region "Display data"

    Public Overrides Sub setDisplayShow()
        Try
            ' toolbtnB stays disabled while loading. setMRDataGridStyle enables it again on each
            ' of its normal paths.
            Me.toolbtnB.Enabled = False

            ' Handlers stay off for the whole load, so filling controls is not taken as an edit.
            ' They go back on only at the end, after the flags are reset.
            Call setHandleOff()

            Call Me.DisplayInit()

            'List タブ
            Call getListData()
            Call setListShow()

            'Detail タブ
            Call getDetailData()
            Call setDetailShow(0)

            If Info.CHAIN_MODE = 21001 Then
                ' In CHAIN_MODE 21001 the tax rate box is filled here while the handlers are off,
                ' so it does not mark the header as changed.
                txtListCol2.Text = ListDr("OL_TAX_RATE").ToString
            End If

            GcMultiRow1.ValidateErrorCells.Clear()

            '******************
            '出荷確定チェック
            '******************
            If Info.USER_SHIPTYPE = 2 Then            '出荷送信のみの場合 1:出荷確定もある場合 2:出荷送信のみの場合
                ' Ship-send-only users always get read-only (2), with no lookup at all.
                blnDataFixation = 2
            Else
                blnDataFixation = 0

                ' CHAIN_MODE 23001 tests in order: sent (2), phone/fax order with TEL_DATE set
                ' (2), fixed (1). The first hit wins, so a trade that is both sent and fixed gets
                ' 2. When none hits it stays 0.
                If Info.CHAIN_MODE = 23001 Then
                    If (checkShipTrans() > 0) Then
                        MsgBox("該当データは出荷送信済データです", MsgBoxStyle.Information, Me.Text)
                        blnDataFixation = 2
                    ElseIf Not IsDBNull(ListDr(scr.getExtraValue("TEL_DATE"))) Then
                        MsgBox("該当データは電話/FAX受注データです", MsgBoxStyle.Information, Me.Text)
                        blnDataFixation = 2
                    ElseIf (checkShipFix() > 0) Then
                        MsgBox("該当データは出荷確定済データです", MsgBoxStyle.Information, Me.Text)
                        blnDataFixation = 1
                    End If
                Else
                    ' Other modes look for a send only when the trade is fixed: fixed and sent
                    ' gives 2, fixed only gives 1, and CHAIN_MODE 18001 gives 2 even when only
                    ' fixed. A trade that is not fixed stays 0.
                    If checkShipFix() > 0 Then
                        '出荷送信チェック
                        If (checkShipTrans() > 0) Then
                            MsgBox("該当データは出荷送信済データです", MsgBoxStyle.Information, Me.Text)
                            blnDataFixation = 2
                        Else
                            MsgBox("該当データは出荷確定済データです", MsgBoxStyle.Information, Me.Text)

                            If Info.CHAIN_MODE = 18001 Then
                                '出荷指示(AZ18001)
                                blnDataFixation = 2
                            Else
                                blnDataFixation = 1
                            End If
                        End If
                    End If
                End If
            End If

            ' Styling must follow the status decision above, because it locks or colours the grid
            ' from blnDataFixation.
            setMRDataGridStyle()

            blnDataChange = False

            FlagListChange = False
            FlagDetailChange = False
            EditIndexAry.Clear()

            setRecButtonEnabled(False)
            setRecButtonVisible(False)

            Call setHandleOn()
        Catch ex As Exception
            MsgBox("画面の作成に失敗しました(LIST表示失敗)" & vbCrLf & ex.Message & vbCrLf & ex.StackTrace, MsgBoxStyle.Critical, Me.Text)
            Call Me.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Every Table1 row first gets double blue top and bottom borders. With blnDataFixation 1 and
    ''' USER_SHIPTYPE 0 or 1, rows get red dash-dot-dot borders but stay editable; with other ship
    ''' types both groups are disabled. blnDataFixation 2 runs AllControlNotInput. Only paths that
    ''' reach the end run ExistPackStyleData and enable grpList and grpDetails, and toolbtnB is
    ''' enabled on every path except an exception.
    ''' </summary>
    Private Sub setMRDataGridStyle()
        Try

            Dim DataGridCnt As Integer = 0
            Dim rowStyle As New GrapeCity.Win.MultiRow.Border
            rowStyle.Top = New GrapeCity.Win.MultiRow.Line(GrapeCity.Win.MultiRow.LineStyle.Double, Drawing.Color.Blue)
            rowStyle.Bottom = New GrapeCity.Win.MultiRow.Line(GrapeCity.Win.MultiRow.LineStyle.Double, Drawing.Color.Blue)

            DataGridCnt = 0
            ' Grid rows are indexed by the same counter that walks Table1, so the grid must hold
            ' one row per Table1 row, in the same order.
            For Each dr As DataRow In DataSet1.Tables("Table1").Rows
                Me.GcMultiRow1.Rows(DataGridCnt).Border = rowStyle
                DataGridCnt += 1
            Next

            'データ表示処理もしくはデータ更新処理等の時に罫線の色を変える
            If blnDataFixation = 1 Then
                If Info.USER_SHIPTYPE = 0 OrElse Info.USER_SHIPTYPE = 1 Then
                    '色を変える事により　出荷確定済・更新を明示的に分かりやすくする為

                    'Gridの罫線色を変える
                    DataGridCnt = 0
                    For Each dr As DataRow In DataSet1.Tables("Table1").Rows
                        Me.GcMultiRow1.Rows(DataGridCnt).Border = New GrapeCity.Win.MultiRow.Border(GrapeCity.Win.MultiRow.LineStyle.MediumDashDotDot, Drawing.Color.Red)

                        DataGridCnt += 1
                    Next
                Else
                    grpList.Enabled = False
                    grpDetails.Enabled = False
                    Me.toolbtnB.Enabled = True
                    Exit Sub
                End If

            ElseIf blnDataFixation = 2 Then
                ' The read-only path ends here, so packing buttons stay disabled and the Px cells
                ' are not touched by ExistPackStyleData.
                Call AllControlNotInput()
                Me.toolbtnB.Enabled = True
                Exit Sub
            End If

            '◆梱包形態
            Call ExistPackStyleData()

            grpList.Enabled = True
            grpDetails.Enabled = True
            Me.toolbtnB.Enabled = True
        Catch ex As Exception
            MsgBox("画面の作成に失敗しました(LIST表示失敗)" & vbCrLf & ex.Message & vbCrLf & ex.StackTrace, MsgBoxStyle.Critical, Me.Text)
            Call Me.Close()
        End Try

    End Sub

#Region "Display Init"
    Public Overrides Sub DisplayInit()
        Try
            ' Resets the required-input state of the header controls before new data or the empty
            ' state is shown.
            Call scr.initInputMustBe(grpList.Controls)
        Catch ex As Exception
            MsgBox("画面の作成に失敗しました(LIST表示失敗)" & vbCrLf & ex.Message & vbCrLf & ex.StackTrace, MsgBoxStyle.Critical, Me.Text)
            Call Me.Close()
        End Try
    End Sub
#End Region

#Region "データ０件時の処理 =========================================================="
    ''' <summary>
    ''' Empty state: header group disabled, grid rebound to a fresh clone of ds, ListDr and
    ''' DetailsDataDataRowAry set to Nothing, totals "0", all change flags and EditIndexAry cleared.
    ''' Handlers are turned off first so these resets are not taken as edits. Later handlers check
    ''' ListDr for Nothing and stop with a message.
    ''' </summary>
    Public Overrides Sub NoDataShow()
        Try
            Call setHandleOff()
            Call Me.DisplayInit()

            grpList.Enabled = False

            'データセットのクリア
            DataSet1.Dispose()
            DataSet1 = Nothing
            ' The grid is detached from the disposed DataSet1 before the new empty clone is bound.
            DirectCast(GcMultiRow1, GrapeCity.Win.MultiRow.GcMultiRow).DataSource = Nothing

            DataSet1 = ds.Clone
            DirectCast(GcMultiRow1, GrapeCity.Win.MultiRow.GcMultiRow).DataSource = DataSet1.Tables(0)

            ListDr = Nothing
            DetailsDataDataRowAry = Nothing

            GcMultiRow1.ValidateErrorCells.Clear()

            blnDataChange = False

            FlagListChange = False
            FlagDetailChange = False
            EditIndexAry.Clear()

            txtTotal1.Text = "0"
            txtTotal2.Text = "0"
            txtTotal3.Text = "0"

            btnSwitch.Enabled = False
            grpDetails.Enabled = False

            setRecButtonEnabled(False)
            setRecButtonVisible(False)
            Call setHandleOn()
        Catch ex As Exception
            MsgBox("画面の作成に失敗しました(LIST表示失敗)" & vbCrLf & ex.Message & vbCrLf & ex.StackTrace, MsgBoxStyle.Critical, Me.Text)
            Call Me.Close()
        End Try
    End Sub
#End Region

#Region "6全コントロールInput不可"
    ''' <summary>
    ''' Makes the whole trade read-only for blnDataFixation 2. Each visible header combo is hidden
    ''' and the control of the same name with "txt" in place of "cbo" is shown with the combo's
    ''' text, for example cboListColC to txtListColC. grpList must therefore hold such a control for
    ''' every visible combo. Grid button cells are disabled; every other cell becomes read-only with
    ''' a white background. Errors are rethrown with a prefix.
    ''' </summary>
    Private Sub AllControlNotInput()
        Try
            '**********************************************
            '出荷状況区分＝1AND検収ミスチェック(G/L送信済)=1
            '**********************************************
            ' List 項目 TextBox ReadOnly 且つ  BackColor White
            ' List 項目 ComboBox Visible = false
            ' List 項目 txtCombo ( Cboと同じ名称) Visible = True , ReadOnly = True, enabled = True
            ' Detail 項目 TextBox ReadOnly 且つ  BackColor White
            ' Detail 項目 ComboBox は 説明文のREPLACE
            ' Detail 項目 ComboBox ReadOnly 且つ  BackColor White

            For Each objCtl As Control In Me.grpList.Controls
                If TypeOf objCtl Is IT2CommonLib.IT2EXCtextBox Then
                    Dim viewtext As IT2CommonLib.IT2EXCtextBox = CType(objCtl, IT2CommonLib.IT2EXCtextBox)
                    ' Hidden text boxes are left alone; only the visible ones are locked and
                    ' whitened.
                    If objCtl.Visible Then
                        '◆List 項目 TextBox ReadOnly 且つ  BackColor White
                        viewtext.ReadOnly = True
                        viewtext.BackColor = Color.White
                    End If
                ElseIf TypeOf objCtl Is IT2CommonLib.IT2EXCcmbBox Then
                    If objCtl.Visible Then
                        '◆ List 項目 ComboBox Visible = false
                        objCtl.Visible = False

                        Me.grpList.Controls.Item(objCtl.Name.Replace("cbo", "txt")).Visible = True
                        Me.grpList.Controls.Item(objCtl.Name.Replace("cbo", "txt")).Text = objCtl.Text

                    End If
                End If
            Next

            '◆Detail 項目 TextBox ReadOnly 且つ  BackColor White
            For Each mrRow As GrapeCity.Win.MultiRow.Row In Me.GcMultiRow1.Rows
                For Each mrCell As GrapeCity.Win.MultiRow.Cell In mrRow.Cells
                    If TypeOf mrCell Is GrapeCity.Win.MultiRow.ButtonCell Then
                        mrCell.Enabled = False
                    Else
                        mrCell.ReadOnly = True
                        mrCell.Style.BackColor = Color.White
                    End If
                Next
            Next
        Catch ex As Exception
            Throw New Exception("全コントロール読取専用処理エラー" & vbCrLf & ex.Message)
        End Try
    End Sub
#End Region

    Public Overrides Sub setDetailShow(ByVal dataRowNo As Integer)
        Try
            ' Binds DetailsDataDataRowAry into Table1 for the current viewID. This is also how a
            ' view switch refills the grid, and that array already holds the values
            ' CellDataChanged wrote.
            scr.setGirdDataBind(GRID_NAME, DataSet1.Tables("Table1"), DetailsDataDataRowAry, viewID.ToString)

            DetailRowNo = dataRowNo

            ' An empty line array means the header has no lines. The view switch is then disabled
            ' and a warning shown.
            If DetailsDataDataRowAry.Length <= 0 Then
                btnSwitch.Enabled = False
                MsgBox("予期せぬエラーが発生しました。該当する明細情報が存在しません", MsgBoxStyle.Exclamation, Me.Text)
            Else
                btnSwitch.Enabled = True
            End If
        Catch ex As Exception
            MsgBox("画面の作成に失敗しました(Detail表示失敗)" & vbCrLf & ex.Message & vbCrLf & ex.StackTrace, MsgBoxStyle.Critical, Me.Text)
            Call Me.Close()
        End Try
    End Sub
    Private Sub btnSwitch_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSwitch.Click
        Try
            ' A switch is refused while the grid shows validation errors, because the grid is
            ' rebuilt below.
            If GcMultiRow1.ValidateError = True Then
                MsgBox("表示ページの入力項目にエラーあるため[明細表示切替]処理は行えません" & vbCrLf & "エラー箇所を修正してください", MsgBoxStyle.Exclamation, Me.Text)

                Exit Sub
            End If

            ' Views wrap around: with MaxPage 3, viewID goes 0, 1, 2, then back to 0.
            If viewID = MaxPage - 1 Then
                viewID = 0
            Else
                viewID += 1
            End If

            btnSwitch.Text = String.Format(BTN_SWITCH_TITLE, viewID + 1, MaxPage)

            DirectCast(GcMultiRow1, GrapeCity.Win.MultiRow.GcMultiRow).DataSource = Nothing

            'データセットのクリア
            DataSet1.Dispose()
            DataSet1 = Nothing

            DataSet1 = ds.Clone
            DirectCast(GcMultiRow1, GrapeCity.Win.MultiRow.GcMultiRow).DataSource = DataSet1.Tables(0)

            ' The grid is rebuilt with the template of the new view before the lines are bound
            ' again.
            Call scr.setMultiRow(GcMultiRow1, MyDefaultTemplate, DataSet1.Tables(0), Me.GRID_NAME, viewID.ToString)

            setDetailShow(0)

            ' Borders, lock state and packing buttons are applied again because the rebuilt rows
            ' start from the template.
            setMRDataGridStyle()
        Catch ex As Exception
            MsgBox("画面の作成に失敗しました(明細画面切替)" & vbCrLf & ex.Message & vbCrLf & ex.StackTrace, MsgBoxStyle.Critical, Me.Text)
            ' On failure viewID goes back to 0, so OnClosed stores the default view rather than a
            ' broken one.
            viewID = 0
            Call Me.Close()
        End Try
    End Sub

#End Region


#Region "Data Form Change"
    ''' <summary>
    ''' Hooks txtList_TextChanged to each visible, writable txtList box and each visible cboList
    ''' combo. Combos with DropDown style use TextChanged, so typed text counts; the other styles
    ''' use SelectedIndexChanged. The grid cell-change event is hooked too. setHandleOff uses the
    ''' same tests, and the two are called in pairs around every reload.
    ''' </summary>
    Private Function setHandleOn() As Boolean
        Try
            For Each objContol In grpList.Controls
                If objContol.name.ToString.IndexOf("txtList") >= 0 Then
                    Dim txtList As IT2CommonLib.IT2EXCtextBox = objContol

                    If txtList.Visible = True AndAlso txtList.ReadOnly = False Then
                        AddHandler txtList.TextChanged, AddressOf txtList_TextChanged
                    End If
                ElseIf objContol.name.ToString.IndexOf("cboList") >= 0 Then
                    If objContol.Visible = True Then
                        If CType(objContol, IT2CommonLib.IT2EXCcmbBox).DropDownStyle = ComboBoxStyle.DropDown Then
                            AddHandler CType(objContol, IT2CommonLib.IT2EXCcmbBox).TextChanged, AddressOf txtList_TextChanged
                        Else
                            AddHandler CType(objContol, IT2CommonLib.IT2EXCcmbBox).SelectedIndexChanged, AddressOf txtList_TextChanged
                        End If
                    End If
                End If
            Next

            'MultiRow にデータ変更できるよう AddHandle
            AddHandler GcMultiRow1.CellEditedFormattedValueChanged, AddressOf GcMultiRow1_CellEditedFormattedValueChanged
        Catch ex As Exception
            MsgBox(ex.Message & vbCrLf & ex.StackTrace, MsgBoxStyle.Critical, Me.Text)
        End Try
    End Function

    ''' <summary>
    ''' Detaches the handlers that setHandleOn attaches, using the same visibility, ReadOnly and
    ''' DropDownStyle tests so that each removal matches an earlier addition.
    ''' </summary>
    Private Function setHandleOff() As Boolean
        Try
            For Each objContol In grpList.Controls
                If objContol.name.ToString.IndexOf("txtList") >= 0 Then
                    Dim txtList As IT2CommonLib.IT2EXCtextBox = objContol

                    If txtList.Visible = True AndAlso txtList.ReadOnly = False Then
                        RemoveHandler txtList.TextChanged, AddressOf txtList_TextChanged
                    End If
                ElseIf objContol.name.ToString.IndexOf("cboList") >= 0 Then
                    If objContol.Visible = True Then
                        If CType(objContol, IT2CommonLib.IT2EXCcmbBox).DropDownStyle = ComboBoxStyle.DropDown Then
                            RemoveHandler CType(objContol, IT2CommonLib.IT2EXCcmbBox).TextChanged, AddressOf txtList_TextChanged
                        Else
                            RemoveHandler CType(objContol, IT2CommonLib.IT2EXCcmbBox).SelectedIndexChanged, AddressOf txtList_TextChanged
                        End If
                    End If
                End If
            Next

            'MultiRow にデータ変更できるよう removehandler
            RemoveHandler GcMultiRow1.CellEditedFormattedValueChanged, AddressOf GcMultiRow1_CellEditedFormattedValueChanged

        Catch ex As Exception
            MsgBox(ex.Message & vbCrLf & ex.StackTrace, MsgBoxStyle.Critical, Me.Text)
        End Try
    End Function

    ''' <summary>
    ''' Writes one header control's value into ListDr. The DB column and its type code are looked up
    ''' through scr by the control name, which is why sender.Name is taken as the key.
    ''' </summary>
    Private Sub txtList_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim dbCol As String = String.Empty  ' DB項目名
        Dim objValue As Object = Nothing    ' 設定値
        Dim singleCol As String = String.Empty
        Dim singleColType As Integer = 0

        Try
            ' After NoDataShow, ListDr is Nothing; the change is then dropped with a message.
            If IsNothing(ListDr) Then
                MsgBox("データが正しく取得できていません", MsgBoxStyle.Exclamation, Me.Text)
                Exit Sub
            End If

            'イベントの発生したオブジェクトよりDB項目名取得
            dbCol = sender.Name
            'DataRowの項目名を取得
            singleCol = scr.getSingleBindDBColumnName(dbCol)
            'DataSetの型を取得
            singleColType = scr.getSingleBindDBColumnType(dbCol)

            ' Type 1 stores a decimal: "" gives 0, "12.5" gives 12.5 and "abc" stays text. Type 2
            ' uses CInt, so "7.6" gives 8. Type 0, and any other code, keeps the text; another
            ' code leaves objValue as Nothing.
            Select Case singleColType
                Case 0
                    objValue = sender.text
                Case 1
                    If sender.text = Nothing Then
                        objValue = 0
                    ElseIf IsNumeric(sender.text) Then
                        objValue = CDec(sender.text)
                    Else
                        objValue = sender.text
                    End If
                Case 2
                    If IsNumeric(sender.text) Then
                        objValue = CInt(sender.text)
                    Else
                        objValue = sender.text
                    End If
            End Select

            ' For a combo text with a colon, CodeListValue replaces the converted value by the
            ' part before the first colon, e.g. "01:AAA" stores "01". Without a colon the
            ' converted value is kept. It returns False only after an exception.
            If CodeListValue(sender, objValue) = False Then
                MsgBox("コードリスト値を取得できませんでした", MsgBoxStyle.Exclamation, Me.Text)
                Exit Sub
            End If
            ListDr(singleCol) = objValue

            ' cboListColC also copies its description part into txtListColD.
            If dbCol = "cboListColC" Then
                Call cboListColC_TextChanged()
            End If

            setRecButtonEnabled(True)
            setRecButtonVisible(True)
            blnDataChange = True

            ' This marks the header for writing in SaveAs; the record buttons become visible at
            ' the same time.
            FlagListChange = True
        Catch ex As Exception
            MsgBox(ex.Message & vbCrLf & ex.StackTrace, MsgBoxStyle.Critical, Me.Text)
        End Try
    End Sub

    ''' <summary>
    ''' Cuts the text at its first colon and puts the code part into objValue. "A:B:C" has the colon
    ''' at index 1, so strItem is "B:C" and the result is "A". Text without a colon leaves objValue
    ''' unchanged.
    ''' </summary>
    Private Function CodeListValue(ByVal sender As Object, ByRef objValue As Object) As Boolean
        Dim ind As Integer
        Dim strItem As String

        Try
            ind = sender.Text.ToString.IndexOf(":")

            If ind <> -1 Then
                strItem = sender.Text.Substring(ind + 1)

                objValue = sender.Text.Replace(":" & strItem, "")
            End If

            Return True
        Catch ex As Exception
            MsgBox(ex.Message & vbCrLf & ex.StackTrace, MsgBoxStyle.Critical, Me.Text)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Returns the part before the first colon on a plain string: "01:AAA" gives "01", and "AAA" is
    ''' returned as is. After an error it shows a message and returns "".
    ''' </summary>
    Private Function CodeListValue_String(ByVal tmpItem As String) As String
        Dim ind As Integer
        Dim strItem As String

        Try
            ind = tmpItem.IndexOf(":")

            If ind <> -1 Then
                strItem = tmpItem.Substring(ind + 1)

                Return tmpItem.Replace(":" & strItem, "")
            Else
                Return tmpItem
            End If
        Catch ex As Exception
            MsgBox(ex.Message & vbCrLf & ex.StackTrace, MsgBoxStyle.Critical, Me.Text)
            Return String.Empty
        End Try
    End Function

    ''' <summary>
    ''' Looks up the trade in the "grpListFixed" group by the trimmed cboKeyNo text plus KeyNo's
    ''' where clause. It returns 1 when any row comes back, and -1 when none does or on error. In
    ''' DispayMode 0 it first reloads KeyNo from ListDr, so ListDr must already be loaded.
    ''' </summary>
    Private Function checkShipFix() As Integer
        Try

            Dim hashWhere As New IT2CommonLib.IT2EXHashTable
            Dim detailRow() As System.Data.DataRow = Nothing

            If DispayMode = 0 Then
                KeyNo = ListDr(scr.getSingleBindDBColumnName(Me.grpWhere.Name))
            End If

            hashWhere.Add(scr.getSingleBindDBColumnName("cboKeyNo"), cboKeyNo.Text.Trim())

            If Not IsNothing(KeyNo) Then
                scr.setSingleBindDBWhere(Me.grpWhere.Name, KeyNo, hashWhere)
            End If

            scr.setSingleDBData("grpListFixed", hashWhere)

            scr.getSingleDBDataRowAry(detailRow, "grpListFixed", hashWhere)

            'データ取得できなければ
            If detailRow.Length = 0 Then
                Return -1 '更新されていない
            End If

            Return 1 'すでに更新されている(保留データなら再度処理可能)

        Catch ex As Exception
            MsgBox(ex.Message & vbCrLf & ex.StackTrace, MsgBoxStyle.Critical, Me.Text)
            Return -1
        End Try

    End Function

    ''' <summary>
    ''' Same lookup against "grpListShipTrans", with 1 for found and -1 for none or error. Unlike
    ''' checkShipFix it does not refresh KeyNo from ListDr, so it uses the value left by the
    ''' constructor or by an earlier checkShipFix call.
    ''' </summary>
    Private Function checkShipTrans() As Integer
        Try

            Dim hashWhere As New IT2CommonLib.IT2EXHashTable
            Dim detailRow() As System.Data.DataRow = Nothing

            hashWhere.Add(scr.getSingleBindDBColumnName("cboKeyNo"), cboKeyNo.Text.Trim())

            If Not IsNothing(KeyNo) Then
                scr.setSingleBindDBWhere(Me.grpWhere.Name, KeyNo, hashWhere)
            End If

            scr.setSingleDBData("grpListShipTrans", hashWhere)

            scr.getSingleDBDataRowAry(detailRow, "grpListShipTrans", hashWhere)

            'データ取得できなければ
            If detailRow.Length = 0 Then
                Return -1   '更新されていない
            End If

            Return 1 'すでに更新されている

        Catch ex As Exception
            MsgBox(ex.Message & vbCrLf & ex.StackTrace, MsgBoxStyle.Critical, Me.Text)
            Return -1
        End Try
    End Function

    ''' <summary>
    ''' Counts rows in ComboMakeDataDrAry whose key column equals the trimmed key text. Two or more
    ''' matches show a message asking to narrow the filters and return False. One or zero matches
    ''' return True. Any exception, including a loop over a Nothing array, ends in False.
    ''' </summary>
    Private Function checkTradeNoData() As Boolean
        Try
            Dim sTWK_CD As String = cboKeyNo.Text.Trim()
            Dim _intCount As Integer = 0
            For Each _t_drRow As DataRow In Me.ComboMakeDataDrAry
                If sTWK_CD = _t_drRow(scr.getSingleBindDBColumnName("cboKeyNo")) Then
                    _intCount = _intCount + 1
                End If
            Next

            If 1 < _intCount Then
                MsgBox(Me.lblKeyNo.Text & "[" & sTWK_CD & "]が" & _intCount & "データ存在します。" & vbCrLf & _
                       Me.grpWhere.Text & "で対象データの条件で絞込みを実施後に" & Me.lblKeyNo.Text & "を選択してください。", MsgBoxStyle.Exclamation, "複数取引番号データチェック")
                Return False
            End If

            Return True
        Catch ex As Exception
        End Try
        Return False
    End Function

    ''' <summary>
    ''' Each of the four filter combos gets MySorted(1) when its TextMode is 2 and MySorted(0)
    ''' otherwise.
    ''' </summary>
    Private Sub CboSort()
        If Me.cboWhere1.TextMode = 2 Then
            Me.cboWhere1.MySorted(1)
        Else
            Me.cboWhere1.MySorted(0)
        End If

        If Me.cboWhere2.TextMode = 2 Then
            Me.cboWhere2.MySorted(1)
        Else
            Me.cboWhere2.MySorted(0)
        End If

        If Me.cboWhere3.TextMode = 2 Then
            Me.cboWhere3.MySorted(1)
        Else
            Me.cboWhere3.MySorted(0)
        End If

        If Me.cboWhere4.TextMode = 2 Then
            Me.cboWhere4.MySorted(1)
        Else
            Me.cboWhere4.MySorted(0)
        End If
    End Sub


#End Region

#Region "combo setting"
    ''' <summary>
    ''' When DataNextEditCheck returns False, the combo goes back to its stored index with handlers
    ''' off, so the revert does not run this method again.
    ''' </summary>
    Public Overrides Sub WhereComboChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        grpWhere.Focus()
        Try
            Dim tCombo As IT2CommonLib.IT2EXCcmbBox = sender
            If DataNextEditCheck() = False Then
                Call setWhereComboHandle(False)

                tCombo.SelectedIndex = Integer.Parse(HashCboIndex.Item(tCombo.Name))

                Call setWhereComboHandle(True)

            Else
                'Where  cbo 　→　変更フラグ　TRUE
                Call setKeyNoComboHandle(False)

                cboKeyNo.Text = ""
                cboKeyNo.SelectedIndex = -1

                Call NoDataShow()

                Dim hashWhere As IT2CommonLib.IT2EXHashTable = scr.getComboSQLWhere(grpWhere.Name)
                Call scr.getGroupDBDataRowArray(ComboMakeDataDrAry, grpWhere.Name, hashWhere)

                Call makeKeyNoCombo()

                Call setKeyNoComboHandle(True)

                If HashCboIndex.Contains(tCombo.Name) Then
                    HashCboIndex.Item(tCombo.Name) = tCombo.SelectedIndex
                End If
            End If

        Catch ex As Exception
            MsgBox("画面の作成に失敗しました" & vbCrLf & ex.Message & vbCrLf & ex.StackTrace, MsgBoxStyle.Critical, Me.Text)
        End Try
    End Sub

    ''' <summary>
    ''' When DataNextEditCheck returns False, selectKeyIndex is restored with handlers off. An empty
    ''' selection or blank text empties the screen.
    ''' </summary>
    Public Overrides Sub KeyNoComboChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        grpWhere.Focus()
        Try
            If DataNextEditCheck() = False Then
                Call setKeyNoComboHandle(False)

                cboKeyNo.SelectedIndex = selectKeyIndex

                Call setKeyNoComboHandle(True)
            Else
                If cboKeyNo.SelectedIndex < 0 Or cboKeyNo.Text.Trim() = "" Then
                    Me.NoDataShow()
                Else
                    '2009/04/16 両方の「検収入力」で対象データが１件であることのチェックを行う
                    If False = checkTradeNoData() Then
                        Me.NoDataShow()
                        Exit Sub
                    End If

                    ' DataSet1 is replaced by a fresh clone of ds and the grid rebuilt for the
                    ' current viewID, so no lines of the previous trade remain before
                    ' setDisplayShow loads the new one.
                    DataSet1.Dispose()
                    DataSet1 = Nothing
                    DirectCast(GcMultiRow1, GrapeCity.Win.MultiRow.GcMultiRow).DataSource = Nothing

                    DataSet1 = ds.Clone
                    DirectCast(GcMultiRow1, GrapeCity.Win.MultiRow.GcMultiRow).DataSource = DataSet1.Tables(0)

                    scr.setMultiRow(GcMultiRow1, MyDefaultTemplate, DataSet1.Tables(0), Me.GRID_NAME, viewID.ToString)

                    Call setDisplayShow()
                End If

                Call setBackNextButton()

                ' The selection is stored after both an empty selection and a successful load, and
                ' becomes the restore point for the next refused change.
                selectKeyIndex = cboKeyNo.SelectedIndex
            End If

        Catch ex As Exception
            MsgBox("画面の作成に失敗しました" & vbCrLf & ex.Message & vbCrLf & ex.StackTrace, MsgBoxStyle.Critical, Me.Text)
        End Try
    End Sub

    Private Sub cboListColC_TextChanged()
        Try
            ' "01:AAA" puts "AAA" into txtListColD; text without a colon leaves txtListColD
            ' unchanged.
            Dim ind As Integer = cboListColC.Text.ToString.IndexOf(":")
            If ind <> -1 Then
                txtListColD.Text = cboListColC.Text.Substring(ind + 1)
            End If
        Catch ex As Exception
            MsgBox("画面の作成に失敗しました(ヘッダCOMBO紐付け項目表示失敗)" & vbCrLf & ex.Message & vbCrLf & ex.StackTrace, MsgBoxStyle.Critical, Me.Text)
        End Try
    End Sub

    Public Overrides Sub makeKeyNoCombo()
        Try
            Dim newDrAry() As DataRow = Nothing

            ''**************************************************
            ''2009/04/16 両方に共通データのみコンボ表示する修正
            ''**************************************************
            If DispayMode = 0 AndAlso (ComboMakeDataDrAry IsNot Nothing AndAlso ComboMakeDataDrAry.Length <> 0) Then
                Dim count As Integer = 0
                For Each dr As DataRow In ComboMakeDataDrAry
                    If Info.CHAIN_MODE = 18001 Then
                        '出荷指示(18001)の場合・2013/5/29追加
                        If Not IsDBNull(dr(scr.getExtraValue("RECV_DATE"))) AndAlso
                        IsDBNull(dr(scr.getExtraValue("SHIPTRANS_DATE"))) AndAlso
                        IsDBNull(dr(scr.getExtraValue("SHIPFIX_DATE"))) Then
                            ReDim Preserve newDrAry(count)
                            newDrAry(count) = dr
                            count += 1
                        End If
                    Else
                        '検収(23001)の場合
                        If Not IsDBNull(dr(scr.getExtraValue("RECV_DATE"))) AndAlso
                        IsDBNull(dr(scr.getExtraValue("SHIPTRANS_DATE"))) Then
                            ReDim Preserve newDrAry(count)
                            newDrAry(count) = dr
                            count += 1
                        End If
                    End If
                Next

                ComboMakeDataDrAry = newDrAry
            End If

            ' On an empty result the first call after MakeInitDisplay stays silent and turns
            ' blnNoMsg on; later calls show the no-data message. Either way the key combo is
            ' cleared, back/next disabled and the screen emptied.
            If ComboMakeDataDrAry Is Nothing OrElse ComboMakeDataDrAry.Length = 0 Then
                If blnNoMsg Then
                    MsgBox("該当データがありません", MsgBoxStyle.Information, Me.Text)
                Else
                    blnNoMsg = True
                End If

                cboKeyNo.Items.Clear()
                cboKeyNo.Text = String.Empty

                setBackNextButtonEnabled(False)

                '検収ビス3558(トレード番号コンボが　fixed から　編集可　に変更)
                Call NoDataShow()

                Exit Sub
            End If

            ' The key combo is filled from the kept rows with blank text, so nothing is selected
            ' until the user picks a key.
            scr.setComboBoxItemFromDataRow(ComboMakeDataDrAry, cboKeyNo, False)
            cboKeyNo.Text = String.Empty

        Catch ex As Exception
            MsgBox("画面の作成に失敗しました" & vbCrLf & ex.Message & vbCrLf & ex.StackTrace, MsgBoxStyle.Critical, Me.Text)
            Call Me.Close()
        End Try
    End Sub

    Public Overrides Sub makeWhereCombo()
        Try
            ' Filter rows are loaded without a where clause, then in DispayMode 0 narrowed to
            ' received, not-yet-sent rows. There is no CHAIN_MODE 18001 rule here. An empty result
            ' leaves the filter combos as they were.
            scr.getGroupDBDataRowArray(ComboMakeDataDrAry, grpWhere.Name)

            Dim newDrAry() As DataRow = Nothing
            If DispayMode = 0 AndAlso _
                (ComboMakeDataDrAry IsNot Nothing AndAlso ComboMakeDataDrAry.Length <> 0) Then

                Dim count As Integer = 0
                For Each dr As DataRow In ComboMakeDataDrAry
                    If Not IsDBNull(dr(scr.getExtraValue("RECV_DATE"))) AndAlso IsDBNull(dr(scr.getExtraValue("SHIPTRANS_DATE"))) Then
                        ReDim Preserve newDrAry(count)
                        newDrAry(count) = dr

                        count += 1
                    End If
                Next
                ComboMakeDataDrAry = newDrAry
            End If

            If ComboMakeDataDrAry IsNot Nothing AndAlso ComboMakeDataDrAry.Length <> 0 Then
                scr.setComboBoxItemFromDataRowGroup(grpWhere.Name, ComboMakeDataDrAry)
            End If
        Catch ex As Exception
            MsgBox("画面の作成に失敗しました" & vbCrLf & ex.Message & vbCrLf & ex.StackTrace, MsgBoxStyle.Critical, Me.Text)
        End Try
    End Sub
#End Region

#Region "Detail Function"

    Private Sub GcMultiRow1_CellEditedFormattedValueChanged(ByVal sender As Object, ByVal e As GrapeCity.Win.MultiRow.CellEditedFormattedValueChangedEventArgs)
        Try
            ' Runs for each edited-value change of a cell. The refresh makes values written into
            ' DataSet1 rows, such as derived quantities and amounts, show at once.
            CellDataChanged(e.RowIndex, e.CellName)

            DirectCast(Me.GcMultiRow1, Control).Refresh()
        Catch ex As Exception
            MsgBox("データの更新に失敗しました" & vbCrLf & ex.Message & vbCrLf & ex.StackTrace, MsgBoxStyle.Critical, Me.Text)
        End Try
    End Sub

    ''' <summary>
    ''' Dr and dsRow are taken by the same RowIndex, so DetailsDataDataRowAry, the rows of
    ''' DataSet1.Tables(0) and the grid rows must share one order.
    ''' </summary>
    Private Sub CellDataChanged(ByVal RowIndex As Integer, ByVal CellName As String)
        Try
            Dim columnNo As Integer = 0
            Dim dbCol As String = String.Empty  ' DB項目名

            Dim itemValue As String = String.Empty

            Dim dbType As Integer = 0

            Dim Dr As DataRow = DetailsDataDataRowAry(RowIndex)
            Dim dsRow As DataRow = DataSet1.Tables(0).Rows(RowIndex)

            If TypeOf Me.GcMultiRow1.CurrentCell Is GrapeCity.Win.MultiRow.ComboBoxCell Then
                '**************************************
                'ComboBoxCell            コンボボックス
                '**************************************
                columnNo = Me.GetIntegerItem(Replace(CellName, "Cbo_Cell", ""))
                ' The column number is the cell name's suffix, "Cbo_Cell7" giving 7. The lookup
                ' with 1 supplies the DB column name for that column in the current view; with 2
                ' it supplies the type code used below.
                dbCol = scr.getDBColInfoFromColNo(Me.GRID_NAME, columnNo, 1, viewID.ToString)
                Dim cboValue As Object = Me.GcMultiRow1.CurrentCell.EditedFormattedValue

                ' The code before the first colon is stored, "03:XYZ" giving "03"; an empty choice
                ' stores DBNull. Saving relies on EditIndexAry and editColAry, not on DataRow
                ' state.
                If Not cboValue = Nothing Then
                    Dim ret() As String = Split(cboValue, ":")

                    Dr.Item(dbCol) = ret(0)
                    Dr.AcceptChanges()
                Else
                    Dr.Item(dbCol) = DBNull.Value
                    Dr.AcceptChanges()
                End If

                If editColAry.Contains(dbCol) = False Then editColAry.Add(dbCol)
            ElseIf TypeOf Me.GcMultiRow1.CurrentCell Is GrapeCity.Win.MultiRow.TextBoxCell Then
                '**************************************
                'TextBoxCell             テキストボックス
                '**************************************
                columnNo = Me.GetIntegerItem(Replace(CellName, "Txt_Cell", ""))
                dbCol = scr.getDBColInfoFromColNo(Me.GRID_NAME, columnNo, 1, viewID.ToString)
                ' Type codes 1 and 2 are handled as numbers; every other code stores the text as
                ' typed.
                dbType = GetIntegerItem(scr.getDBColInfoFromColNo(Me.GRID_NAME, columnNo, 2, viewID.ToString))

                Dim txtData As String = ""
                If Not IsDBNull(Me.GcMultiRow1.CurrentCell.EditedFormattedValue) Then
                    txtData = Me.GcMultiRow1.CurrentCell.EditedFormattedValue
                End If

                If dbType = 1 OrElse dbType = 2 Then
                    'データが数値場合
                    '2011/12/12 検収入力のデータコンバート件
                    '■0が正しく設定されない場合の取り消し
                    If String.IsNullOrEmpty(txtData) Then
                        ' An emptied numeric cell is set to 0 in DataSet1 through its DataField
                        ' and then handled as "0", after the grid style is applied again.
                        Dim sColName As String = Me.GcMultiRow1.CurrentCell.DataField
                        Me.DataSet1.Tables(0).Rows(RowIndex).Item(sColName) = 0
                        Me.DataSet1.Tables(0).AcceptChanges()

                        Call setMRDataGridStyle()
                        txtData = "0"
                    End If

                    If Len(txtData) > 0 Then
                        '数量項目
                        If (Len(txtData) = 1 AndAlso Mid(txtData, 1, 1) = ".") Then
                            ' A lone "." is refused and the edit canceled.
                            MsgBox("入力された値は不正です", MsgBoxStyle.Exclamation, Me.Text)
                            Call Me.GcMultiRow1.CancelEdit()
                            Exit Sub
                        End If

                        ' A trailing point such as "12." returns here without storing anything or
                        ' marking a change.
                        If Mid(txtData, Len(txtData), 1) = "." Then
                            Exit Sub
                        End If

                        ' Any minus sign is refused, whether "-5" or "5-".
                        If InStr(txtData, "-", CompareMethod.Text) > 0 Then
                            MsgBox("マイナスは入力できません", MsgBoxStyle.Exclamation, Me.Text)
                            Call Me.GcMultiRow1.CancelEdit()
                            Exit Sub
                        End If
                    End If

                    ' Non-numeric text such as "1a" cancels the edit. When AutoCalcQuant refuses
                    ' an overflow, nothing below runs, so the row is not recorded as edited.
                    If Not (IsNumeric(txtData)) Then
                        '数値ではない
                        MsgBox("許可されていない文字列が入力されました" & vbCrLf & "この項目は数値のみ入力できます", MsgBoxStyle.Exclamation, Me.Text)

                        Call Me.GcMultiRow1.CancelEdit()
                        Exit Sub
                    Else
                        If (AutoCalcQuant(Dr, dsRow, dbCol, txtData)) = False Then
                            Exit Sub
                        End If
                    End If

                    ' Numeric edits change the header totals, so the header is written as well.
                    FlagListChange = True
                Else
                    '文字列の場合
                    Dr.Item(dbCol) = txtData
                    Dr.AcceptChanges()

                    If editColAry.Contains(dbCol) = False Then editColAry.Add(dbCol)
                End If
            End If

            ' The grid row's DS_COL_INDEX is the value UpdateDetail later matches against each
            ' detail row's INDEX_CHILD.
            If EditIndexAry.Contains(dsRow(DS_COL_INDEX)) = False Then
                EditIndexAry.Add(dsRow(DS_COL_INDEX))
            End If

            blnDataChange = True

            FlagDetailChange = True
            setRecButtonEnabled(True)
            setRecButtonVisible(True)

        Catch ex As Exception
            Throw New Exception("自動計算処理の失敗" & vbCrLf & ex.Message)
        End Try
    End Sub

    Private Sub EditCancel(ByVal sender As Object, ByVal e As GrapeCity.Win.MultiRow.CellEndEditEventArgs) Handles GcMultiRow1.CellEndEdit
        'セル編集キャンセル処理
        Try
            ' After a canceled edit the cell holds its old value again. Re-running CellDataChanged
            ' with cancelFlag set recomputes the derived columns from it without asking the
            ' overflow question; the flag is cleared right after.
            If e.EditCanceled = True Then
                cancelFlag = True
                CellDataChanged(e.RowIndex, e.CellName)
                cancelFlag = False
            End If
        Catch ex As Exception
            Throw New Exception("編集キャンセル処理失敗" & vbCrLf & ex.Message)
        End Try
    End Sub

    '数量入力での自動計算処理
    Private Function AutoCalcQuant( _
                                ByVal dadr As DataRow, _
                                ByVal dsdr As DataRow, _
                                ByVal dbCol As String, _
                                ByVal objValue As Object) As Boolean

        ' Recalculates one detail line after a numeric edit. dadr is the detail row addressed by
        ' column names, dsdr the grid's DataSet1 row addressed by position, and objValue the typed
        ' text. A quantity edit derives units, shortages, amounts, weight and tax. A weight edit
        ' first derives the quantity and then the same values. Unit price edits in some modes
        ' recompute only the amount. The function returns False only when an overflow is refused.
        Try
            '■Vars
            Dim NewQuant As Decimal = 0
            Dim NewNyuKUNIT As Decimal = 0
            Dim mKSURYO As Decimal = 0
            Dim mJQTY As Decimal = 0
            Dim mJURYO As Decimal = 0
            Dim STO_QUANT As Decimal = 0
            Dim STO_UNIT_QUANT As Decimal = 0
            Dim ctbShukaTAX_A As String
            Dim ctbShukaTAX_UO As Decimal
            Dim overFlowCode As Integer = 0     '業務区分別制御項目:出荷数量（小数点考慮）、出荷個数、出荷重量超過制御

            '数量項目名
            Dim GenkaPrice As String = scr.getExtraValue("AO_PRICE")           'Detail用
            Dim BaikaPrice As String = scr.getExtraValue("AS_PRICE")           'Detail用
            Dim ShippingTax As String = scr.getExtraValue("D_SHIP_ITEM_TAX")
            Dim NyuKQty As String = scr.getExtraValue("SHIP_QUANT")
            Dim JURYOQty As String = scr.getExtraValue("SHIP_WEIGHT")
            Dim OrderUNIT As String = scr.getExtraValue("SHIP_ORDER_UNIT")
            Dim NyuKUNIT As String = scr.getExtraValue("SHIP_UNIT_QUANT")

            '既存データを取得（byVal)
            mKSURYO = GetDecimalItem(objValue)

            '数値型最大＆最小桁数チェック 小数点第1位で四捨五入
            If dbCol = NyuKQty Then
                ' Quantity is rounded to 1 decimal place and weight to 3, half away from zero:
                ' 2.25 becomes 2.3.
                mKSURYO = GetDecRound(mKSURYO, 1)
            ElseIf dbCol = JURYOQty Then
                mKSURYO = GetDecRound(mKSURYO, 3)
            End If

            '発注数量(小数点考慮)
            mJQTY = GetDecimalItem(dadr(scr.getExtraValue("ORDER_QUANT")))
            '発注数量単位数量
            Dim mTQTY As Decimal = GetDecimalItem(dadr(scr.getExtraValue("ORDER_UNIT_QUANT")))
            '発注重量
            mJURYO = GetDecimalItem(dadr(scr.getExtraValue("ORDER_WEIGHT")))

            ' When txtListColJ has no bound column, the code "00" is used.
            If scr.getSingleBindDBColumnName("txtListColJ") = String.Empty Then
                ctbShukaTAX_A = "00"
            Else
                ctbShukaTAX_A = GetStringItem(ListDr(scr.getSingleBindDBColumnName("txtListColJ")))
            End If
            ' "01" picks CHAIN_OVER_ORDER_NO_MEASURE; any other value picks CHAIN_OVER_ORDER. Code
            ' 1 asks, code 2 refuses, and any other code accepts an overflow silently.
            If ctbShukaTAX_A = "01" Then
                overFlowCode = Info.CHAIN_OVER_ORDER_NO_MEASURE
            Else
                overFlowCode = Info.CHAIN_OVER_ORDER
            End If

            ' The rounded value is written into the detail row before the overflow checks run.
            dadr(dbCol) = mKSURYO

            dadr.AcceptChanges()

            Dim genka As Decimal = 0
            Dim baika As Decimal = 0
            Dim ctbZeiRate As String = String.Empty
            Dim ctbZeiRateRitsu As Decimal = 0
            Dim JWEIGHT As String
            Dim mJWEIGHT As Decimal

            genka = (GetDecimalItem(dadr(scr.getExtraValue("ORIGNL_PRICE"))))  '原単価
            baika = (GetDecimalItem(dadr(scr.getExtraValue("SELL_PRICE"))))    '売単価

            ctbZeiRate = GetStringItem(ListDr(scr.getExtraValue("TAXTYPE_CD")))       '消費税種類CODE(ヘッダ)
            ctbZeiRateRitsu = GetDecimalItem(ListDr(scr.getExtraValue("TAX_RATE")))   '税率(ヘッダ)

            JWEIGHT = GetStringItem(dadr(scr.getExtraValue("WEIGHT_CD")))             '重量区分別
            mJWEIGHT = GetDecimalItem(dadr(scr.getExtraValue("ITEM_WEIGHT")))         'NVL(QTY.ITEM_WEIGHT,0)

            If dbCol = NyuKQty Then
                ' Overflow means shipped above ordered. With an order of 30, shipping 35 leaves a
                ' shortage of 0, and shipping 25 leaves a shortage of 5.
                If (mJQTY < mKSURYO) Then
                    Select Case overFlowCode
                        Case 1
                            '数量の超過を許可するかしないか
                            If overFlag = False AndAlso cancelFlag = False Then
                                ' A Yes sets overFlag, so later runs in the same edit do not ask
                                ' again. overFlag is reset in MultiRow_CellBeginEdit. A No cancels
                                ' the edit and returns False.
                                If MsgBoxResult.No = MsgBox("出荷数量が発注数量を超過しました" & vbCrLf & "数量の超過を許可しますか？", MsgBoxStyle.YesNo + MsgBoxStyle.Question, Me.Text) Then
                                    Call Me.GcMultiRow1.CancelEdit()
                                    Return False
                                End If
                                overFlag = True
                            End If
                        Case 2
                            '数量の超過を許容しない
                            MsgBox("出荷数量が発注数量を超過しました" & vbCrLf & "数量の超過は禁止されています", MsgBoxStyle.Exclamation, Me.Text)
                            Call Me.GcMultiRow1.CancelEdit()
                            Return False
                        Case Else
                    End Select
                    STO_QUANT = 0
                Else
                    STO_QUANT = mJQTY - mKSURYO
                End If

                ' Units: shipping 25 with an order unit of 12 gives Ceiling(25/12) = 3. In
                ' CHAIN_MODE 14003 both values and the quotient are floored, giving 2. A zero
                ' quantity, or an order unit that is zero or unreadable, gives 0.
                If mKSURYO <> 0 AndAlso (GetDecimalItem(dadr(OrderUNIT), 0) <> 0) Then
                    If Info.CHAIN_MODE = 14003 Then
                        NewNyuKUNIT = Math.Floor(Math.Floor(mKSURYO) / Math.Floor(GetDecimalItem(dadr(OrderUNIT), 0)))
                    Else
                        NewNyuKUNIT = Math.Ceiling(mKSURYO / GetDecimalItem(dadr(OrderUNIT), 0))
                    End If
                Else
                    NewNyuKUNIT = 0
                End If

                '最大値チェック
                NewNyuKUNIT = calc.VerificationMaxValue(NewNyuKUNIT, Info.MAX_UNIT_QUANT)

                '取得数量に各種数量をセット
                dsdr.Item(11) = NewNyuKUNIT
                ' Derived values go to both rows: positions in dsdr for the grid, named columns in
                ' dadr for saving and totals.
                dadr(NyuKUNIT) = NewNyuKUNIT
                dsdr.Item(14) = STO_QUANT
                dadr(scr.getExtraValue("STO_QUANT")) = STO_QUANT

                ' Shortage in units: 4 ordered units and 3 shipped units give 1. When no units
                ' were ordered, or they do not exceed the shipped units, it is 0.
                If mTQTY <> 0 AndAlso mTQTY > NewNyuKUNIT Then
                    dadr(scr.getExtraValue("STO_UNIT_QUANT")) = mTQTY - NewNyuKUNIT
                Else
                    dadr(scr.getExtraValue("STO_UNIT_QUANT")) = 0
                End If

                ' The cost amount comes from the shipped quantity and unit cost, with the chain's
                ' rounding setting and upper limit, and is copied into the detail row. CHAIN_MODE
                ' 19001 skips the sell amount.
                dsdr.Item(18) = calc.GetMoneyOfCost(mKSURYO, genka, Info.CHAIN_CAL_ORIGNL_PRICE, Info.MAX_AMOUNT_ORIGNL_PRICE)
                dadr(GenkaPrice) = GetDecimalItem(dsdr(18))

                If Info.CHAIN_MODE <> 19001 Then
                    dsdr.Item(19) = calc.GetMoneyOfSalePrice(mKSURYO, baika, Info.CHAIN_CAL_SELL_PRICE, Info.MAX_AMOUNT_SELL_PRICE)
                    dadr(BaikaPrice) = GetDecimalItem(dsdr(19))
                End If

                '重量の自動計算
                dadr(JURYOQty) = calc.GetWeightFromQuant(mKSURYO, mJWEIGHT, JWEIGHT, Info.CHAIN_CAL_WEIGHT, Info.MAX_WEIGHT)
                ' Weight is derived from the quantity using the item weight and the weight code.
                dsdr.Item(9) = dadr(JURYOQty)


                '発注数量あるいは発注重量（出荷基準単位の違い）
                Dim vJVAT As Decimal = calc.GetShipmentAmountOfTax(GetDecimalItem(dsdr(18)), ctbZeiRate, ctbZeiRateRitsu, New Decimal(Info.CHAIN_TAX_RATE), Info.CHAIN_DECIMAL_TAX_CALC, Info.MAX_ITEM_TAX)
                ' Line tax is computed from the cost amount with the header's tax type code and
                ' rate, and the chain rate as well.
                dadr(ShippingTax) = vJVAT
                dadr.AcceptChanges()

            ElseIf dbCol = JURYOQty Then

                '----------------------
                '出荷重量読替最大値チェック
                '---------------------
                NewQuant = calc.GetQuantFromWeight(mKSURYO, mJWEIGHT, JWEIGHT, Info.CHAIN_CAL_QUANT, Info.MAX_QUANT)

                If mJURYO < mKSURYO Then

                    Select Case overFlowCode
                        Case 1
                            '重量の超過を許可するかしないか
                            If overFlag = False AndAlso cancelFlag = False Then
                                If MsgBoxResult.No = MsgBox("出荷重量が発注重量を超過しました" & vbCrLf & "重量の超過を許可しますか？", MsgBoxStyle.YesNo + MsgBoxStyle.Question, Me.Text) Then
                                    Call Me.GcMultiRow1.CancelEdit()
                                    Return False
                                End If
                                overFlag = True
                            End If
                        Case 2
                            '重量の超過を許容しない
                            MsgBox("出荷重量が発注重量を超過しました" & vbCrLf & "重量の超過は禁止されています", MsgBoxStyle.Exclamation, Me.Text)
                            Call Me.GcMultiRow1.CancelEdit()
                            Return False
                        Case Else
                    End Select
                    If mJQTY > NewQuant Then    '発注時入力数量
                        STO_QUANT = mJQTY - NewQuant
                    Else
                        STO_QUANT = 0
                    End If
                Else
                    If mJQTY > NewQuant Then   '発注時入力数量
                        STO_QUANT = mJQTY - NewQuant
                    Else
                        STO_QUANT = 0
                    End If
                End If

                ' The derived quantity replaces the shipped quantity in both rows, and the units
                ' below are computed from it.
                dadr(NyuKQty) = NewQuant
                dsdr.Item(8) = NewQuant

                If NewQuant <> 0 AndAlso (GetDecimalItem(dadr(OrderUNIT), 0) <> 0) Then
                    If Info.CHAIN_MODE = 14003 Then
                        NewNyuKUNIT = Math.Floor(Math.Floor(NewQuant) / Math.Floor(GetDecimalItem(dadr(OrderUNIT), 0)))
                    Else
                        NewNyuKUNIT = Math.Ceiling(NewQuant / GetDecimalItem(dadr(OrderUNIT), 0))
                    End If
                Else
                    NewNyuKUNIT = 0
                End If

                '最大値チェック
                NewNyuKUNIT = calc.VerificationMaxValue(NewNyuKUNIT, Info.MAX_UNIT_QUANT)

                dsdr.Item(11) = NewNyuKUNIT
                dadr(NyuKUNIT) = NewNyuKUNIT
                dsdr.Item(14) = STO_QUANT
                dadr(scr.getExtraValue("STO_QUANT")) = STO_QUANT

                If mTQTY <> 0 AndAlso mTQTY > NewNyuKUNIT Then
                    dadr(scr.getExtraValue("STO_UNIT_QUANT")) = mTQTY - NewNyuKUNIT
                Else
                    dadr(scr.getExtraValue("STO_UNIT_QUANT")) = 0
                End If

                ' Both amounts use the weight-based functions here, and the sell amount is set in
                ' CHAIN_MODE 19001 as well.
                dsdr.Item(18) = calc.GetMoneyOfCostFromWeight(mKSURYO, genka, JWEIGHT, Info.CHAIN_CAL_ORIGNL_PRICE, Info.MAX_AMOUNT_ORIGNL_PRICE)
                dadr(GenkaPrice) = GetDecimalItem(dsdr(18))
                dsdr.Item(19) = calc.GetMoneyOfSalePriceFromWeight(mKSURYO, baika, JWEIGHT, Info.CHAIN_CAL_SELL_PRICE, Info.MAX_AMOUNT_SELL_PRICE)
                dadr(BaikaPrice) = GetDecimalItem(dsdr(19))

                '発注数量あるいは発注重量（出荷基準単位の違い）
                Dim vJVAT As Decimal = calc.GetShipmentAmountOfTax(GetDecimalItem(dsdr(18)), ctbZeiRate, ctbZeiRateRitsu, New Decimal(Info.CHAIN_TAX_RATE), Info.CHAIN_DECIMAL_TAX_CALC, Info.MAX_ITEM_TAX)
                dadr(ShippingTax) = vJVAT

                dadr.AcceptChanges()
            ElseIf dbCol = scr.getExtraValue("ORIGNL_PRICE") Then
                ' Unit cost edits act only in CHAIN_MODE 19001 or for that one CHAIN_CODE. The
                ' cost amount is the shipped quantity at the new price, using the
                ' CHAIN_CAL_ORIGNL_PRICE_TEL rounding setting. Line tax is not recalculated in
                ' this branch.
                If Info.CHAIN_MODE = 19001 OrElse Info.CHAIN_CODE = "7000000000003" Then
                    NewQuant = GetDecimalItem(dadr(NyuKQty))
                    dsdr.Item(18) = calc.GetMoneyOfCost(NewQuant, mKSURYO, Info.CHAIN_CAL_ORIGNL_PRICE_TEL, Info.MAX_AMOUNT_ORIGNL_PRICE)
                    dadr(GenkaPrice) = GetDecimalItem(dsdr(18))
                    dadr.AcceptChanges()
                End If
            ElseIf dbCol = scr.getExtraValue("SELL_PRICE") Then
                ' Sell price edits act only for that one CHAIN_CODE, through the weight-based sell
                ' amount.
                If Info.CHAIN_CODE = "7000000000003" Then
                    NewQuant = GetDecimalItem(dadr(NyuKQty))
                    dsdr.Item(19) = calc.GetMoneyOfSalePriceFromWeight(NewQuant, mKSURYO, JWEIGHT, Info.CHAIN_CAL_SELL_PRICE, Info.MAX_AMOUNT_SELL_PRICE)
                    dadr(BaikaPrice) = GetDecimalItem(dsdr(19))
                    dadr.AcceptChanges()
                End If
            End If
            ' The grid shows its own copy of the line (DataSet1), so the ship tax is also put in
            ' its 税額 cell (column 17), as the amounts are in columns 18 and 19 and the derived
            ' 出荷数量, 出荷重量 and 出荷単位数 in columns 8, 9 and 11 above.
            dsdr.Item(17) = dadr(ShippingTax)

            ' Header totals are recomputed after every accepted numeric edit, so ListDr always
            ' matches the lines.
            Call Me.AutoCalcTotalProc()

            Return True

        Catch ex As Exception
            Throw New Exception("自動計算処理が失敗しました" & vbCrLf & ex.Message)
        End Try

    End Function

#Region "自動計算処理関数"
    'フラグの初期化処理を始めている
    Private Sub MultiRow_CellBeginEdit() Handles GcMultiRow1.CellBeginEdit
        ' Each new cell edit may ask the overflow question again.
        overFlag = False
    End Sub


#End Region

#End Region

#Region "ToolButton Function"

    Private Sub toolbtnRec_ButtonClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles toolbtnRec.ButtonClick
        Try
            ' EndEdit first passes any pending cell edit through the change handlers, so the last
            ' typed value is part of the save.
            DirectCast(GcMultiRow1, GrapeCity.Win.MultiRow.GcMultiRow).EndEdit()

            If GcMultiRow1.ValidateError = True Then
                MsgBox("入力エラーが存在します" & vbCrLf & "エラー箇所を修正してください", MsgBoxStyle.Exclamation, Me.Text)
                Exit Sub
            End If

            SaveAs()
        Catch ex As Exception
            MsgBox("データの更新に失敗しました" & vbCrLf & ex.Message & vbCrLf & ex.StackTrace, MsgBoxStyle.Critical, Me.Text)
        End Try

    End Sub

    Private Sub SaveAs()
        Try
            ' SaveAs runs in this order: change check, confirmation for fixed trades,
            ' required-field check, tax rate check, engine lookup, then header and lines in one
            ' transaction. An error is rethrown with its message only, for the caller to show.
            If blnDataChange = False Then
                MsgBox("データは変更されていません", MsgBoxStyle.Information, Me.Text)
                Exit Sub
            End If

            ' A fixed trade is saved only after the user agrees to unfix it; UpdateList then
            ' clears SHIPFIX_DATE.
            If (blnDataFixation = 1) Then
                If MsgBoxResult.No = MsgBox("出荷確定済データの変更を行うには、出荷確定解除を行なう必要があります" & vbCrLf & "出荷確定解除を行い、変更を保存しますか？", MsgBoxStyle.YesNo + MsgBoxStyle.Question, Me.Text) Then
                    Exit Sub
                End If
            End If

            Dim hashJoin As IT2CommonLib.IT2EXHashTable
            Dim MyEngine As IT2DBEngine.clsBaseEngine

            Dim strList As String = String.Empty

            Dim controlMustCheck As ArrayList = scr.checkInputMustBe(grpList.Controls)
            If controlMustCheck.Count <> 0 Then
                ' Only the first required-field message is shown.
                MsgBox(controlMustCheck(0), MsgBoxStyle.Exclamation, Me.Text)
                Exit Sub
            End If

            '入力チェック（数値）・・・後続の計算の関係上
            Dim txtwork As Decimal = 0
            ' In CHAIN_MODE 21001 an empty tax rate passes, as do "8.5" and "0". "8.55" and "8.50"
            ' fail the one-decimal rule, because a Decimal keeps the typed scale. "100" is out of
            ' range, and "abc" is not a number.
            Select Case Info.CHAIN_MODE
                Case 21001
                    '消費税率チェック
                    If Not String.IsNullOrEmpty(txtListCol2.Text.ToString) Then
                        If Decimal.TryParse(txtListCol2.Text.ToString, txtwork) Then
                            If 0 <= txtwork AndAlso Convert.ToDouble(txtwork) <= 99.9 Then

                                If txtwork.ToString.IndexOf(".") > 0 AndAlso Len(Split(txtwork.ToString, ".")(1)) >= 2 Then
                                    MsgBox("「税率」の小数桁は1桁で設定してください。", MsgBoxStyle.Exclamation, Me.Text)
                                    Exit Sub
                                End If
                            Else
                                MsgBox("「税率」は0～99.9の間で設定してください。", MsgBoxStyle.Exclamation, Me.Text)
                                Exit Sub
                            End If
                        Else
                            MsgBox("「税率」に数値以外の文字列が含まれています。", MsgBoxStyle.Exclamation, Me.Text)
                            Exit Sub
                        End If
                    End If
            End Select

            If IsNothing(Info.DBECTL) Then
                MsgBox("更新処理にてDBエラーが発生しました.", MsgBoxStyle.Exclamation, Me.Text)
                Exit Sub
            End If

            'Main EngineNameを取得
            MyEngine = Info.DBECTL.getEngine(scr.getMainDBEngineName_S(grpList.Name))

            If IsNothing(MyEngine) Then
                MsgBox("更新処理にてDBエラーが発生しました", MsgBoxStyle.Exclamation, Me.Text)
                Exit Sub
            End If

            'トランザクション開始
            MyEngine.engineTransStart()

            'List グリッド 更新
            If FlagListChange = True OrElse blnDataFixation = 1 Then
                ' The header is written when FlagListChange is set or the trade is fixed. Detail
                ' numeric edits set it so the new totals are saved.
                If UpdateList(MyEngine) = False Then
                    'ロールバック処理
                    MyEngine.engineTransRollBack()
                    MsgBox("ヘッダ更新失敗" & vbCrLf & MyEngine.ERR_MSG, MsgBoxStyle.Exclamation, Me.Text)
                    Exit Sub
                End If
            End If

            ' Lines are written in the same transaction as the header, so a line failure also
            ' rolls back the header update.
            If FlagDetailChange = True Then
                If UpdateDetail(MyEngine) = False Then
                    'ロールバック処理
                    MyEngine.engineTransRollBack()
                    MsgBox("明細更新失敗" & vbCrLf & MyEngine.ERR_MSG, MsgBoxStyle.Exclamation, Me.Text)
                    Exit Sub
                End If
            End If

            'コミット処理
            MyEngine.engineTransCommit()

            blnDataChange = False

            FlagListChange = False
            FlagDetailChange = False
            setRecButtonEnabled(False)
            setRecButtonVisible(False)
            MsgBox("保存が完了しました", MsgBoxStyle.Information, Me.Text)

            ' After saving, a fixed or read-only trade is treated as normal: the grid is rebound
            ' and styled again with blue borders and enabled groups.
            If blnDataFixation <> 0 Then
                blnDataFixation = 0

                DirectCast(GcMultiRow1, GrapeCity.Win.MultiRow.GcMultiRow).DataSource = Nothing
                DirectCast(GcMultiRow1, GrapeCity.Win.MultiRow.GcMultiRow).DataSource = DataSet1.Tables(0)

                setMRDataGridStyle()
            End If

        Catch ex As Exception
            Throw New Exception(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Builds one UPDATE for the header from ListDr over grpList, keyed by ListWHash plus the
    ''' txtDetailKey value. It returns True on success and False on any failure, after which SaveAs
    ''' rolls back.
    ''' </summary>
    Private Function UpdateList(ByRef MyEngine As IT2DBEngine.clsBaseEngine) As Boolean
        Try
            Dim hashSet As IT2CommonLib.IT2EXHashTable = Nothing
            Dim MySQL As New IT2DBEngine.clsSQLEdit
            Dim mydr As System.Data.DataRow = Nothing
            Dim strSQL As String = String.Empty
            Dim listIndexHash As IT2CommonLib.IT2EXHashTable = Nothing

            Dim hashIndex As New IT2CommonLib.IT2EXHashTable

            If IsNothing(ListDr) Then
                MsgBox("データが正しく取得できていません", MsgBoxStyle.Exclamation, Me.Text)
                ' With ListDr Nothing the function returns the default False after the message.
                Exit Function
            End If

            hashIndex = ListWHash

            scr.setSingleBindDBWhere(txtDetailKey.Name, txtDetailKey.Text, hashIndex)

            Call scr.setSingleUpdateSet(ListDr, grpList, hashSet)

            Select Case Info.CHAIN_MODE
                Case 21001
                    ' In CHAIN_MODE 21001 the tax rate comes from the text box, or is stored as
                    ' null when the box is empty. The OL_NAME_SPACE column is removed from the
                    ' update.
                    If String.IsNullOrEmpty(txtListCol2.Text.ToString) Then
                        setHashTable(hashSet, "OL_TAX_RATE", DBNull.Value)
                    Else
                        Dim tax As Decimal = Decimal.Parse(txtListCol2.Text.ToString())
                        setHashTable(hashSet, "OL_TAX_RATE", tax)
                    End If
                    hashSet.Remove("OL_NAME_SPACE")
            End Select

            If FlagDetailChange = True Then
                ' After line edits the totals are recomputed first, so the values taken from
                ' ListDr below are current.
                AutoCalcTotalProc()

                hashSet.Add(scr.getSingleBindDBColumnName(txtTotal1.Name), ListDr(scr.getSingleBindDBColumnName(txtTotal1.Name)))
                hashSet.Add(scr.getSingleBindDBColumnName(txtTotal2.Name), ListDr(scr.getSingleBindDBColumnName(txtTotal2.Name)))
                hashSet.Add(scr.getSingleBindDBColumnName(txtTotal3.Name), ListDr(scr.getSingleBindDBColumnName(txtTotal3.Name)))

                '追加項目・2013/4/10
                hashSet.Add(scr.getExtraValue("SHIP_UNITQUANT_TOTAL"), ListDr(scr.getExtraValue("SHIP_UNITQUANT_TOTAL")))
                hashSet.Add(scr.getExtraValue("SHIP_WEIGHT_TOTAL"), ListDr(scr.getExtraValue("SHIP_WEIGHT_TOTAL")))
                hashSet.Add(scr.getExtraValue("SHIP_TAX_TOTAL"), ListDr(scr.getExtraValue("SHIP_TAX_TOTAL")))
            End If

            ' The update time is stored as "yyyy/MM/dd HH:mm:ss" text taken from the local clock.
            hashSet.Add(scr.getExtraValue("L_UP_DATE"), Format(Date.Now, "yyyy/MM/dd HH:mm:ss")) '処理年月日 (１面)

            '出荷確定時なわけないので
            hashSet.Add(scr.getExtraValue("PRINT_PICK_DATE"), DBNull.Value)

            '出荷確定時なわけないので
            hashSet.Add(scr.getExtraValue("PRINT_ORDER_DATE"), DBNull.Value)
            hashSet.Add(scr.getExtraValue("INVOICE_DATE"), DBNull.Value)
            hashSet.Add(scr.getExtraValue("PRINT_TRANSLIST_DATE"), DBNull.Value)

            If blnDataFixation = 1 Then
                hashSet.Add(scr.getExtraValue("SHIPFIX_DATE"), DBNull.Value)  '出荷確定年月日
            End If

            MyEngine.makeDataRowUpdate(mydr, "ORDERSHIP_LIST_UPDATE")

            strSQL = MySQL.makeSQLUpdate(mydr, hashSet, hashIndex, listIndexHash, "")

            ' A positive result from executeSQL is treated as failure here.
            If MyEngine.executeSQL(strSQL) > 0 Then
                Return False
            End If

            Return True

        Catch ex As Exception
            MsgBox("List更新処理に失敗しました" & vbCrLf & ex.Message & vbCrLf & ex.StackTrace, MsgBoxStyle.Critical, Me.Text)
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Sums shipped quantity, cost amount, sell amount, line tax, weight and shipped units over
    ''' every line in DetailsDataDataRowAry. Each total is capped through VerificationMaxValue and
    ''' written into ListDr, and the first three are also shown in txtTotal1 to txtTotal3. The
    ''' function throws when DetailsDataDataRowAry or ListDr is Nothing.
    ''' </summary>
    Private Sub AutoCalcTotalProc()
        Try
            '数量項目名
            Dim GenkaPrice As String = scr.getExtraValue("AO_PRICE")               'Detail用
            Dim BaikaPrice As String = scr.getExtraValue("AS_PRICE")               'Detail用
            Dim ShippingTax As String = scr.getExtraValue("D_SHIP_ITEM_TAX")
            Dim NyuKQty As String = scr.getExtraValue("SHIP_QUANT")
            Dim JURYOQty As String = scr.getExtraValue("SHIP_WEIGHT")
            Dim OrderUNIT As String = scr.getExtraValue("SHIP_ORDER_UNIT")
            Dim NyuKUNIT As String = scr.getExtraValue("SHIP_UNIT_QUANT")

            Dim ctbZeiRate As String = String.Empty
            Dim ctbZeiRateRitsu As Decimal = 0

            ctbZeiRate = GetStringItem(ListDr(scr.getExtraValue("TAXTYPE_CD")))      '消費税種類CODE(ヘッダ)
            ctbZeiRateRitsu = GetDecimalItem(ListDr(scr.getExtraValue("TAX_RATE")))  '税率(ヘッダ)

            'Line Qty
            Dim mKSURYO As Decimal = 0

            'Line Qty * Money
            Dim mSHIKIN As Decimal = 0
            Dim mURYO As Decimal = 0
            Dim mZEI As Decimal = 0

            Dim mKJRYO As Decimal = 0

            Dim mNyuKUnit As Decimal = 0

            For Each dr As DataRow In DetailsDataDataRowAry

                '出荷数量
                mKSURYO = mKSURYO + GetDecimalItem(dr(NyuKQty))

                '出荷仮原価
                mSHIKIN = mSHIKIN + GetDecimalItem(dr(GenkaPrice))

                '出荷仮売価
                mURYO = mURYO + GetDecimalItem(dr(BaikaPrice))

                '出荷仮消費税額
                mZEI = mZEI + GetDecimalItem(dr(ShippingTax))

                '出荷重量
                mKJRYO = mKJRYO + GetDecimalItem(dr(JURYOQty))

                '出荷発注単位数量
                mNyuKUnit = mNyuKUnit + GetDecimalItem(dr(NyuKUNIT))

            Next

            '最大値チェック
            Select Case Info.CHAIN_CAL_QUANT_TOTAL     '数量合計計算処理アルゴリズム 0 四捨五入 1 切捨て 2 切上げ
                Case 1 : mKSURYO = Math.Floor(mKSURYO)  '切捨て
                Case 2 : mKSURYO = Math.Ceiling(mKSURYO)   '切上げ
                ' The quantity total is rounded per CHAIN_CAL_QUANT_TOTAL: 1 floors, 2 rounds up,
                ' and any other value rounds half away from zero. So 12.5 becomes 13, -12.5
                ' becomes -13 and 12.4 becomes 12.
                Case Else : mKSURYO = Fix(CDbl(mKSURYO) + 0.5 * Math.Sign(mKSURYO))   '四捨五入
            End Select
            mKSURYO = calc.VerificationMaxValue(mKSURYO, Info.MAX_QUANT_TOTAL)
            txtTotal1.Text = mKSURYO
            ListDr(scr.getSingleBindDBColumnName(txtTotal1.Name)) = mKSURYO
            '計算単位:原単価
            mSHIKIN = calc.VerificationMaxValue(mSHIKIN, Info.MAX_AMOUNT_ORIGNL_PRICE_TOTAL)
            txtTotal2.Text = mSHIKIN
            ListDr(scr.getSingleBindDBColumnName(txtTotal2.Name)) = mSHIKIN

            ' CHAIN_MODE 19001 leaves the sell total in ListDr and txtTotal3 unchanged.
            If Info.CHAIN_MODE <> 19001 Then
                '計算単位:売単価
                mURYO = calc.VerificationMaxValue(mURYO, Info.MAX_AMOUNT_SELL_PRICE_TOTAL)
                txtTotal3.Text = mURYO
                ListDr(scr.getSingleBindDBColumnName(txtTotal3.Name)) = mURYO
            End If

            '出荷重量超過
            mKJRYO = calc.VerificationMaxValue(mKJRYO, Info.MAX_UNIT_WEIGHT_TOTAL)
            ListDr(scr.getExtraValue("SHIP_WEIGHT_TOTAL")) = mKJRYO

            '出荷発注単位数量
            mNyuKUnit = calc.VerificationMaxValue(mNyuKUnit, Info.MAX_ORDERUNIT_QUANT_TOTAL)
            ListDr(scr.getExtraValue("SHIP_UNITQUANT_TOTAL")) = mNyuKUnit

            ' The tax total is computed from the cost total and the sum of line taxes, using the
            ' tax-sum rounding setting, and capped by MAX_TAX_TOTAL.
            ListDr(scr.getExtraValue("SHIP_TAX_TOTAL")) = calc.GetShipmentAmountOfTaxTotal(mSHIKIN, mZEI, ctbZeiRate, ctbZeiRateRitsu, New Decimal(Info.CHAIN_TAX_RATE), Info.CHAIN_DECIMAL_TAXSUM_CALC, Info.MAX_TAX_TOTAL)

            ListDr.AcceptChanges()

        Catch ex As Exception
            Throw New Exception("合計項目自動計算処理にてエラー" & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Writes one UPDATE for each detail row whose INDEX_CHILD is in EditIndexAry; rows not edited
    ''' are skipped. The first failure returns False and SaveAs rolls back the whole save. The
    ''' function returns True when every row succeeds, including when no row matches.
    ''' </summary>
    Private Function UpdateDetail(ByRef MyEngine As IT2DBEngine.clsBaseEngine) As Boolean
        Try
            Dim hashSet As New IT2CommonLib.IT2EXHashTable
            Dim MySQL As New IT2DBEngine.clsSQLEdit
            Dim mydr As System.Data.DataRow = Nothing
            Dim strSQL As String = String.Empty
            Dim listIndexHash As New IT2CommonLib.IT2EXHashTable
            Dim hashIndex As New IT2CommonLib.IT2EXHashTable

            If IsNothing(DetailsDataDataRowAry) Then
                MsgBox("データが正しく取得できていません", MsgBoxStyle.Exclamation, Me.Text)
                ' With DetailsDataDataRowAry Nothing the function returns the default False after
                ' the message.
                Exit Function
            End If

            hashIndex = DetailWHash

            Dim INDEX_CHILD As String = scr.getExtraValue("INDEX_CHILD")                            '子キー

            '数量項目名 (Detail用)
            Dim NyuKQty As String = scr.getExtraValue("SHIP_QUANT")                                 '出荷数量(D)
            Dim STOQty As String = scr.getExtraValue("STO_QUANT")                                   '不足数
            Dim SToUnitQty As String = scr.getExtraValue("STO_UNIT_QUANT")                          '不足単位数量
            Dim JURYOQty As String = scr.getExtraValue("SHIP_WEIGHT")                               '出荷重量(D)
            Dim OrderUNIT As String = scr.getExtraValue("SHIP_ORDER_UNIT")                           '出荷発注単位
            Dim NyuKUNIT As String = scr.getExtraValue("SHIP_UNIT_QUANT")                           '出荷発注単位数量
            '単価項目名 (Detail用)
            Dim GenkaPrice As String = scr.getExtraValue("AO_PRICE")                                'D 検収   原単価
            Dim BaikaPrice As String = scr.getExtraValue("AS_PRICE")                                'D 検収   売単価

            '消費税項目名 (Detail用)
            Dim ShippingTax As String = scr.getExtraValue("D_SHIP_ITEM_TAX")                         '消費税額

            '倉庫CD項目名 (Detail用)
            Dim STOCode As String = scr.getExtraValue("STO_CD")                                     '倉庫CD
            For Each dr As DataRow In DetailsDataDataRowAry
                If EditIndexAry.Contains(dr(INDEX_CHILD)) Then
                    ' Each row gets a new hashSet, so values from the previous row's update do not
                    ' carry over.
                    hashSet = New IT2CommonLib.IT2EXHashTable

                    '●一般データ必須項目
                    hashSet.Add(NyuKQty, dr(NyuKQty))
                    hashSet.Add(NyuKUNIT, dr(NyuKUNIT))
                    hashSet.Add(STOQty, dr(STOQty))
                    hashSet.Add(SToUnitQty, dr(SToUnitQty))
                    hashSet.Add(STOCode, dr(STOCode))
                    hashSet.Add(JURYOQty, dr(JURYOQty))

                    hashSet.Add(GenkaPrice, dr(GenkaPrice))
                    hashSet.Add(BaikaPrice, dr(BaikaPrice))
                    hashSet.Add(ShippingTax, dr(ShippingTax))

                    hashSet.Add(scr.getExtraValue("D_UP_DATE"), Format(Date.Now, "yyyy/MM/dd HH:mm:ss")) '処理年月日 (１面)

                    '協定使用のある画面はセット
                    If Info.CHAIN_MODE = 19001 Then
                        '協定発注の時
                        hashSet.Add(scr.getExtraValue("ORIGNL_PRICE"), GetDecimalItem(dr(scr.getExtraValue("ORIGNL_PRICE")))) 'D 検収   原単価
                    End If

                    If Info.CHAIN_CODE = "7000000000003" Then
                        '原単価・売単価（伝票）はSET
                        hashSet.Add(scr.getExtraValue("ORIGNL_PRICE"), GetDecimalItem(dr(scr.getExtraValue("ORIGNL_PRICE")))) 'D 検収   原単価
                        hashSet.Add(scr.getExtraValue("SELL_PRICE"), GetDecimalItem(dr(scr.getExtraValue("SELL_PRICE")))) 'D 売単価
                    End If

                    For Each str As String In editColAry
                        ' setHashTable overwrites a column that is already in the set, so an
                        ' editColAry name that matches a fixed column does not add a duplicate
                        ' key.
                        setHashTable(hashSet, str, dr(str))
                    Next

                    '削除
                    If hashIndex.Contains(INDEX_CHILD) Then
                        ' The previous row's INDEX_CHILD is removed so that each UPDATE targets
                        ' only its own line.
                        hashIndex.Remove(INDEX_CHILD)
                    End If

                    hashIndex.Add(INDEX_CHILD, dr(INDEX_CHILD))

                    MyEngine.makeDataRowUpdate(mydr, "ORDERSHIP_DETAILS_UPDATE")

                    strSQL = MySQL.makeSQLUpdate(mydr, hashSet, hashIndex, listIndexHash, "")

                    If MyEngine.executeSQL(strSQL) > 0 Then
                        Return False
                    End If
                End If
            Next

            Return True

        Catch ex As Exception
            MsgBox("Detail更新処理に失敗しました" & vbCrLf & ex.Message & vbCrLf & ex.StackTrace, MsgBoxStyle.Critical, Me.Text)
            Return False
        End Try
    End Function

    Private Sub setHashTable(ByRef setHash As IT2CommonLib.IT2EXHashTable, ByVal Key As String, ByVal value As Object)
        Try
            ' Replaces the value when Key already exists and adds it otherwise; exceptions are
            ' passed to the caller unchanged.
            If setHash.ContainsKey(Key) Then
                setHash.Item(Key) = value
            Else
                setHash.Add(Key, value)
            End If
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

#End Region

    Private Sub GcMultiRow1_CellContentClick(ByVal sender As Object, ByVal e As GrapeCity.Win.MultiRow.CellEventArgs) Handles GcMultiRow1.CellContentClick
        Try
            Dim mr As GrapeCity.Win.MultiRow.GcMultiRow = DirectCast(sender, GrapeCity.Win.MultiRow.GcMultiRow)
            If e.Scope = CellScope.Row Then
                ' Only enabled button cells in row scope react. The row's DS_COL_INDEX and the
                ' header key in txtDetailKey identify the line passed to the packing form.
                If TypeOf mr(e.RowIndex, e.CellIndex) Is GrapeCity.Win.MultiRow.ButtonCell AndAlso mr(e.RowIndex, e.CellIndex).Enabled Then
                    Dim dr As DataRow = DataSet1.Tables("Table1").Rows(e.RowIndex)
                    gotoShipPackageStyleForm(txtDetailKey.Text, dr(DS_COL_INDEX))
                End If
            End If
        Catch ex As Exception
            MsgBox("画面処理に失敗しました" & vbCrLf & ex.Message & vbCrLf & ex.StackTrace, MsgBoxStyle.Critical, Me.Text)
        End Try
    End Sub

    Private Sub gotoShipPackageStyleForm(ByVal strListIndex As String,
                                         ByVal strDetailIndex As String)
        Try
            Dim frm As New FrmV7ShipPackageStyle(Info, strListIndex, strDetailIndex, dtPackStyle)
            ' The form is enabled again after the modal dialog closes, then the dialog is
            ' disposed.
            frm.ShowDialog() : Me.Enabled = True
            frm.Dispose()
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, Me.Text)
        End Try
    End Sub

    Private Sub ExistPackStyleData()
        Try
            Dim r As GrapeCity.Win.MultiRow.Row
            Dim dr As DataRow
            Dim c As GrapeCity.Win.MultiRow.Cell
            Dim HashWhere As IT2CommonLib.IT2EXHashTable
            Dim detailsDataRowAry() As System.Data.DataRow
            ' Each row runs its own packing-style query. Rows with packing data get their packing
            ' button enabled and column 13 locked in views 0 and 1.
            For Each r In Me.GcMultiRow1.Rows
                HashWhere = New IT2CommonLib.IT2EXHashTable
                detailsDataRowAry = Nothing
                ' Each row's lookup key is the header key plus that row's DS_COL_INDEX from
                ' DataSet1, so grid rows and table rows must share one order.
                HashWhere.Add(scr.getExtraValue("SP_INDEX"), Me.txtDetailKey.Text)
                HashWhere.Add(scr.getExtraValue("SP_INDEX_CHILD"), Me.DataSet1.Tables(0).Rows(r.Index)(DS_COL_INDEX))
                Me.scr.setSingleDBData("grpPackageStyle", HashWhere)
                Me.scr.getSingleDBDataRowAry(detailsDataRowAry, "grpPackageStyle", HashWhere)
                If detailsDataRowAry.Length = 0 Then
                    '出荷梱包形態なし
                    Continue For
                End If
                ' 梱包形態のある行は荷姿ボタンで出荷梱包形態画面を開ける
                r.Cells("Btn_Cell20").Enabled = True
                For Each c In r.Cells
                    If TypeOf c Is GrapeCity.Win.MultiRow.TextBoxCell Then
                        ' "Txt_Cell13" gives 13; a suffix that is not a number gives 0 and matches
                        ' nothing.
                        Dim ColumnNo As Integer = Me.GetIntegerItem(Replace(c.Name, "Txt_Cell", ""))
                        Select Case Me.viewID
                            Case 0
                                Select Case ColumnNo
                                    Case 13
                                        'Ｐｘ
                                        If c.ReadOnly = False Then
                                            c.ReadOnly = True
                                            c.Style.BackColor = Color.White
                                        End If
                                End Select
                            Case 1
                                Select Case ColumnNo
                                    Case 13
                                        'Ｐｘ
                                        If c.ReadOnly = False Then
                                            c.ReadOnly = True
                                            c.Style.BackColor = Color.White
                                        End If
                                End Select
                        End Select
                    End If
                Next
            Next
        Catch ex As Exception
            Throw New Exception(ex.Message)
        End Try
    End Sub

#Region "XMLファイルの取得実行"

    Private Sub GetDetailSwitchXML()
        Try
            Dim drAry() As System.Data.DataRow = Nothing
            ' The first time a user and DISPLAY_ID pair is seen, "0" is written and the file
            ' saved, so getValue below always has an entry.
            If GnXml.initWriteXml Then
                GnXml.getDataRowAry(drAry, Info.USER_CODE, Me.DISPLAY_ID)
                If drAry.Length = 0 Then
                    '初期は設定値を０として登録
                    GnXml.setEditValue(Info.USER_CODE, Me.DISPLAY_ID, "0")
                    GnXml.xmlFileMake()
                End If
                drAry = Nothing
            End If

            '明細表示の値を取得/変換
            Me.viewID = GetIntegerItem(GnXml.getValue(Info.USER_CODE, Me.DISPLAY_ID))
            ' A stored view outside the current page count falls back to 0: 5 with MaxPage 3, a
            ' negative number or a non-integer value all give 0.
            If Me.viewID < 0 OrElse Me.viewID > MaxPage - 1 Then Me.viewID = 0
        Catch ex As Exception
            Throw New Exception("XMLファイル作成失敗" & vbCrLf & ex.Message)
        End Try
    End Sub

    Protected Overrides Sub OnClosed(ByVal e As System.EventArgs)
        Try
            '集計データの保存
            GnXml.setEditValue(Info.USER_CODE, Me.DISPLAY_ID, viewID.ToString)
            GnXml.xmlFileMake()
            ' Leave events are turned off on the key and filter combos and on txtListColU and
            ' txtListCol8 while the form closes.
            cboKeyNo.setLeaveEvent(False)
            cboWhere1.setLeaveEvent(False)
            cboWhere2.setLeaveEvent(False)
            cboWhere3.setLeaveEvent(False)
            cboWhere4.setLeaveEvent(False)
            '2011/12/09 検収入力仮伝票数量の取り消し
            txtListColU.setLeaveEvent(False)
            txtListCol8.setLeaveEvent(False)
        Catch ex As Exception
            MsgBox("画面設定の保存に失敗しました", MsgBoxStyle.Critical, Me.Text)
        End Try
    End Sub

#End Region

#Region "データ取得 関数"
    Private Function GetStringItem(ByVal obj As Object) As String
        Try
            ' DBNull gives "". Nothing fails in ToString and is caught, which also gives "".
            If IsDBNull(obj) Then
                Return String.Empty
            Else
                Return obj.ToString
            End If
        Catch ex As Exception
            Return String.Empty
        End Try
    End Function

    Private Function GetDecimalItem(ByVal obj As Object, Optional ByVal OverFlowDec As Decimal = 0D) As Decimal
        Try
            Dim ret As Decimal = 0D

            ' DBNull gives 0. Text that is not a decimal gives OverFlowDec: ("abc", 5) returns 5,
            ' and "12.5" returns 12.5. Nothing becomes "" through CStr, so it also returns
            ' OverFlowDec.
            If IsDBNull(obj) Then
                Return 0D
            Else
                If Decimal.TryParse(CStr(obj), ret) Then
                    Return ret
                Else
                    Return OverFlowDec
                End If
            End If
        Catch ex As Exception
            Return 0D
        End Try
    End Function

    Private Function GetIntegerItem(ByVal obj As Object) As Integer
        Try
            Dim ret As Integer = 0
            ' "12" gives 12. "12.5", "", text and DBNull all give 0, because Integer.TryParse
            ' refuses a decimal point.
            If IsDBNull(obj) Then
                Return 0
            Else
                If Integer.TryParse(CStr(obj), ret) Then
                    Return ret
                Else
                    Return 0
                End If
            End If
        Catch ex As Exception
            Return 0
        End Try
    End Function

    Private Function GetDecRound(ByVal value As Decimal, ByVal digits As Integer) As Decimal
        Try
            ' Rounds half away from zero through Double: (2.25, 1) gives Floor(22.5 + 0.5) / 10 =
            ' 2.3. (-2.25, 1) gives Ceiling(-22.5 - 0.5) / 10 = -2.3. Zero takes the second branch
            ' and stays 0.
            Dim i As Double = 10 ^ digits
            If value > 0 Then
                Return (Math.Floor(CDbl(value) * i + 0.5)) / i
            Else
                Return (Math.Ceiling(CDbl(value) * i - 0.5)) / i
            End If
        Catch ex As Exception
            Throw New Exception(ex.Message & vbCrLf & ex.StackTrace)
        End Try
    End Function
#End Region

#Region "Key設定"
    Public Overrides Sub KEY_F2_Press()
        ' F2 and F3 call MoveData with 0 and 1, and only in DispayMode 0, where the key combo is
        ' shown.
        If Me.DispayMode = 0 Then Call MoveData(0)
    End Sub

    Public Overrides Sub KEY_F3_Press()
        If Me.DispayMode = 0 Then Call MoveData(1)
    End Sub

    Public Overrides Sub KEY_F4_Press()
        Try
            ' F4 runs the header date check and the grid validation first, then saves only when
            ' blnDataChange is set. Unlike the toolbar, it shows nothing when there is no change.
            If Not Me.grpListTextBoxDateCheck() Then Exit Sub

            If GcMultiRow1.ValidateError = True Then
                MsgBox("入力エラーが存在します" & vbCrLf & "エラー箇所を修正してください", MsgBoxStyle.Exclamation, Me.Text)
                Exit Sub
            End If

            If blnDataChange Then SaveAs()
        Catch ex As Exception
            MsgBox("データの更新に失敗しました" & vbCrLf & ex.Message & vbCrLf & ex.StackTrace, MsgBoxStyle.Critical, Me.Text)
        End Try
    End Sub
#End Region

End Class
