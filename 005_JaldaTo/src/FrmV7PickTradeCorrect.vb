''' <summary>
''' Lets the user correct shipped values for the record chosen in the key combo. Each order line is
''' shown with up to five delivery destinations at a time in a MultiRow grid, and line and header
''' totals are recalculated as cells are edited. Choosing a key runs setDisplayShow, which loads the
''' header row into ListDr and pivots the per-destination detail rows into one row per line through
''' MakeDataTable. It then paints the current destination page with MakeReceiverHeader and
''' SetReceiverList. Edits go through CellDataChanged into AutoCalcQuant and AutoCalcTotal, which
''' write into DetailsDataDataRowAry and ListDr, record touched lines in EditIndexAry and set the
''' change flags that SaveAs uses to write header and lines in one transaction. Change handlers are
''' detached with setHandleOff while the code fills controls itself and reattached with setHandleOn
''' afterwards.
''' </summary>
Public Class FrmV7PickTradeCorrect

#Region "定数定義"
    ''' <summary>
    ''' Shared calculation helper used by AutoCalcQuant and AutoCalcTotal to cap values at the chain
    ''' maximums and to derive sell amounts, cost, weight, quantity from weight, and tax.
    ''' </summary>
    Private calc As New IT2CommonLib.ClsFuncCalculation

    ''' <summary>
    ''' Button captions indexed by input type code 0, 1 and 2; getInputTypeData copies the ones in
    ''' use into showBtnTitleAry and reorders them there.
    ''' </summary>
    Private BTN_CHANGE_TITLE() As String = {"バラ入力へ切替", "ケース入力へ切替", "重量入力へ切替"}
    ''' <summary>
    ''' Caption list indexed by InputViewID. After getInputTypeData reorders it, position n holds
    ''' the caption of the input type the button switches to next, so the button always names its
    ''' target.
    ''' </summary>
    Dim showBtnTitleAry As New ArrayList

    ''' <summary>
    ''' Filled by getInputTypeData: the key is a running position 0..n-1 (the InputViewID), the
    ''' value is the first view ID of that input type, and the additional info is the type code 0, 1
    ''' or 2 that SetReceiverList, CellDataChanged and AutoCalcQuant branch on.
    ''' </summary>
    Private HashInputTypeList As New IT2CommonLib.IT2EXHashTable                'Key:画面ViewID Value:入力形式(0:数量発注単位 1:発注単位数量 2:重量)

    ''' <summary>
    ''' Per-user settings file. Entry "0" holds the last view ID and entry "1" the last InputViewID;
    ''' GetDetailSwitchXML reads them and OnClosed writes them back.
    ''' </summary>
    Private GnXml As IT2CommonLib.clsGeneralXml                                 'ユーザー毎設定XML

    ''' <summary>
    ''' Empty schema copy of DataSet1 taken in OnLoad. Every grid reset clones it again so the grid
    ''' is bound to a fresh, empty table with the template's columns.
    ''' </summary>
    Private ds As New System.Data.DataSet
    Private SQLEdit As New IT2DBEngine.clsSQLEdit                               'SQL編集クラス
    ''' <summary>
    ''' True only while EditCancel reruns CellDataChanged for a cancelled edit, which makes
    ''' AutoCalcQuant skip the over-quantity confirmation for that pass.
    ''' </summary>
    Private cancelFlag As Boolean = False                                       'セルデータ変更キャンセルフラグ
    ''' <summary>
    ''' Last accepted index of the key combo; KeyNoComboChanged restores it when the user declines
    ''' to leave unsaved changes.
    ''' </summary>
    Private selectKeyIndex As Integer = 0                                       'キーコード選択時インデックス

    ''' <summary>
    ''' Last accepted SelectedIndex per where-condition combo name. MakeInitDisplay seeds each combo
    ''' with 0, and WhereComboChanged restores and updates it.
    ''' </summary>
    Private HashCboIndex As New IT2CommonLib.IT2EXHashTable                     'Where句　コンボボックスSelectIndex

    ''' <summary>
    ''' Pivot table built by MakeDataTable; getDetailData copies its rows into DetailsDataDataRowAry
    ''' and then disposes it.
    ''' </summary>
    Private dtDetailInfo As DataTable                                           '納品先別明細データテーブル

#End Region

#Region "changeYokoCalcHandle"
    ''' <summary>
    ''' Despite the prefix this is an Integer: 0 editable, 1 ship-fixed, 2 ship-sent.
    ''' setMRDataGridStyle locks the screen from it and SaveAs decides on confirmation and header
    ''' updates from it.
    ''' </summary>
    Private blnDataFixation As Integer = 0                                  '確定済データ0:未確定 1:出荷確定済2:出荷送信済

    ''' <summary>
    ''' Set when header values change through txtList_TextChanged, AllZero or AutoCalcQuant; SaveAs
    ''' runs UpdateList when this is set or the data is ship-fixed.
    ''' </summary>
    Private FlagListChange As Boolean = False
    ''' <summary>
    ''' Set by any accepted detail edit. SaveAs runs UpdateDetail only when it is True, and
    ''' UpdateList then also recomputes and writes the header totals.
    ''' </summary>
    Private FlagDetailChange As Boolean = False
    ''' <summary>
    ''' Values of the grid rows' DS_COL_INDEX column for lines edited since the last load, each
    ''' added once. UpdateDetail writes only detail rows whose line number text is contained here.
    ''' </summary>
    Private EditIndexAry As New ArrayList

    ''' <summary>
    ''' Destination master mapping code to name, loaded by getReceiverMasterData in query order;
    ''' when a code repeats, its first name is kept.
    ''' </summary>
    Private HashReceiverList As New IT2CommonLib.IT2EXHashTable
    ''' <summary>
    ''' Destinations actually shown: the master copied in order, then any extra codes met in the
    ''' detail data appended by MakeDataTable. List position n-1 always pairs with suffix n on the
    ''' per-destination detail columns.
    ''' </summary>
    Private HashDispReceiverList As New IT2CommonLib.IT2EXHashTable
#End Region

    ''' <summary>
    ''' Constructor used when a key number is passed in; KeyNo is later added to the where
    ''' conditions of checkShipFix and checkShipTrans.
    ''' </summary>
    Public Sub New(ByRef paraInfo As IT2ShareInfo.clsShareInfo, ByVal strKeyNo As String)
        MyBase.New(paraInfo, strKeyNo)

        InitializeComponent()

        'フォーム識別子の設定
        Me.DISPLAY_ID = "DISP_FrmV7PickTradeCorrect"            '仮
        '画面名設定
        Me.DISPLAY_NAME = "PickTradeCorrect"
        '画面呼び出しタイプに対応するモード設定
        Me.KeyNo = strKeyNo
    End Sub
    ''' <summary>
    ''' Constructor without a key number; KeyNo keeps whatever the base class sets.
    ''' </summary>
    Public Sub New(ByRef paraInfo As IT2ShareInfo.clsShareInfo)
        MyBase.New(paraInfo)

        InitializeComponent()

        'フォーム識別子の設定
        Me.DISPLAY_ID = "DISP_FrmV7PickTradeCorrect"            '仮
        '画面名設定
        Me.DISPLAY_NAME = "PickTradeCorrect"
    End Sub

#Region "OnLoad"
    '******************************************************************
    '　機能：フォームLoad処理
    '　引数：e       -    イベントオブジェクト
    '　機能説明：画面の初期制御を行う。
    '******************************************************************
    Protected Overrides Sub OnLoad(ByVal e As System.EventArgs)
        ' Any failure during loading shows the message with its stack trace and disposes the form
        ' instead of leaving it half-built on screen.
        Try

            'MultiRow設定

            Dim mr As GrapeCity.Win.MultiRow.Template                               'テンプレート

            '標準テンプレートの取得
            mr = New IT2ScreenCtl.mrTmpl_PickDetail()
            'テンプレート設定
            GcMultiRow1.Template = mr

            ' ds keeps the empty schema of DataSet1; NoDataShow, KeyNoComboChanged, ViewSwitch and
            ' ViewInputChange clone it to reset the grid.
            ds = DataSet1.Clone

            '画面項目定義XML読込
            Dim xml As New IT2ScreenCtl.clsScreenXml(IO.Path.Combine(Info.DIR_CHAIN_XML, Me.DISPLAY_ID & ".xml"))
            xml.readXML()

            '参照するテーブル名の取得
            Me.strSQLID = xml.getGridDBSQLID(Me.GRID_NAME)
            Me.strDBEname = xml.getGridDBEngineName(Me.GRID_NAME)

            ' Both the SQL ID and the engine name from the screen XML are required, because
            ' MakeDataTable builds and runs the detail query from them.
            If Me.strSQLID = String.Empty Or Me.strDBEname = String.Empty Then
                Throw New Exception("画面制御システムエラー[DBデータ取得][SQLID定義エラー]")
            End If

            'DBエンジン名の取得
            Me.tmpDBEngine = Me.Info.DBECTL.getEngine(Me.strDBEname)

            '画面項目定義
            MakeInitDisplay()

            xml = Nothing

        Catch ex As Exception
            MsgBox("画面の作成に失敗しました" & vbCrLf & ex.Message & vbCrLf & ex.StackTrace, MsgBoxStyle.Critical, Me.Text)
            Me.Dispose()
        End Try

    End Sub
#End Region

#Region "*** 画面制御処理 ***"

#Region "MakeInitDisplay"
    '******************************************************************
    '　機能：画面項目の定義を行う
    '　引数：なし
    '　機能説明：画面項目の定義を行う
    '******************************************************************
    Public Overrides Sub MakeInitDisplay()

        ' Initialisation order matters: list controls are collected before any grid binding, input
        ' types and MaxPage are read before the user XML because GetDetailSwitchXML checks the
        ' stored view against them, and the grid is bound only once viewID is settled.
        Try
            'For 画面制御マネージャDLL
            Me.scr = New IT2ScreenCtl.clsScreenCtl(Me.Info.DBECTL, Me.Info.CHAIN_CODE, Me.Info.USER_CODE)

            '画面項目定義XML読込
            scr.initScreen(IO.Path.Combine(Info.DIR_CHAIN_XML, Me.DISPLAY_ID & ".xml"))

            ' OEM mode swaps the icon, background and toolbar images for the OEM set.
            If Me.Info.SYSTEM_OEM_FLG = 1 Then  'OEM採用時の制御を行う
                scr.setOEMProperty(Me.Icon, Me.BackgroundImage, Me.ctlPanel)
                Me.toolBtn1.ImageList = Me.oemImageList
                Me.tbbExit.ImageIndex = 0
            End If

            'フォームタイトル設定
            Me.Text = scr.getMyTitle

            'グループボックス制御
            scr.setGroupBoxAllObjectProperty(Me.grpWhere, False)
            scr.setGroupBoxAllObjectProperty(Me.grpList, False)
            scr.setGroupBoxAllObjectProperty(Me.grpDetails, False)

            scr.setSimpleObjectProperty(Me.cboKeyNo)
            scr.setSimpleObjectProperty(Me.lblKeyNo)

            'グリッド等設定　
            Me.setComboWhereGroup()

            'リストのCollection化 ※グリッドバインド時点ではCollection化しておく必要あり
            Me.setListObject2Collection()

            'ボタンの作成
            Me.setToolButton()

            'グリッドのPageMaxを取得
            Me.MaxPage = scr.getGridMaxPage(Me.GRID_NAME)
            '入力形式を取得
            getInputTypeData()

            'ユーザー毎のxml設定取得
            Me.GnXml = Nothing
            ' The per-user switch file lives beside the chain's screen XML; GetDetailSwitchXML
            ' creates missing entries before reading them.
            Me.GnXml = New IT2CommonLib.clsGeneralXml(IO.Path.Combine(Info.DIR_CHAIN_XML, "GN_DETAIL_SWITCH.xml"))
            GetDetailSwitchXML()


            ' A single grid page needs no page button, and a single input type needs no type
            ' button.
            If Me.MaxPage <= 1 Then btnSwitch.Visible = False
            If HashInputTypeList.Count <= 1 Then Me.btnInputChange.Visible = False

            'OnLoad時の納品先ページを初期化
            Me.RecPage = 0

            '納品先Master取得
            If getReceiverMasterData() = -1 Then
                ' A failed master load only warns; MakeDataTable then builds destination columns
                ' purely from the codes it finds in the detail rows.
                MsgBox("納品先マスタ取得に失敗しました", MsgBoxStyle.Exclamation, Me.Text)
            End If

            '全てのグリッドカラムにバインドし直す
            MyDefaultTemplate = GcMultiRow1.Template
            ' MyDefaultTemplate keeps the template before any destination headers are written, so
            ' later rebinds start from the plain template.
            scr.setMultiRow(GcMultiRow1, MyDefaultTemplate, DataSet1.Tables(0), GRID_NAME, viewID.ToString)

            '表示モードによる処理 0:ポップアップ 1:画面遷移
            Select Case Me.DispayMode
                ' Opened from a detail screen: the key is fixed, so back/next buttons and where
                ' combos are hidden and the key is shown in a white text box instead of the combo.
                Case 1  '明細画面から遷移した場合
                    '明細・明細一覧遷移ボタン
                    Me.setBackNextButtonVisible(False)

                    'Where句の表示・非表示切り替え
                    Me.setCboWhereVisible(False)
                    setComboMakeDataRowAryFromListForm()
                    '明細画面から遷移した場合、グループコンボの背景色をListとする
                    Me.cboKeyNo.Visible = False
                    Me.txtKeyNo.Text = Me.cboKeyNo.Text
                    txtKeyNo.BackColor = Color.White

                ' Opened from the list: where combos and the key combo are filled, and the grid
                ' stays empty until a key is chosen.
                Case Else '一覧から遷移

                    ' blnNoMsg False lets makeKeyNoCombo swallow the "no data" message once during
                    ' this first fill.
                    Me.blnNoMsg = False
                    For Each MyControl As Windows.Forms.Control In grpWhere.Controls
                        If TypeOf MyControl Is IT2CommonLib.IT2EXCcmbBox Then
                            Me.HashCboIndex.Add(MyControl.Name, 0)
                        End If
                    Next

                    'コンボボックスへアイテムセット
                    Me.setComboMakeDataRowAry()
                    CboSort()

                    'ページング
                    Me.setBackNextButton()

                    '初期表示時は表示データがないため、開始時全てのコントロールを初期化
                    NoDataShow()

                    ' Restores the message for later empty searches even when the first fill found
                    ' rows and never reset the flag.
                    Me.blnNoMsg = True

            End Select

            'プロセス情報の書き込み(画面一覧における処理の中で一度だけ処理を行なう)
            'OnLoadのタイミングでは、親プロセスのログ出力が完了していないため、再度プロセス情報のログ出力を行う
            Info.setProcHistory(Me.Text, "画面開始", 0)

        Catch ex As Exception
            MsgBox("画面の作成に失敗しました" & vbCrLf & ex.Message & vbCrLf & ex.StackTrace, MsgBoxStyle.Critical, Me.Text)
            Me.Dispose()
        End Try
    End Sub
#End Region

#Region "setDisplayShow"
    '*******************************************************************************
    '機能：明細表示
    '引数:
    '戻値:
    '機能説明：WhereGroupComboの設定
    '*******************************************************************************
    Public Overrides Sub setDisplayShow()

        ' Rebuilds the whole screen for the current key: header row, detail rows, destination
        ' columns and fixation state. The save button stays disabled until the build has finished.
        Try
            '画面作成開始時制御を行う
            Me.toolbtnB.Enabled = False

            ' Detaches change handlers so the filling below does not count as user edits.
            setHandleOff()

            DisplayInit()
            '納品先一覧をクリア
            cboListCol2.Items.Clear()
            scr.setComboBoxItem(cboListCol2, Nothing)

            'Listデータの取得
            getListData()

            'Listデータ表示
            setListShow()

            'Detailデータの取得
            getDetailData()

            'Detailデータ表示
            setDetailShow(0)

            '納品ページ１表示
            Me.RecPage = 0
            ' With no detail rows, no destination columns are built; the detail area is disabled
            ' and its totals show 0.
            If DetailsDataDataRowAry.Length > 0 Then

                '納品先ヘッダー作成
                MakeReceiverHeader()
                '納品先リスト作成
                SetReceiverList()
                'グリッドスタイル設定
                If Info.USER_SHIPTYPE = 2 Then
                    '検品後使用しない場合
                    Me.blnDataFixation = 2
                Else
                    ' Fixation state: 1 when checkShipFix finds rows, raised to 2 when
                    ' checkShipTrans also finds rows. Both return -1 for no rows or an error,
                    ' which leaves the state at 0.
                    Me.blnDataFixation = 0
                    Dim sendFlag As Integer = checkShipFix()
                    If sendFlag > 0 Then
                        If checkShipTrans() > 0 Then
                            MsgBox("該当データは出荷送信済データです", MsgBoxStyle.Information, Me.Text)
                            Me.blnDataFixation = 2
                        Else
                            MsgBox("該当データは出荷確定済データです", MsgBoxStyle.Information, Me.Text)
                            Me.blnDataFixation = 1
                        End If
                    End If
                End If
                ' Styling comes after SetReceiverList so that read-only cells set there are
                ' combined with the fixation-based locking.
                setMRDataGridStyle()

                'Detail納品先スイッチ表示
                SetDetailListBtn(True)
            Else
                Me.toolbtnB.Enabled = True
                Me.grpDetails.Enabled = False
                'Detail納品先スイッチ非表示
                SetDetailListBtn(False)

                For Each MyControl As Windows.Forms.Control In grpDetails.Controls
                    If TypeOf MyControl Is IT2CommonLib.IT2EXCtextBox Then
                        MyControl.Text = 0
                    End If
                Next

            End If

            ' A freshly loaded key starts with no pending changes and no edited lines.
            Me.blnDataChange = False
            FlagListChange = False
            FlagDetailChange = False
            EditIndexAry.Clear()

            '登録、最新表示ボタンはEnabledをfalseとする
            setRecButtonEnabled(False)

            '登録、最新表示ボタンはVisibleをfalseとする
            setRecButtonVisible(False)

            ' Reattaches the handlers detached above; setHandleOff and setHandleOn must stay
            ' paired, or events fire twice or not at all.
            Me.setHandleOn()
        Catch ex As Exception
            MsgBox("画面の作成に失敗しました(LIST表示失敗)" & vbCrLf & ex.Message & vbCrLf & ex.StackTrace, MsgBoxStyle.Critical, Me.Text)
            Me.Close()
        End Try
    End Sub
#End Region

    ''' <summary>
    ''' Draws a border on each grid row, then applies fixation rules. State 1 with USER_SHIPTYPE 0
    ''' only changes the borders to red and stays editable; state 1 with any other ship type, and
    ''' state 2, lock all inputs and return before the list and detail groups are enabled.
    ''' </summary>
    Private Sub setMRDataGridStyle()
        Try
            Dim rowNo As Integer = 0
            Dim blue As New GrapeCity.Win.MultiRow.Border
            blue.Top = New GrapeCity.Win.MultiRow.Line(CType(6, GrapeCity.Win.MultiRow.LineStyle), Color.Blue)
            blue.Bottom = New GrapeCity.Win.MultiRow.Line(CType(6, GrapeCity.Win.MultiRow.LineStyle), Color.Blue)

            rowNo = 0
            ' Grid row n is styled for Table1 row n, so grid rows are expected to line up one to
            ' one with Table1 rows.
            For dr As Integer = 0 To DataSet1.Tables("Table1").Rows.Count - 1
                GcMultiRow1.Rows(rowNo).Border = blue
                rowNo = rowNo + 1
            Next


            If Me.blnDataFixation = 1 Then
                '出荷確定済データ
                If Info.USER_SHIPTYPE = 0 Then
                    rowNo = 0
                    For dr As Integer = 0 To DataSet1.Tables("Table1").Rows.Count - 1
                        GcMultiRow1.Rows(rowNo).Border = New GrapeCity.Win.MultiRow.Border(CType(12, GrapeCity.Win.MultiRow.LineStyle), Color.Red)
                        rowNo = rowNo + 1
                    Next

                Else
                    AllControlNotInput()
                    toolbtnB.Enabled = True
                    ' Returning here skips the enabling at the end, so a locked screen keeps
                    ' whatever enabled state the groups already had.
                    Exit Sub
                End If
            ElseIf Me.blnDataFixation = 2 Then
                '出荷送信済データ
                AllControlNotInput()
                toolbtnB.Enabled = True
                Exit Sub
            End If

            '出荷送信済データ以外
            Me.grpList.Enabled = True
            Me.grpDetails.Enabled = True
            Me.toolbtnB.Enabled = True


        Catch ex As Exception
            MsgBox("画面の作成に失敗しました(LIST表示失敗)" & vbCrLf & ex.Message & vbCrLf & ex.StackTrace, MsgBoxStyle.Critical, Me.Text)
            Me.Close()
        End Try
    End Sub

#Region "DisplayInit"
    '*******************************************************************************
    '機能：画面初期化
    '引数:
    '戻値:
    '機能説明：入力必須設定の初期化と明細部数値項目の初期化
    '*******************************************************************************
    Public Overrides Sub DisplayInit()

        ' Clears required-input marks and grid validation errors and zeroes the detail total
        ' boxes; no data is touched.
        Try

            'リスト部制御
            scr.initInputMustBe(Me.grpList.Controls)

            Me.GcMultiRow1.ValidateErrorCells.Clear()

            '明細部数値項目は「0」で初期化
            For Each MyControl As Windows.Forms.Control In grpDetails.Controls
                If TypeOf MyControl Is IT2CommonLib.IT2EXCtextBox Then
                    ' Assigning the Integer 0 to Text shows "0".
                    MyControl.Text = 0
                End If
            Next
        Catch ex As Exception
            MsgBox("画面の作成に失敗しました(LIST表示失敗)" & vbCrLf & ex.Message & vbCrLf & ex.StackTrace, MsgBoxStyle.Critical, Me.Text)
            Me.Close()
        End Try
    End Sub
#End Region

#Region "NoDataShow"
    '******************************************************************
    '　機能：明細データのない場合の処理
    '　引数：なし
    '　機能説明：明細データのない場合の処理
    '******************************************************************
    Public Overrides Sub NoDataShow()
        ' Resets to an empty screen: a fresh empty DataSet from ds, no header row or detail rows,
        ' cleared change tracking, and disabled list and detail groups.
        Try
            Me.setHandleOff()

            Me.DisplayInit()

            grpList.Enabled = False

            'MultiRow DataSet差し替え
            DataSet1.Dispose()
            DataSet1 = Nothing
            GcMultiRow1.DataSource = Nothing
            ' The grid is rebound to an empty clone of the saved schema.
            DataSet1 = ds.Clone
            GcMultiRow1.DataSource = DataSet1.Tables(0)

            '初期化
            ListDr = Nothing
            ' Later code tests these for Nothing, such as txtList_TextChanged, UpdateList,
            ' UpdateDetail and the paging methods, to refuse work when no key is loaded.
            DetailsDataDataRowAry = Nothing
            Me.blnDataChange = False

            FlagListChange = False
            FlagDetailChange = False
            EditIndexAry.Clear()

            'DtailsDataのないときは「明細追加」はできない
            grpDetails.Enabled = False

            'Detail納品先スイッチ非表示
            SetDetailListBtn(False)

            '登録、最新表示ボタンはEnabledをfalseとする
            setRecButtonEnabled(False)

            '登録、最新表示ボタンはVisibleをfalseとする
            setRecButtonVisible(False)

            setHandleOn()

        Catch ex As Exception
            MsgBox("画面の作成に失敗しました(LIST表示失敗)" & vbCrLf & ex.Message & vbCrLf & ex.StackTrace, MsgBoxStyle.Critical, Me.Text)
            Me.Close()
        End Try

    End Sub

#End Region

#Region "getDetailData"
    '*******************************************************************************
    '機能：Detailデータの取得
    '引数:
    '戻値:
    '機能説明：Detailデータの取得
    '*******************************************************************************
    Public Overrides Sub getDetailData()
        ' Builds the visible destination list, runs the detail query through MakeDataTable and
        ' keeps its rows as DetailsDataDataRowAry. RecPageMax is computed afterwards so it
        ' includes destinations appended from the data.
        Try
            Dim strSQLEdit As String = String.Empty
            Dim strHanyouKey As String = String.Empty
            Dim strJuchuuKey As String = String.Empty
            Dim strLineKey As String = String.Empty

            Dim MyDetailWhere As New IT2CommonLib.IT2EXHashTable
            Dim MySelectOrderHash As New IT2CommonLib.IT2EXHashTable
            Dim dsDetailInfo As New DataSet

            Dim WhereHash As New IT2CommonLib.IT2EXHashTable

            ' Rebuilt from the master on every load, so destinations appended for one key do not
            ' carry over to the next key.
            HashDispReceiverList = New IT2CommonLib.IT2EXHashTable

            For i As Integer = 0 To HashReceiverList.Count - 1
                If HashDispReceiverList.Contains(HashReceiverList.getKey(i)) = False Then
                    HashDispReceiverList.Add(HashReceiverList.getKey(i), HashReceiverList.getItem(i))
                End If
            Next


            ' Where conditions come from the detail key text box bound to the detail group.
            Me.scr.setSingleBindDBWhere(Me.grpDetails.Name, Me.txtDetailKey.Text, WhereHash)

            MakeDataTable(WhereHash)

            ' Five destinations per page, rounded up: 12 destinations give 3 pages, 5 give 1, and
            ' 0 give 0.
            Me.RecPageMax = Math.Ceiling(HashDispReceiverList.Count / 5)

            ' Select() with no filter returns every row in table order, the same order the grid
            ' rows are bound in.
            Me.DetailsDataDataRowAry = dtDetailInfo.Select()
            dtDetailInfo.Dispose()
            dtDetailInfo = Nothing
        Catch ex As Exception
            MsgBox("画面の作成に失敗しました(Detailデータ取得失敗)" & vbCrLf & ex.Message & vbCrLf & ex.StackTrace, MsgBoxStyle.Critical, Me.Text)
            Me.Close()
        End Try

    End Sub
#End Region

#Region "SetDetailListBtn"
    '******************************************************************
    '　機能：Detail納品先一覧用ページスイッチの制御
    '　引数：visFlag     -    True:可視化 False:非表示
    '　戻値：なし
    '******************************************************************
    Private Sub SetDetailListBtn(ByVal visFlag As Boolean)
        ' Shows the destination page controls only when there are more than five destinations.
        ' Enables the view and input buttons when visFlag is set, and refreshes both button
        ' captions.
        Try
            If HashDispReceiverList.Count > 5 AndAlso visFlag = True Then
                Me.picNext.Visible = True
                Me.picBefore.Visible = True
                Me.lblPaging.Visible = True
                Me.txtPageNow.Visible = True
                Me.txtPageMax.Visible = True
            Else
                Me.picNext.Visible = False
                Me.picBefore.Visible = False
                Me.lblPaging.Visible = False
                Me.txtPageNow.Visible = False
                Me.txtPageMax.Visible = False
            End If

            If btnSwitch.Visible = True Then
                Me.btnSwitch.Enabled = visFlag
            End If
            If btnInputChange.Visible = True Then
                Me.btnInputChange.Enabled = visFlag
            End If


            If visFlag = True AndAlso HashDispReceiverList.Count > 5 Then
                ' On the last page the next arrow is hidden, and on the first page the previous
                ' arrow; with 3 pages and RecPage 0, only the next arrow shows.
                If Me.RecPage + 1 = RecPageMax Then Me.picNext.Visible = Not visFlag
                If Me.RecPage + 1 = 1 Then Me.picBefore.Visible = Not visFlag
                Me.txtPageMax.Text = RecPageMax
                Me.txtPageNow.Text = Me.RecPage + 1
            End If
            ' The page button shows the current page and page count through BTN_SWITCH_TITLE; the
            ' input button shows the caption at InputViewID, which names the next type.
            Me.btnSwitch.Text = String.Format(BTN_SWITCH_TITLE, page, MaxPage)
            Me.btnInputChange.Text = showBtnTitleAry(InputViewID)

        Catch ex As Exception
            MsgBox("画面の作成に失敗しました" & vbCrLf & ex.Message & vbCrLf & ex.StackTrace, MsgBoxStyle.Critical, Me.Text)
        End Try
    End Sub
#End Region

#Region "AllControlNotInput"
    '******************************************************************
    '　機能：ListとDetail数量項目全てを入力不可にする処理
    '　引数：なし
    '　戻値：なし
    '******************************************************************
    Private Sub AllControlNotInput()
        ' Makes the screen read-only for fixed or sent data: header text boxes become read-only,
        ' header combos disabled, grid buttons disabled and every other grid cell read-only.
        Try
            '「出荷済データ」は、Listを非表示　Detailを読取専用とする。
            For Each mtc As System.Windows.Forms.Control In Me.grpList.Controls
                If TypeOf mtc Is IT2CommonLib.IT2EXCtextBox Then
                    With CType(mtc, IT2CommonLib.IT2EXCtextBox)
                        .ReadOnly = True
                        .BackColor = Color.White
                    End With
                ElseIf TypeOf mtc Is IT2CommonLib.IT2EXCcmbBox Then
                    With CType(mtc, IT2CommonLib.IT2EXCcmbBox)
                        .Enabled = False
                        .BackColor = Color.White
                    End With
                End If
            Next

            For Each mtRow As GrapeCity.Win.MultiRow.Row In Me.GcMultiRow1.Rows
                For Each Cell As GrapeCity.Win.MultiRow.Cell In mtRow.Cells
                    If TypeOf Cell Is GrapeCity.Win.MultiRow.ButtonCell Then
                        '特殊なコントロールなので、任意に指定する
                        With CType(Cell, GrapeCity.Win.MultiRow.ButtonCell)
                            .Enabled = False
                        End With
                    ElseIf TypeOf Cell Is GrapeCity.Win.MultiRow.TextBoxCell Then
                        '以下で数量系項目のみを対象とする処理
                        Dim CellNameNum As Integer = GetIntegerItem(Replace(Cell.Name, "Txt_Cell", ""))
                        ' Text cells numbered below 13 keep their own background, while higher
                        ' ones are painted white; both become read-only.
                        If CellNameNum < 13 Then
                            Cell.ReadOnly = True
                        Else
                            Cell.ReadOnly = True
                            Cell.Style.BackColor = Color.White
                        End If

                    Else
                        Cell.ReadOnly = True
                        Cell.Style.BackColor = Color.White
                    End If
                Next
            Next

        Catch ex As Exception
            ' Rethrown with a prefix so the caller's handler shows a single message.
            Throw New Exception("全コントロール読取専用処理エラー" & vbCrLf & ex.Message)
        End Try


    End Sub
#End Region

#Region "setListObject2Collection"
    '*******************************************************************************
    '機能：リスト部コントロールのCollection化
    '引数:
    '戻値:
    '機能説明：リスト部と計コントロールをCollectionに追加する
    '*******************************************************************************
    Public Overrides Sub setListObject2Collection()
        ' Collects the list group controls plus the five total boxes into ListObjCollection;
        ' MakeInitDisplay calls this before the grid is bound.
        Try
            scr.setCollectionInGroupBox(Me.ListObjCollection, Me.grpList)

            '計コントロールの追加
            Me.ListObjCollection.Add(Me.txtTotal1, Me.txtTotal1.Name)
            Me.ListObjCollection.Add(Me.txtTotal2, Me.txtTotal2.Name)
            Me.ListObjCollection.Add(Me.txtTotal3, Me.txtTotal3.Name)
            Me.ListObjCollection.Add(Me.txtTotal4, Me.txtTotal4.Name)
            Me.ListObjCollection.Add(Me.txtTotal5, Me.txtTotal5.Name)

        Catch ex As Exception
            MsgBox("画面の作成に失敗しました" & vbCrLf & ex.Message & vbCrLf & ex.StackTrace, MsgBoxStyle.Critical, Me.Text)
            Me.Dispose()
        End Try
    End Sub
#End Region

#Region "MakeDataTable"
    '******************************************************************
    '　機能：納品先数を使用するDataTableを作成する作成
    '　引数：WhereHash   -    検索条件
    '　機能説明：DataTableを作成する
    '******************************************************************
    Private Sub MakeDataTable(ByVal WhereHash As IT2CommonLib.IT2EXHashTable)
        ' Pivots the detail query result. Each run of consecutive rows with the same line number
        ' becomes one output row, and each destination's values go into ten columns whose names
        ' end in that destination's position number.
        Try
            Dim strSQLEdit As String = String.Empty                         'SQL編集用
            Dim hashMySelectOrder As New IT2CommonLib.IT2EXHashTable        '項目順変更ハッシュテーブル
            Dim dsTable As New DataSet                                      'データセット
            Dim DtTable As New DataTable                                    'データテーブル
            Dim hRecIndex As New IT2CommonLib.IT2EXHashTable

            dtDetailInfo = New DataTable()

            Dim DeliveryRow As System.Data.DataRow = Nothing
            ' The SQL template comes from the grid's SQL ID; any failure here aborts the whole
            ' detail load through the rethrow at the end.
            If tmpDBEngine.makeDataRowSelect(DeliveryRow, Me.strSQLID) = False Then
                Throw New Exception("画面制御システムエラー[DBデータ取得][" & tmpDBEngine.ERR_MSG & "]")
            End If

            'SQL作成
            strSQLEdit = SQLEdit.makeSQLSelect(DeliveryRow, WhereHash, hashMySelectOrder, "")
            If strSQLEdit = String.Empty Then
                Throw New Exception("画面制御システムエラー[SQL作成失敗][" & tmpDBEngine.ERR_MSG & "]")
            End If

            'SQL実行
            If tmpDBEngine.getDataDataSet(dsTable, Me.DataTBName, strSQLEdit) = False Then
                Throw New Exception("画面制御システムエラー[SQL実行失敗][" & tmpDBEngine.ERR_MSG & "]")
            End If
            '納品先指定と全納品先の集計データのテーブルを作成する

            DtTable = dsTable.Tables(Me.DataTBName)
            ' Clone copies the columns only; destination columns are appended next.
            dtDetailInfo = DtTable.Clone()

            ' Column sets for every destination already in HashDispReceiverList are created first,
            ' so suffix n matches list position n-1; hRecIndex records code to suffix.
            For colNo As Integer = 1 To HashDispReceiverList.Count

                dtDetailInfo.Columns.Add(New DataColumn(COL_REC_ORDER_QUANT & colNo, GetType(Decimal)))
                dtDetailInfo.Columns.Add(New DataColumn(COL_REC_ORDER_UNIT & colNo, GetType(Decimal)))
                dtDetailInfo.Columns.Add(New DataColumn(COL_REC_ORDER_WEIGHT & colNo, GetType(Decimal)))
                dtDetailInfo.Columns.Add(New DataColumn(COL_REC_SHIP_QUANT & colNo, GetType(Decimal)))
                dtDetailInfo.Columns.Add(New DataColumn(COL_REC_SHIP_UNIT & colNo, GetType(Decimal)))
                dtDetailInfo.Columns.Add(New DataColumn(COL_REC_SHIP_WEIGHT & colNo, GetType(Decimal)))
                dtDetailInfo.Columns.Add(New DataColumn(COL_REC_STO_QUANT & colNo, GetType(Decimal)))
                dtDetailInfo.Columns.Add(New DataColumn(COL_REC_STO_UNIT & colNo, GetType(Decimal)))
                dtDetailInfo.Columns.Add(New DataColumn(COL_REC_STO_CD & colNo, GetType(String)))
                dtDetailInfo.Columns.Add(New DataColumn(COL_REC_DELV_ASP & colNo, GetType(Decimal)))

                If hRecIndex.Contains(HashDispReceiverList.getKey(colNo - 1)) = False Then
                    hRecIndex.Add(HashDispReceiverList.getKey(colNo - 1), colNo)
                End If
            Next

            Dim OldLineNo As String = String.Empty
            Dim NewLineNo As String = String.Empty
            Dim rowNo As Integer = 0

            rowNo = 0
            For Each row As DataRow In DtTable.Rows
                NewLineNo = GetStringItem(row.Item(scr.getExtraValue(ex_LINE_NO)))

                Dim RecListNo As String = GetStringItem(row.Item(scr.getExtraValue(ex_FINL_DELV_CD)))
                Dim recListRowNo As Integer = 0

                ' A code missing from the list gets the next suffix and is appended to both
                ' lookups, keeping suffix and position in step. Example: with 3 master
                ' destinations, a new code gets suffix 4 and list index 3.
                If hRecIndex.Contains(RecListNo) = False Then
                    recListRowNo = hRecIndex.Count + 1
                    Dim RecName As String = GetStringItem(row.Item(scr.getExtraValue(ex_FINL_DELV_NAME)))

                    If HashDispReceiverList.Contains(RecListNo) = False Then
                        HashDispReceiverList.Add(RecListNo, RecName)
                    End If

                    If hRecIndex.Contains(RecListNo) = False Then
                        hRecIndex.Add(RecListNo, recListRowNo)
                    End If

                    '納品先ごとの列を追加
                    dtDetailInfo.Columns.Add(New DataColumn(COL_REC_ORDER_QUANT & recListRowNo, GetType(Decimal)))
                    dtDetailInfo.Columns.Add(New DataColumn(COL_REC_ORDER_UNIT & recListRowNo, GetType(Decimal)))
                    dtDetailInfo.Columns.Add(New DataColumn(COL_REC_ORDER_WEIGHT & recListRowNo, GetType(Decimal)))
                    dtDetailInfo.Columns.Add(New DataColumn(COL_REC_SHIP_QUANT & recListRowNo, GetType(Decimal)))
                    dtDetailInfo.Columns.Add(New DataColumn(COL_REC_SHIP_UNIT & recListRowNo, GetType(Decimal)))
                    dtDetailInfo.Columns.Add(New DataColumn(COL_REC_SHIP_WEIGHT & recListRowNo, GetType(Decimal)))
                    dtDetailInfo.Columns.Add(New DataColumn(COL_REC_STO_QUANT & recListRowNo, GetType(Decimal)))
                    dtDetailInfo.Columns.Add(New DataColumn(COL_REC_STO_UNIT & recListRowNo, GetType(Decimal)))
                    dtDetailInfo.Columns.Add(New DataColumn(COL_REC_STO_CD & recListRowNo, GetType(String)))
                    dtDetailInfo.Columns.Add(New DataColumn(COL_REC_DELV_ASP & recListRowNo, GetType(Decimal)))
                Else
                    recListRowNo = GetIntegerItem(hRecIndex.Item(RecListNo))
                End If

                ' A new output row starts only when the line number differs from the previous
                ' source row, so the query has to return rows of one line consecutively.
                If OldLineNo <> NewLineNo Then
                    dtDetailInfo.Rows.Add(row.ItemArray)
                    rowNo = rowNo + 1
                End If
                With dtDetailInfo.Rows(rowNo - 1)
                    .Item(COL_REC_ORDER_QUANT & recListRowNo) = row.Item(scr.getExtraValue(ex_DELV_ORDER_QUANT))
                    .Item(COL_REC_ORDER_UNIT & recListRowNo) = row.Item(scr.getExtraValue(ex_DELV_ORDER_UNIT_QUANT))
                    .Item(COL_REC_ORDER_WEIGHT & recListRowNo) = row.Item(scr.getExtraValue(ex_DELV_ORDER_WEIGHT))
                    .Item(COL_REC_SHIP_QUANT & recListRowNo) = row.Item(scr.getExtraValue(ex_DELV_SHIP_QUANT))
                    .Item(COL_REC_SHIP_UNIT & recListRowNo) = row.Item(scr.getExtraValue(ex_DELV_SHIP_UNIT_QUANT))
                    .Item(COL_REC_SHIP_WEIGHT & recListRowNo) = row.Item(scr.getExtraValue(ex_DELV_SHIP_WEIGHT))
                    .Item(COL_REC_STO_QUANT & recListRowNo) = row.Item(scr.getExtraValue(ex_DELV_STOCKOUT_QUANT))
                    .Item(COL_REC_STO_UNIT & recListRowNo) = row.Item(scr.getExtraValue(ex_DELV_STOCKOUT_UNIT_QUANT))
                    .Item(COL_REC_STO_CD & recListRowNo) = row.Item(scr.getExtraValue(ex_STOCKOUT_CD))
                    .Item(COL_REC_DELV_ASP & recListRowNo) = row.Item(scr.getExtraValue(ex_DELV_SHIP_AMOUNT_SELL_PRICE))
                End With

                OldLineNo = NewLineNo
            Next

            DtTable.Dispose()
            DtTable = Nothing

        Catch ex As Exception
            ' Callers get one message that names the table build.
            Throw New Exception("データテーブル作成失敗" & vbCrLf & ex.Message)
        End Try
    End Sub
#End Region

#Region "MakeReceiverHeader"
    '******************************************************************
    '　機能：納品先情報ヘッダー部を作成する
    '　引数：なし
    '　機能説明：テンプレートのヘッダーに納品先を設定する
    '******************************************************************
    Private Sub MakeReceiverHeader()
        ' Writes the destination headers for the five slots of RecPage into a clone of the current
        ' template and installs the clone, so header text is rewritten on every page change.
        Try
            Dim mrTmpl As GrapeCity.Win.MultiRow.Template
            mrTmpl = GcMultiRow1.Template.Clone()

            ' Ship-value cells start at Txt_Cell17 and repeat every 3 cells: 17, 20, 23, 26, 29.
            Dim cellno As Integer = 17

            For i As Integer = 1 To 5
                ' Zero-based list index: RecPage 1 and slot 2 give index 6, the seventh
                ' destination.
                Dim dispIndex As Integer = Me.RecPage * 5 + i - 1

                If HashDispReceiverList.Count - 1 >= dispIndex Then
                    Dim headerStr As String = HashDispReceiverList.getKey(dispIndex) & vbNewLine & HashDispReceiverList.getItem(dispIndex)

                    mrTmpl.ColumnHeaders(0).Cells("HeaderReceiverCell" & i).Value = headerStr
                    mrTmpl.ColumnHeaders(0).Cells("HeaderReceiverCell" & i).Style.Font = New System.Drawing.Font("ＭＳ ゴシック", 9)
                    mrTmpl.ColumnHeaders(0).Cells("HeaderReceiverCell" & i).Enabled = True

                    ' Filled slots accept 15 characters; empty slots lose their validators
                    ' instead.
                    DirectCast(mrTmpl.Row.Cells("Txt_Cell" & cellno), GrapeCity.Win.MultiRow.TextBoxCell).MaxLength = 15
                Else
                    mrTmpl.ColumnHeaders(0).Cells("HeaderReceiverCell" & i).Value = String.Empty
                    mrTmpl.ColumnHeaders(0).Cells("HeaderReceiverCell" & i).Enabled = False
                    mrTmpl.Row.Cells("Txt_Cell" & cellno).Validators.Clear()
                End If
                cellno = cellno + 3
            Next

            ' Installing the template changes the grid layout; callers follow with SetReceiverList
            ' to refill the values.
            GcMultiRow1.Template = mrTmpl
        Catch ex As Exception
            Throw New Exception("納品先ヘッダー作成失敗" & vbCrLf & ex.Message)
        End Try
    End Sub
#End Region

#Region "SetReceiverList"
    '******************************************************************
    '　機能：納品先情報を作成する
    '　引数：なし
    '　機能説明：納品先ごとの値をグリッドに設定する
    '******************************************************************
    Private Sub SetReceiverList()
        ' Copies the current page's five destination values from each detail row into grid columns
        ' 16 to 30. Order and ship columns are chosen by input type, and cells of destinations
        ' without an order are locked.
        Try
            '納品先１～５をRecPageに合わせて表示

            Dim qtyColName As String
            Dim upColName As String
            Dim cdColName As String

            Dim editCdComboCell As Boolean = True

            ' Type code of the active input type: 0 selects the quantity columns, 1 the unit
            ' columns and 2 the weight columns; the code column is the same for all three.
            Dim orderBase As Integer = Integer.Parse(HashInputTypeList.getAddInfo(InputViewID))

            Select Case orderBase
                Case 0  '数量発注単位
                    qtyColName = COL_REC_ORDER_QUANT
                    upColName = COL_REC_SHIP_QUANT
                    cdColName = COL_REC_STO_CD
                Case 1  '発注単位数量
                    qtyColName = COL_REC_ORDER_UNIT
                    upColName = COL_REC_SHIP_UNIT
                    cdColName = COL_REC_STO_CD
                Case 2  '重量
                    qtyColName = COL_REC_ORDER_WEIGHT
                    upColName = COL_REC_SHIP_WEIGHT
                    cdColName = COL_REC_STO_CD
            End Select

            ' The destination code cell is a combo when the template contains Cbo_Cell18 and a
            ' text cell otherwise; the branches below use the matching cell name.
            editCdComboCell = CellExist("Cbo_Cell18")


            Dim rowNo As Integer = 0
            For Each detailRow As DataRow In DetailsDataDataRowAry

                ' For slot k from 0 to 4, Column16+3k holds the order value, the next column the
                ' ship value and the one after that the code.
                Dim cellno As Integer = 16
                'リスト上表示させる納品先分が存在するか
                For i As Integer = 1 To 5
                    ' One-based destination number: RecPage 1 and slot 3 give 8, matching the
                    ' detail column suffix.
                    Dim dispIndex As Integer = Me.RecPage * 5 + i
                    ' Slots beyond the last destination are cleared and disabled in the Else
                    ' branch.
                    If HashDispReceiverList.Count >= dispIndex Then

                        Dim gridDr As DataRow = Me.DataSet1.Tables("Table1").Rows(rowNo)

                        '発注データがないセルはReadOnlyにする
                        If IsDBNull(detailRow.Item(qtyColName & dispIndex)) Then
                            ' No order for this destination on this line: zeros are shown, the
                            ' code is blanked, and the ship and code cells become read-only.
                            gridDr.Item("Column" & cellno) = 0
                            gridDr.Item("Column" & (cellno + 1)) = 0
                            gridDr.Item("Column" & (cellno + 2)) = DBNull.Value

                            Me.GcMultiRow1.Rows(rowNo).Cells("Txt_Cell" & (cellno + 1)).ReadOnly = True
                            Me.GcMultiRow1.Rows(rowNo).Cells("Txt_Cell" & (cellno + 1)).Style.BackColor = Color.White

                            If editCdComboCell = True Then
                                Me.GcMultiRow1.Rows(rowNo).Cells("Cbo_Cell" & (cellno + 2)).ReadOnly = True
                                Me.GcMultiRow1.Rows(rowNo).Cells("Cbo_Cell" & (cellno + 2)).Style.BackColor = Color.White
                            Else
                                Me.GcMultiRow1.Rows(rowNo).Cells("Txt_Cell" & (cellno + 2)).ReadOnly = True
                                Me.GcMultiRow1.Rows(rowNo).Cells("Txt_Cell" & (cellno + 2)).Style.BackColor = Color.White
                            End If
                        Else
                            gridDr.Item("Column" & (cellno)) = GetDecimalItem(detailRow.Item(qtyColName & dispIndex), 0)
                            gridDr.Item("Column" & (cellno + 1)) = GetDecimalItem(detailRow.Item(upColName & dispIndex), 0)
                            If editCdComboCell = True Then
                                ' With a combo code cell, the stored code is turned into the code
                                ' list's display text.
                                gridDr.Item("Column" & (cellno + 2)) = scr.getCodeListData(scr.getExtraValue(ex_RECLIST_CODE_LIST), GetStringItem(detailRow.Item(cdColName & dispIndex)), 11, False)
                            Else
                                gridDr.Item("Column" & (cellno + 2)) = GetStringItem(detailRow.Item(cdColName & dispIndex))
                            End If
                        End If
                    Else
                        ' A slot with no destination gets DBNull in all three columns and disabled
                        ' cells.
                        Dim gridDr As DataRow = Me.DataSet1.Tables("Table1").Rows(rowNo)

                        gridDr.Item("Column" & (cellno)) = DBNull.Value
                        gridDr.Item("Column" & (cellno + 1)) = DBNull.Value
                        gridDr.Item("Column" & (cellno + 2)) = DBNull.Value

                        Me.GcMultiRow1.Rows(rowNo).Cells("Txt_Cell" & cellno).Enabled = False
                        Me.GcMultiRow1.Rows(rowNo).Cells("Txt_Cell" & (cellno + 1)).Enabled = False
                        If editCdComboCell = True Then
                            Me.GcMultiRow1.Rows(rowNo).Cells("Cbo_Cell" & (cellno + 2)).Enabled = False
                        Else
                            Me.GcMultiRow1.Rows(rowNo).Cells("Txt_Cell" & (cellno + 2)).Enabled = False
                        End If

                    End If
                    cellno = cellno + 3
                Next
                rowNo = rowNo + 1
            Next
        Catch ex As Exception
            Throw New Exception("納品先リスト作成失敗" & vbCrLf & ex.Message)
        End Try
    End Sub
#End Region

#Region "CellExist"
    '******************************************************************
    '　機能：Column名をもつTemplate内のCellが存在するかチェック
    '　引数：strCellName    -     Cell名
    '　機能説明：Template内のcell存在チェック
    '******************************************************************
    Private Function CellExist(ByVal strCellName As String) As Boolean
        ' Linear search over the template row's cells by name; it returns False when no cell has
        ' that name.
        Try
            For i As Integer = 0 To GcMultiRow1.Template.Row.Cells.Count - 1
                If GcMultiRow1.Template.Row(i).Name = strCellName Then Return True
            Next
            Return False
        Catch ex As Exception
            Throw ex
        End Try

    End Function
#End Region

#Region "getReceiverMasterData"
    '******************************************************************
    '　機能：納品先マスタの読込み
    '　引数：なし
    '　戻値：1  納品先ありの一覧取得終了
    '　　　：0  納品先なしの一覧取得
    '　　　：-1 一覧取得失敗
    '******************************************************************
    Private Function getReceiverMasterData() As Integer
        ' Loads the destination master into HashReceiverList. It returns 1 when rows were read, 0
        ' when there were none, and -1 after showing an error.
        Try
            Dim WhereHash As New IT2CommonLib.IT2EXHashTable
            Dim RecListRows() As DataRow = Nothing

            scr.setSingleDBData("getRec_Master", WhereHash)
            scr.getSingleDBDataRowAry(RecListRows, "getRec_Master", WhereHash)

            ' With no rows the list stays as it was.
            If RecListRows.Length = 0 Then Return 0

            For Each DeliveryRow As DataRow In RecListRows
                If HashReceiverList.Contains(GetStringItem(DeliveryRow(scr.getExtraValue(ex_DELV_CD)))) = False Then
                    HashReceiverList.Add(GetStringItem(DeliveryRow(scr.getExtraValue(ex_DELV_CD))), GetStringItem(DeliveryRow(scr.getExtraValue(ex_DELV_NAME))))
                End If
            Next

            RecListRows = Nothing
            WhereHash = Nothing
            Return 1

        Catch ex As Exception
            MsgBox(ex.Message & vbCrLf & ex.StackTrace, MsgBoxStyle.Critical, Me.Text)
            Return -1
        End Try
    End Function
#End Region

#Region "setDetailShow"
    '******************************************************************
    '　機能：Detailデータの表示
    '　引数：Row    -    行数
    '******************************************************************
    Public Overrides Sub setDetailShow(ByVal dataRowNo As Integer)
        ' Binds the detail rows into Table1 for the current viewID; DetailRowNo records the
        ' requested row.
        Try
            scr.setGirdDataBind(Me.GRID_NAME, DataSet1.Tables("Table1"), DetailsDataDataRowAry, viewID.ToString)
            DetailRowNo = dataRowNo
            If DetailsDataDataRowAry.Length <= 0 Then
                MsgBox("該当する明細情報が存在しません", MsgBoxStyle.Exclamation, Me.Text)
            End If

        Catch ex As Exception
            MsgBox("画面の作成に失敗しました(Detail表示失敗)" & vbCrLf & ex.Message & vbCrLf & ex.StackTrace, MsgBoxStyle.Critical, Me.Text)
            Me.Close()

        End Try
    End Sub
#End Region

    ''' <summary>
    ''' Subscribes txtList_TextChanged to visible, editable header text boxes whose names contain
    ''' "txtList" and to visible header combos whose names contain "cboList", plus the grid edit
    ''' event. AddHandler does not guard against adding a handler twice, so each call needs a
    ''' setHandleOff before it.
    ''' </summary>
    Private Function setHandleOn() As Boolean
        Try
            For Each ctlObj As Object In Me.grpList.Controls
                ' Names are read late-bound and matched by substring, so any control name
                ' containing "txtList" counts.
                If ctlObj.name.ToString.IndexOf("txtList") >= 0 Then
                    Dim ctl As IT2CommonLib.IT2EXCtextBox = DirectCast(ctlObj, IT2CommonLib.IT2EXCtextBox)
                    If ctl.Visible = True AndAlso ctl.ReadOnly = False Then
                        AddHandler ctl.TextChanged, AddressOf Me.txtList_TextChanged
                    End If
                ElseIf ctlObj.name.ToString.IndexOf("cboList") >= 0 Then
                    Dim ctl As IT2CommonLib.IT2EXCcmbBox = DirectCast(ctlObj, IT2CommonLib.IT2EXCcmbBox)
                    If ctl.Visible = True Then
                        AddHandler DirectCast(ctl, ComboBox).SelectedIndexChanged, AddressOf Me.txtList_TextChanged
                    End If
                End If
            Next

            AddHandler GcMultiRow1.CellEditedFormattedValueChanged, AddressOf Me.GcMultiRow1_CellEditedFormattedValueChanged
        Catch ex As Exception
            MsgBox(ex.Message & vbCrLf & ex.StackTrace, MsgBoxStyle.Critical, Me.Text)
        End Try

    End Function

    ''' <summary>
    ''' Removes handlers using the same name, visibility and read-only filters as setHandleOn.
    ''' </summary>
    Private Function setHandleOff() As Boolean
        Try
            For Each ctlObj As Object In Me.grpList.Controls
                If ctlObj.name.ToString.IndexOf("txtList") >= 0 Then
                    Dim ctl As IT2CommonLib.IT2EXCtextBox = DirectCast(ctlObj, IT2CommonLib.IT2EXCtextBox)
                    If ctl.Visible = True AndAlso ctl.ReadOnly = False Then
                        RemoveHandler ctl.TextChanged, AddressOf Me.txtList_TextChanged
                    End If
                ElseIf ctlObj.name.ToString.IndexOf("cboList") >= 0 Then
                    Dim ctl As IT2CommonLib.IT2EXCcmbBox = DirectCast(ctlObj, IT2CommonLib.IT2EXCcmbBox)
                    If ctl.Visible = True Then
                        RemoveHandler DirectCast(ctl, ComboBox).SelectedIndexChanged, AddressOf Me.txtList_TextChanged
                    End If
                End If
            Next

            RemoveHandler GcMultiRow1.CellEditedFormattedValueChanged, AddressOf Me.GcMultiRow1_CellEditedFormattedValueChanged

        Catch ex As Exception
            MsgBox(ex.Message & vbCrLf & ex.StackTrace, MsgBoxStyle.Critical, Me.Text)
        End Try

    End Function

#Region "txtList_TextChanged"
    '*******************************************************************************
    '機能：リスト部の入力変更時処理
    '引数:sender  変更のあったコントロール
    '戻値:なし
    '機能説明：リスト部のデータが変更された際に保持データを更新する
    '*******************************************************************************
    Private Sub txtList_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim strControlName As String = String.Empty
        Dim objValue As Object = Nothing
        Dim strColName As String = String.Empty
        Dim intType As Integer = 0

        ' Copies a header control's edited value into the bound column of ListDr, converted by the
        ' column type, then marks the header as changed and shows the save buttons.
        Try

            If IsNothing(Me.ListDr) Then
                MsgBox("データが正しく取得できていません", MsgBoxStyle.Exclamation, Me.Text)
                Exit Sub
            End If

            '変更箇所のデータタイプ（一覧では全てNVARCHAR のため、コード変換処理は必要ない
            strControlName = sender.Name
            strColName = scr.getSingleBindDBColumnName(strControlName)
            intType = scr.getSingleBindDBColumnType(strControlName)

            Select Case intType
                ' Type 0 keeps the text; type 1 turns numbers into Decimal and empty text into 0;
                ' type 2 turns numbers into Integer. Non-numeric text in types 1 and 2 is stored
                ' as text.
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

            ' For text containing a colon, CodeListValue replaces objValue with the part before
            ' it.
            If Me.CodeListValue(sender, objValue) = False Then
                MsgBox("コードリスト値を取得できませんでした", MsgBoxStyle.Exclamation, Me.Text)
                Exit Sub
            End If

            '保持データの入れ替え
            Me.ListDr(strColName) = objValue

            '「登録」、「最新表示」ボタンを使用可能にする
            Me.setRecButtonEnabled(True)
            Me.setRecButtonVisible(True)

            Me.blnDataChange = True
            FlagListChange = True

        Catch ex As Exception
            MsgBox(ex.Message & vbCrLf & ex.StackTrace, MsgBoxStyle.Critical, Me.Text)
        End Try
    End Sub
#End Region

#Region "CodeListValue"
    '******************************************************************
    '　機能：Comboチェック判定処理
    '　引数：sender     -     呼出し元オブジェクト
    '　引数：objValue   -     処理オブジェクト
    '　機能説明：オブジェクトよりコード値を抽出する
    '******************************************************************
    Private Function CodeListValue(ByVal sender As Object, ByRef objValue As Object) As Boolean
        ' Cuts the sender's text at its first colon: "01:ABC" gives "01". Because it reads
        ' sender.Text, it replaces any earlier conversion; text without a colon leaves objValue as
        ' given.
        Try
            Dim intPos As Integer
            Dim strVal As String

            intPos = sender.Text.ToString.IndexOf(":")
            If intPos <> -1 Then
                strVal = sender.Text.Substring(intPos + 1)
                ' Replace removes the colon and everything after the first colon, so "A:B:C" gives
                ' "A".
                objValue = sender.Text.Replace(":" + strVal, "")
            End If
            Return True

        Catch ex As Exception
            MsgBox(ex.Message & vbCrLf & ex.StackTrace, MsgBoxStyle.Critical, Me.Text)
            Return False
        End Try
    End Function
#End Region

#Region "checkShipFix"
    '*******************************************************************************
    '機能：出荷確定チェック
    '引数:
    '戻値:
    '機能説明：出荷確定チェック
    '*******************************************************************************
    Private Function checkShipFix() As Integer
        Try

            ' The trimmed key combo text is the main condition; KeyNo adds where-group conditions
            ' when it is set.
            Dim WhereHash As New IT2CommonLib.IT2EXHashTable
            Dim rows() As DataRow = Nothing

            '★キーコを用意する
            WhereHash.Add(scr.getSingleBindDBColumnName("cboKeyNo"), cboKeyNo.Text.Trim())
            If IsNothing(Me.KeyNo) = False Then
                Me.scr.setSingleBindDBWhere(grpWhere.Name, Me.KeyNo, WhereHash)
            End If
            scr.setSingleDBData("grpListFixed", WhereHash)

            scr.getSingleDBDataRowAry(rows, "grpListFixed", WhereHash)
            If rows.Length = 0 Then Return -1 ' エラー終了

            Return 1

        Catch ex As Exception
            MsgBox(ex.Message & vbCrLf & ex.StackTrace, MsgBoxStyle.Critical, Me.Text)
            Return -1
        End Try
    End Function
#End Region

#Region "checkShipTrans"
    '*******************************************************************************
    '機能：送信済データの確定再開チェック
    '引数:
    '戻値:
    '機能説明：送信済データの確定再開チェック
    '*******************************************************************************
    Private Function checkShipTrans() As Integer
        ' Same pattern as checkShipFix with the "grpListShipTrans" query; setDisplayShow calls it
        ' only after checkShipFix has found rows.
        Try

            Dim WhereHash As New IT2CommonLib.IT2EXHashTable
            Dim rows() As DataRow = Nothing

            '★キーコを用意する
            WhereHash.Add(scr.getSingleBindDBColumnName("cboKeyNo"), cboKeyNo.Text.Trim())
            If IsNothing(Me.KeyNo) = False Then
                Me.scr.setSingleBindDBWhere(grpWhere.Name, Me.KeyNo, WhereHash)
            End If
            scr.setSingleDBData("grpListShipTrans", WhereHash)

            scr.getSingleDBDataRowAry(rows, "grpListShipTrans", WhereHash)
            If rows.Length = 0 Then Return -1 ' エラー終了

            Return 1

        Catch ex As Exception
            MsgBox(ex.Message & vbCrLf & ex.StackTrace, MsgBoxStyle.Critical, Me.Text)
            Return -1
        End Try
    End Function
#End Region

#Region "CboSort"
    '******************************************************************
    '　機能：Where句グループコンボ内データ初回取得時 Sort設定
    '　引数：なし
    '　機能説明：ComboTypeに応じて初回Sort処理を行なう
    '******************************************************************
    Private Sub CboSort()
        ' Each of the four where combos sorts with mode 1 when its TextMode is 2, and with mode 0
        ' otherwise.
        If cboWhere1.TextMode = 2 Then
            cboWhere1.MySorted(1)
        Else
            cboWhere1.MySorted(0)
        End If

        If cboWhere2.TextMode = 2 Then
            cboWhere2.MySorted(1)
        Else
            cboWhere2.MySorted(0)
        End If

        If cboWhere3.TextMode = 2 Then
            cboWhere3.MySorted(1)
        Else
            cboWhere3.MySorted(0)
        End If

        If cboWhere4.TextMode = 2 Then
            cboWhere4.MySorted(1)
        Else
            cboWhere4.MySorted(0)
        End If
    End Sub
#End Region

#Region "WhereComboChange(Where検索条件コンボボックス変更時処理)"
    '******************************************************************
    '　機能：Where検索条件コンボボックス変更時処理
    '　引数：sender    -    イベント発生オブジェクト
    '　　　：e         -    イベントオブジェクト
    '******************************************************************
    Public Overrides Sub WhereComboChanged(ByVal sender As Object, ByVal e As System.EventArgs)

        ' Focus moves to the where group before the unsaved-data check runs.
        Me.grpWhere.Focus()

        Try
            ' When DataNextEditCheck refuses to leave the current data, the combo goes back to its
            ' stored index with its handler detached, so the restore does not rerun this method.
            Dim cbo As IT2CommonLib.IT2EXCcmbBox = CType(sender, IT2CommonLib.IT2EXCcmbBox)
            '前レコード更新チェック
            If DataNextEditCheck() = False Then
                setWhereComboHandle(False)
                cbo.SelectedIndex = Integer.Parse(HashCboIndex.Item(cbo.Name))
                setWhereComboHandle(True)
                Exit Sub
            End If

            ' A new where condition makes the key list stale: it is cleared, the screen emptied,
            ' and the list rebuilt from the query for the current combos.
            setKeyNoComboHandle(False)
            Me.cboKeyNo.Text = ""
            cboKeyNo.SelectedIndex = -1
            Me.NoDataShow()

            Dim wherehash As IT2CommonLib.IT2EXHashTable = scr.getComboSQLWhere(grpWhere.Name)
            scr.getGroupDBDataRowArray(ComboMakeDataDrAry, Me.grpWhere.Name, wherehash)
            Call makeKeyNoCombo()
            setKeyNoComboHandle(True)

            ' The accepted index is stored for any later restore.
            If HashCboIndex.Contains(cbo.Name) Then
                HashCboIndex.Item(cbo.Name) = cbo.SelectedIndex
            End If


        Catch ex As Exception
            MsgBox("画面の作成に失敗しました" & vbCrLf & ex.Message & vbCrLf & ex.StackTrace, MsgBoxStyle.Critical, Me.Text)
        End Try

    End Sub
#End Region

#Region "KeyNoComboChange(キー項目コンボボックス変更時処理)"
    '******************************************************************
    '　機能：キー項目コンボボックス変更時処理
    '　引数：sender    -    イベント発生オブジェクト
    '　　　：e         -    イベントオブジェクト
    '******************************************************************
    Public Overrides Sub KeyNoComboChanged(ByVal sender As Object, ByVal e As System.EventArgs)

        Me.grpWhere.Focus()

        Try

            '前レコード更新チェック
            If DataNextEditCheck() = False Then
                ' Same refuse-and-restore pattern as the where combos, using selectKeyIndex.
                setKeyNoComboHandle(False)
                Me.cboKeyNo.SelectedIndex = selectKeyIndex
                setKeyNoComboHandle(True)
                Exit Sub
            Else
                ' No valid selection empties the screen. A valid one rebinds an empty DataSet with
                ' the default template and rebuilds everything through setDisplayShow.
                If cboKeyNo.SelectedIndex < 0 Or cboKeyNo.Text.Trim() = "" Then   'Indexが無効の場合
                    NoDataShow()
                Else                                                        'Indexが有効の場合はデータソースの差し替えを行う
                    DataSet1 = Nothing
                    GcMultiRow1.DataSource = Nothing
                    DataSet1 = ds.Clone
                    GcMultiRow1.DataSource = DataSet1.Tables(0)
                    scr.setMultiRow(GcMultiRow1, MyDefaultTemplate, DataSet1.Tables(0), GRID_NAME, viewID.ToString)
                    Me.setDisplayShow()   'データが取得できた場合は再表示
                End If
            End If

            'ページングのチェック
            Me.setBackNextButton()

            ' Records the accepted index, also after an empty selection.
            selectKeyIndex = cboKeyNo.SelectedIndex
        Catch ex As Exception
            MsgBox("画面の作成に失敗しました" & vbCrLf & ex.Message & vbCrLf & ex.StackTrace, MsgBoxStyle.Critical, Me.Text)
        End Try

    End Sub
#End Region

#Region "makeKeyNoCombo"
    '*******************************************************************************
    '機能：キーコード用のコンボの作成
    '引数:
    '戻値:
    '機能説明：キーコード用のコンボの作成
    '*******************************************************************************
    Public Overrides Sub makeKeyNoCombo()
        ' Fills the key combo from ComboMakeDataDrAry. In popup mode the rows are first narrowed
        ' to those with a receive date and no ship-transfer date; an empty result clears the combo
        ' and empties the screen.
        Try

            Dim dr() As DataRow = Nothing
            If DispayMode = 0 Then
                If Not (ComboMakeDataDrAry Is Nothing) AndAlso ComboMakeDataDrAry.Length <> 0 Then
                    Dim iCnt As Integer = 0

                    For Each dataRow As DataRow In ComboMakeDataDrAry
                        '受信済かつ出荷未送信のデータ
                        If Not IsDBNull(dataRow(scr.getExtraValue(ex_RECV_DATE))) AndAlso IsDBNull(dataRow(scr.getExtraValue(ex_SHIPTRANS_DATE))) Then
                            ' ReDim Preserve grows the array by one per match. With no match dr
                            ' stays Nothing, which the check below treats as empty.
                            ReDim Preserve dr(iCnt)
                            dr(iCnt) = dataRow
                            iCnt += 1
                        End If

                    Next

                    ComboMakeDataDrAry = dr
                End If

            End If

            ' While blnNoMsg is False, this message is swallowed once and the flag is turned back
            ' on.
            If (ComboMakeDataDrAry Is Nothing) OrElse ComboMakeDataDrAry.Length = 0 Then
                ''該当データなし
                If Me.blnNoMsg = True Then
                    MsgBox("該当データがありません", MsgBoxStyle.Information, Me.Text)
                Else
                    Me.blnNoMsg = True
                End If

                Me.cboKeyNo.Items.Clear()
                Me.cboKeyNo.Text = String.Empty

                '次へボタンを使用不可にする
                Me.setBackNextButtonEnabled(False)

                Me.NoDataShow()

                Exit Sub
            Else

                scr.setComboBoxItemFromDataRow(Me.ComboMakeDataDrAry, Me.cboKeyNo, False)
                'コンボボックスの内容に応じて次へボタンのアクティブ・非アクティブを設定する。
                Me.setBackNextButton()

                ' The combo is filled but left with empty text, so the user has to pick a key.
                Me.cboKeyNo.Text = String.Empty
            End If
        Catch ex As Exception
            MsgBox("画面の作成に失敗しました" & vbCrLf & ex.Message & vbCrLf & ex.StackTrace, MsgBoxStyle.Critical, Me.Text)
            Me.Close()
        End Try
    End Sub
#End Region

#Region "makeWhereCombo"
    '*******************************************************************************
    '機能：Where句用のコンボの作成
    '引数:
    '戻値:
    '機能説明：Where句用のコンボの作成
    '*******************************************************************************
    Public Overrides Sub makeWhereCombo()
        ' Loads the where-group rows without conditions, applies the same popup-mode filter as
        ' makeKeyNoCombo and fills the where combos; an empty result leaves them unchanged.
        Try

            scr.getGroupDBDataRowArray(ComboMakeDataDrAry, Me.grpWhere.Name)

            Dim dr() As DataRow = Nothing
            If DispayMode = 0 Then
                If Not (ComboMakeDataDrAry Is Nothing) AndAlso ComboMakeDataDrAry.Length <> 0 Then
                    Dim iCnt As Integer = 0

                    For Each dataRow As DataRow In ComboMakeDataDrAry
                        '受信済かつ出荷未送信のデータ
                        If Not IsDBNull(dataRow(scr.getExtraValue(ex_RECV_DATE))) AndAlso IsDBNull(dataRow(scr.getExtraValue(ex_SHIPTRANS_DATE))) Then
                            ReDim Preserve dr(iCnt)
                            dr(iCnt) = dataRow
                            iCnt += 1
                        End If

                    Next
                    ComboMakeDataDrAry = dr
                End If

            End If

            If Not (ComboMakeDataDrAry Is Nothing) AndAlso ComboMakeDataDrAry.Length <> 0 Then
                scr.setComboBoxItemFromDataRowGroup(Me.grpWhere.Name, Me.ComboMakeDataDrAry)
            End If
        Catch ex As Exception
            MsgBox("画面の作成に失敗しました" & vbCrLf & ex.Message & vbCrLf & ex.StackTrace, MsgBoxStyle.Critical, Me.Text)
        End Try

    End Sub
#End Region

#Region "btnSwitch_Click"
    '******************************************************************
    '　機能：明細表示ページ切替
    '******************************************************************
    Private Sub btnSwitch_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSwitch.Click
        ' Cycles through the grid pages of the current input type. After the last page it returns
        ' to page 1 at the type's first view; otherwise it moves to the next page and view ID.
        ' Example: first view 3 with 3 pages, on page 3, gives page 1 and view 3.
        Try

            If page = MaxPage Then
                page = 1
                viewID = Integer.Parse(HashInputTypeList(InputViewID)) + page - 1
            Else
                page += 1
                viewID += 1
            End If

            '切換時のデータ表示関連制御
            ViewSwitch()
        Catch ex As Exception
            MsgBox("画面の作成に失敗しました(明細画面切替)" & vbCrLf & ex.Message & vbCrLf & ex.StackTrace, MsgBoxStyle.Critical, Me.Text)
            Me.Close()
        End Try
    End Sub
    ''' <summary>
    ''' Cycles the input type through 0..Count-1 and keeps the page: view = first view of the new
    ''' type + page - 1. Example: a first view of 6 on page 2 gives view 7.
    ''' </summary>
    Private Sub btnInputChange_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnInputChange.Click
        Try

            If InputViewID = HashInputTypeList.Count - 1 Then
                InputViewID = 0
            Else
                InputViewID += 1
            End If
            viewID = Integer.Parse(HashInputTypeList(InputViewID)) + page - 1

            '切換時のデータ表示関連制御
            ViewInputChange()
        Catch ex As Exception
            MsgBox("画面の作成に失敗しました(明細画面切替)" & vbCrLf & ex.Message & vbCrLf & ex.StackTrace, MsgBoxStyle.Critical, Me.Text)
            Me.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Rebuilds the grid for a new viewID. It refuses while validation errors exist, commits the
    ''' edit, and rebinds a fresh empty DataSet with the view's template. It then binds the detail
    ''' rows and refills destination columns and styles, in that order, because SetReceiverList
    ''' reads Table1 rows by position.
    ''' </summary>
    Private Sub ViewSwitch()
        Try
            If GcMultiRow1.ValidateError = True Then
                MsgBox("入力エラーが存在します" & vbCrLf & "エラー箇所を修正してください", MsgBoxStyle.Exclamation, Me.Text)
                Exit Sub
            End If

            GcMultiRow1.EndEdit()

            btnSwitch.Text = String.Format(BTN_SWITCH_TITLE, page, MaxPage)

            'MultiRow DataSet差し替え
            GcMultiRow1.DataSource = Nothing
            DataSet1.Dispose()
            DataSet1 = Nothing
            DataSet1 = ds.Clone
            GcMultiRow1.DataSource = DataSet1.Tables(0)
            scr.setMultiRow(GcMultiRow1, MyDefaultTemplate, DataSet1.Tables(0), GRID_NAME, viewID.ToString)

            'Detailデータの再表示
            setDetailShow(0)

            '納品先ヘッダー作成
            MakeReceiverHeader()
            '納品先リスト作成
            SetReceiverList()
            setMRDataGridStyle()
        Catch ex As Exception
            Throw New Exception(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Same rebuild as ViewSwitch after an input type change. Values come from
    ''' DetailsDataDataRowAry, so edits made under the old type are shown in the new one.
    ''' </summary>
    Private Sub ViewInputChange()
        '入力数量形式の変更
        Try

            If GcMultiRow1.ValidateError = True Then
                MsgBox("入力エラーが存在します" & vbCrLf & "エラー箇所を修正してください", MsgBoxStyle.Exclamation, Me.Text)
                Exit Sub
            End If

            GcMultiRow1.EndEdit()
            btnInputChange.Text = showBtnTitleAry(InputViewID)

            'MultiRow DataSet差し替え
            GcMultiRow1.DataSource = Nothing
            DataSet1.Dispose()
            DataSet1 = Nothing
            DataSet1 = ds.Clone
            GcMultiRow1.DataSource = DataSet1.Tables(0)
            scr.setMultiRow(GcMultiRow1, MyDefaultTemplate, DataSet1.Tables(0), GRID_NAME, viewID.ToString)

            'Detailデータの再表示
            setDetailShow(0)

            '納品先ヘッダー作成
            MakeReceiverHeader()
            '納品先リスト作成
            SetReceiverList()
            setMRDataGridStyle()
        Catch ex As Exception
            Throw New Exception(ex.Message)
        End Try
    End Sub


#End Region

#Region "ClickpicBefore"
    '納品先数が５を超える場合一つ前に戻る
    Public Overrides Sub ClickpicBefore()
        ' Shows the previous five destinations and keeps the grid's scroll position. Nothing
        ' happens while validation errors exist or no detail rows are loaded.
        Try
            If GcMultiRow1.ValidateError = True Then
                MsgBox("入力エラーが存在します" & vbCrLf & "エラー箇所を修正してください", MsgBoxStyle.Exclamation, Me.Text)
                Exit Sub
            End If

            GcMultiRow1.EndEdit()
            If DetailsDataDataRowAry Is Nothing OrElse DetailsDataDataRowAry.Length <= 0 Then
                Exit Sub
            End If

            Dim firstDispPos As GrapeCity.Win.MultiRow.CellPosition = GcMultiRow1.FirstDisplayedCellPosition

            'ページ数制御
            Me.txtPageNow.ValueText -= 1
            ' Going from page 2 to page 1 hides the previous arrow.
            If Me.txtPageNow.ValueText <= 1 Then
                Me.picBefore.Visible = False
                Me.picNext.Visible = True
            Else
                Me.picNext.Visible = True
                Me.picBefore.Visible = True
            End If

            ' Header and values are rebuilt for the new RecPage, then the saved scroll position is
            ' restored.
            Me.RecPage -= 1
            '納品先ヘッダー作成
            MakeReceiverHeader()
            '納品先リスト作成
            SetReceiverList()
            setMRDataGridStyle()

            GcMultiRow1.FirstDisplayedCellPosition = firstDispPos

        Catch ex As Exception
            MsgBox("画面の制御に失敗しました(ページング機能)" & vbCrLf & ex.Message & vbCrLf & ex.StackTrace, MsgBoxStyle.Critical, Me.Text)
        End Try
    End Sub
#End Region

#Region "ClickpicNext"
    '納品先数が５を超える場合次の納品先を表示する
    Public Overrides Sub ClickpicNext()
        ' Counterpart of ClickpicBefore; reaching the number in txtPageMax hides the next arrow.
        Try
            If GcMultiRow1.ValidateError = True Then
                MsgBox("入力エラーが存在します" & vbCrLf & "エラー箇所を修正してください", MsgBoxStyle.Exclamation, Me.Text)
                Exit Sub
            End If

            GcMultiRow1.EndEdit()
            If DetailsDataDataRowAry Is Nothing OrElse DetailsDataDataRowAry.Length <= 0 Then
                Exit Sub
            End If

            Dim firstDispPos As GrapeCity.Win.MultiRow.CellPosition = GcMultiRow1.FirstDisplayedCellPosition

            'ページ数制御
            Me.txtPageNow.ValueText += 1
            If Me.txtPageNow.ValueText >= Me.txtPageMax.ValueText Then
                Me.picNext.Visible = False
                Me.picBefore.Visible = True
            Else
                Me.picNext.Visible = True
                Me.picBefore.Visible = True
            End If

            Me.RecPage += 1
            '納品先ヘッダー作成
            MakeReceiverHeader()
            '納品先リスト作成
            SetReceiverList()
            setMRDataGridStyle()
            GcMultiRow1.FirstDisplayedCellPosition = firstDispPos

        Catch ex As Exception
            MsgBox("画面の制御に失敗しました(ページング機能)" & vbCrLf & ex.Message & vbCrLf & ex.StackTrace, MsgBoxStyle.Critical, Me.Text)
        End Try
    End Sub
#End Region


#Region "Detail数量ALL 0"
    '******************************************************************
    '　機能：ALL 0時の集計画面制御を行う
    '　引数：sender     -     呼出し元オブジェクト
    '　　：e         -     処理オブジェクト
    '　機能説明：ALL 0ボタンのクリックで行の出荷項目を0にクリアし、
    '　　：集計部の内容を自動計算し、表示します。
    '******************************************************************
    Private Sub GcMultiRow1_CellContentClick(ByVal sender As Object, ByVal e As GrapeCity.Win.MultiRow.CellEventArgs) Handles GcMultiRow1.CellContentClick

        ' Handles the row button Btn_Cell14: when it is enabled and the grid has no validation
        ' errors, AllZero clears the row's shipped values.
        Try
            Dim sdr As GrapeCity.Win.MultiRow.GcMultiRow = sender
            ' Header and footer clicks have no row to act on.
            If e.Scope <> GrapeCity.Win.MultiRow.CellScope.Row Then Exit Sub
            If Not (TypeOf sdr(e.RowIndex, e.CellIndex) Is GrapeCity.Win.MultiRow.ButtonCell) Then Exit Sub

            Dim ButtonCellObj As GrapeCity.Win.MultiRow.ButtonCell = TryCast(sdr(e.RowIndex, e.CellIndex), GrapeCity.Win.MultiRow.ButtonCell)

            If ButtonCellObj.Name = "Btn_Cell14" Then   '行選択　括りのセルの指定で処理を行う（標準）
                If ButtonCellObj.Enabled = True Then
                    If GcMultiRow1.ValidateError = True Then
                        MsgBox("入力項目にエラーあるため[ALL 0]処理は行えません" & vbCrLf & "エラー項目を修正してください", MsgBoxStyle.Exclamation, Me.Text)
                        Exit Sub
                    Else
                        AllZero(e.RowIndex)
                        Me.GcMultiRow1.Refresh()
                    End If
                End If
            End If
        Catch ex As Exception
            MsgBox("画面処理に失敗しました" & vbCrLf & ex.Message & vbCrLf & ex.StackTrace, MsgBoxStyle.Critical, Me.Text)
        End Try
    End Sub
#End Region

#Region "AllZero"
    '******************************************************************
    '　機能：各出荷項目に「０」を入れる処理
    '　引数：rowIndex    -    行インデックス
    '******************************************************************
    Private Sub AllZero(ByVal rowIndex As Integer)
        ' Sets every shipped value of one line to 0 across all destinations, including those on
        ' pages not shown. It also zeroes the visible ship cells and the line totals, recomputes
        ' the header totals and marks the line as edited.
        Try
            Dim DataAreaRow As DataRow = DetailsDataDataRowAry(rowIndex)
            Dim GrpRow As DataRow = DataSet1.Tables("Table1").Rows(rowIndex)

            Dim ShipQuant As String = scr.getExtraValue(ex_SHIP_QUANT)
            Dim ShipUnitQuant As String = scr.getExtraValue(ex_SHIP_UNIT_QUANT)
            Dim ShipAmountOrignlPrice As String = scr.getExtraValue(ex_SHIP_AMOUNT_ORIGNL_PRICE)
            Dim ShipAmountSellPrice As String = scr.getExtraValue(ex_SHIP_AMOUNT_SELL_PRICE)
            Dim StockoutQuant As String = scr.getExtraValue(ex_STOCKOUT_QUANT)
            Dim StocklUnitQuant As String = scr.getExtraValue(ex_STOCKOUT_UNIT_QUANT)
            Dim ShipWeight As String = scr.getExtraValue(ex_SHIP_WEIGHT)
            Dim ShipItemTax As String = scr.getExtraValue(ex_SHIP_ITEM_TAX)

            ' Handlers stay off while values are written and are reattached in Finally, even after
            ' an error.
            Me.setHandleOff()

            For i As Integer = 1 To HashDispReceiverList.Count
                DataAreaRow(COL_REC_SHIP_QUANT & i) = 0
                DataAreaRow(COL_REC_SHIP_UNIT & i) = 0
                DataAreaRow(COL_REC_DELV_ASP & i) = 0
                DataAreaRow(COL_REC_STO_QUANT & i) = 0
                DataAreaRow(COL_REC_STO_UNIT & i) = 0
                DataAreaRow(COL_REC_SHIP_WEIGHT & i) = 0
            Next


            ' Ship cells Column17, 20, 23, 26 and 29 are zeroed only where the order cell to their
            ' left holds a value, so empty slots stay DBNull.
            For ColumnNum As Integer = 17 To 29 Step 3
                Dim row As DataRow = GrpRow
                If IsDBNull(row("Column" & (ColumnNum - 1))) = False Then
                    row("Column" & ColumnNum) = 0
                End If
            Next

            DataAreaRow(ShipQuant) = 0
            DataAreaRow(ShipUnitQuant) = 0
            DataAreaRow(ShipAmountSellPrice) = 0
            DataAreaRow(StockoutQuant) = 0
            DataAreaRow(StocklUnitQuant) = 0
            DataAreaRow(ShipWeight) = 0

            DataAreaRow(ShipAmountOrignlPrice) = 0
            DataAreaRow(ShipItemTax) = 0

            '計の集計　'計の部分の自動計算
            Select Case Me.page
                ' For each page, total columns 7 and 8 are zeroed.
                Case 1
                    GrpRow(7) = 0
                    GrpRow(8) = 0
                Case 2
                    GrpRow(7) = 0
                    GrpRow(8) = 0
                Case 3
                    GrpRow(7) = 0
                    GrpRow(8) = 0
            End Select

            AutoCalcTotal()

            ' Marking the line makes UpdateDetail write it.
            If EditIndexAry.Contains(GrpRow(DS_COL_INDEX)) = False Then
                EditIndexAry.Add(GrpRow(DS_COL_INDEX))
            End If

            ' Both flags are set, so UpdateList writes the recomputed totals and UpdateDetail
            ' writes the zeroed destinations.
            Me.blnDataChange = True
            FlagListChange = True
            FlagDetailChange = True

            Me.setRecButtonEnabled(True)
            Me.setRecButtonVisible(True)

        Catch ex As Exception
            Throw New Exception("出荷項目値[０]変更処理エラー" & vbCrLf & ex.Message)
        Finally
            Me.setHandleOn()
        End Try
    End Sub
#End Region

#Region "AllSTO_CDChange"
    '******************************************************************
    '　機能：各出荷項目に「STO_CD」を入れる処理
    '　引数：rowIndex    -    行インデックス
    '******************************************************************
    Private Sub AllSTO_CDChange(ByVal rowIndex As Integer, ByVal value As Object)
        ' Applies one stock-out code to every destination of a line with a non-zero order
        ' quantity: in the detail data for all destinations, and in the grid for the current page.
        Try
            Dim StockoutCD As String = String.Empty

            Dim DataAreaRow As DataRow = DetailsDataDataRowAry(rowIndex)

            ' Expects "code:name". A non-empty value without a colon changes nothing, while
            ' Nothing or empty clears the codes to DBNull.
            If value IsNot Nothing AndAlso value.ToString <> String.Empty Then
                Dim value1() As String = Split(value.ToString, ":")
                If value1.Length <= 1 Then
                    Exit Sub
                Else
                    StockoutCD = value1(0).ToString
                End If
            End If


            For colNo As Integer = 1 To HashDispReceiverList.Count
                With DataAreaRow
                    If GetDecimalItem(.Item(COL_REC_ORDER_QUANT & colNo), 0) <> 0 Then
                        If StockoutCD = String.Empty Then
                            .Item(COL_REC_STO_CD & colNo) = DBNull.Value
                        Else
                            .Item(COL_REC_STO_CD & colNo) = StockoutCD
                        End If
                    End If
                End With
            Next

            ' Code cells Column18, 21, ... 30 get the display value wherever the order column two
            ' places to the left is non-zero.
            For cellno As Integer = 18 To 30 Step 3
                With Me.DataSet1.Tables("Table1").Rows(rowIndex)
                    If GetDecimalItem(.Item("Column" & (cellno - 2)), 0) <> 0 Then
                        .Item("Column" & cellno) = value
                    End If
                End With
            Next

            Me.GcMultiRow1.Refresh()
        Catch ex As Exception
            Throw New Exception("出荷項目値[０]変更処理エラー" & vbCrLf & ex.Message)
        End Try
    End Sub
#End Region

#Region "GcMultiRow1_CellEditedFormattedValueChanged"
    '******************************************************************
    '　機能：出荷数量変更時処理
    '　引数：sender    -    イベント発生オブジェクト
    '　　　：e         -    イベントオブジェクト
    '　機能説明：MultiRowのデータ変更に伴う処理の追加制御
    '       ：出荷数量が変更された場合の自動計算処理
    '******************************************************************
    Private Sub GcMultiRow1_CellEditedFormattedValueChanged(ByVal sender As Object, ByVal e As GrapeCity.Win.MultiRow.CellEditedFormattedValueChangedEventArgs)
        ' Every committed cell edit goes to CellDataChanged; errors are shown rather than thrown
        ' back into the grid.
        Try
            Me.CellDataChanged(e.RowIndex, e.CellName)

        Catch ex As Exception
            MsgBox("データの更新に失敗しました" & vbCrLf & ex.Message & vbCrLf & ex.StackTrace, MsgBoxStyle.Critical, Me.Text)
        End Try
    End Sub
#End Region

#Region "CellDataChanged"
    '******************************************************************
    '　機能：入力形式に応じたセル値更新処理
    '　引数：RowIndex    -    行インデックス
    '　　　：CellName    -    セル名
    '******************************************************************
    Private Sub CellDataChanged(ByVal RowIndex As Integer, ByVal CellName As String)

        ' Routes a grid edit by cell type. Combo cells update destination codes, and Cbo_Cell15
        ' sets them for all destinations of the line. Text cells are validated; numeric ones go
        ' through AutoCalcQuant and others are stored as text. Any accepted change marks the line
        ' edited and shows the save buttons.
        Try
            Dim CellColNo As Integer = 0                      '変更セルの列インデックス
            Dim strDataField As String = String.Empty           '変更セルのデータフィールド
            Dim ColType As Integer = 0                          '変更セルのデータタイプ
            Dim RecListDataNo As Integer = 0
            Dim RowDataArea As DataRow = DetailsDataDataRowAry(RowIndex)
            Dim RowDataGrid As DataRow = DataSet1.Tables(0).Rows(RowIndex)

            If TypeOf Me.GcMultiRow1.CurrentCell Is GrapeCity.Win.MultiRow.ComboBoxCell Then
                ' The cell number comes from the name: "Cbo_Cell21" gives 21, destination slot 2.
                CellColNo = GetIntegerItem(Replace(CellName, "Cbo_Cell", ""))
                'コードの数値のみを取得する
                Dim CBOValue As Object = GcMultiRow1.CurrentCell.EditedFormattedValue
                '１５は一括設定　他の処理を行う
                If CellColNo = 15 Then
                    AllSTO_CDChange(RowIndex, CBOValue)
                Else
                    RecListDataNo = GetRecNo(CellColNo)
                    strDataField = COL_REC_STO_CD & RecListDataNo

                    If Not CBOValue Is Nothing Then
                        Dim val() As String = Split(CBOValue, ":")
                        ' Only the code before the colon is stored: "05:name" stores "05".
                        RowDataArea(strDataField) = val(0)
                        RowDataArea.AcceptChanges()
                    Else
                        RowDataArea(strDataField) = DBNull.Value
                        RowDataArea.AcceptChanges()
                    End If
                End If
            ElseIf TypeOf Me.GcMultiRow1.CurrentCell Is GrapeCity.Win.MultiRow.TextBoxCell Then
                ' Cell 13 returns at once, so edits there are neither recalculated nor marked.
                CellColNo = GetIntegerItem(Replace(CellName, "Txt_Cell", ""))
                'txt_celL13は　倉出のreadonlyに設定されている。したがって値の
                If CellColNo = 13 Then Exit Sub

                ' Column type from the grid definition for this view; types 1 and 2 are handled as
                ' numbers below.
                ColType = GetIntegerItem(scr.getDBColInfoFromColNo(Me.GRID_NAME, CellColNo, 2, viewID.ToString))        '変更セルのデータタイプを取得

                RecListDataNo = GetRecNo(CellColNo)
                ' The shipped field follows the input type: 0 quantity, 1 unit, 2 weight, each
                ' with the destination suffix.
                Select Case Integer.Parse(HashInputTypeList.getAddInfo(InputViewID))
                    Case 0
                        strDataField = COL_REC_SHIP_QUANT & RecListDataNo
                    Case 1
                        strDataField = COL_REC_SHIP_UNIT & RecListDataNo
                    Case 2
                        strDataField = COL_REC_SHIP_WEIGHT & RecListDataNo
                End Select
                Dim ObjectData As String = ""

                If Not IsDBNull(GcMultiRow1.CurrentCell.EditedFormattedValue) Then ObjectData = GcMultiRow1.CurrentCell.EditedFormattedValue


                'txtタイプのセル値が空白の場合
                If ObjectData Is Nothing Then
                    ' A cell with no value at all is written back as 0, and the destination
                    ' columns and styles are repainted before processing continues with "0".
                    Dim dataCol As String = GcMultiRow1.CurrentCell.DataField
                    Me.DataSet1.Tables(0).Rows(RowIndex)(dataCol) = 0
                    Me.DataSet1.Tables(0).AcceptChanges()

                    Me.SetReceiverList()

                    'グリッドスタイル設定
                    Me.setMRDataGridStyle()

                    ObjectData = "0"
                End If

                '入力されたデータにおかしいところがないか
                If Len(ObjectData) > 0 Then
                    ' A lone "." is rejected and the edit cancelled; a value ending in "." such as
                    ' "12." returns without updating anything.
                    If Len(ObjectData) = 1 AndAlso Mid(ObjectData, 1, 1) = "." Then
                        MsgBox("入力された値は不正です", MsgBoxStyle.Exclamation, Me.Text)
                        GcMultiRow1.CancelEdit()
                        Exit Sub
                    ElseIf Mid(ObjectData, Len(ObjectData), 1) = "." Then
                        Exit Sub
                    End If

                    ' Any minus sign cancels the edit.
                    If InStr(ObjectData, "-", CompareMethod.Text) > 0 Then
                        MsgBox("マイナスは入力できません", MsgBoxStyle.Exclamation, Me.Text)
                        GcMultiRow1.CancelEdit()
                        Exit Sub
                    End If
                End If

                If ColType = 1 OrElse ColType = 2 Then  '数量項目
                    If ObjectData <> String.Empty AndAlso Not IsNumeric(ObjectData) Then
                        MsgBox("許可されていない文字列が入力されました" & vbCrLf & "この項目は数値のみ入力できます", MsgBoxStyle.Exclamation, Me.Text)
                        GcMultiRow1.CancelEdit()
                        Exit Sub
                    End If
                    ' An empty numeric entry counts as 0.
                    If ObjectData = String.Empty Then ObjectData = "0"

                    '数量項目なら自動計算処理を呼び出し

                    If AutoCalcQuant(RowDataArea, RowDataGrid, strDataField, RecListDataNo, ObjectData) = False Then
                        ' False means the over-quantity check cancelled the edit, and the line is
                        ' then not marked as edited.
                        Exit Sub
                    Else
                        FlagListChange = True
                    End If
                Else

                    ' Text cells numbered above 15 are destination code cells; lower ones map to
                    ' the DB column named by the grid definition.
                    If CellColNo > 15 Then
                        strDataField = COL_REC_STO_CD & RecListDataNo
                    Else
                        strDataField = GetStringItem(scr.getDBColInfoFromColNo(Me.GRID_NAME, CellColNo, 1, viewID.ToString))
                    End If
                    RowDataArea(strDataField) = ObjectData
                    RowDataArea.AcceptChanges()
                End If

            End If

            ' The grid row's index value is recorded once, so UpdateDetail writes this line on
            ' save.
            If EditIndexAry.Contains(RowDataGrid(DS_COL_INDEX)) = False Then
                EditIndexAry.Add(RowDataGrid(DS_COL_INDEX))
            End If

            Me.blnDataChange = True
            FlagDetailChange = True
            Me.setRecButtonEnabled(True)
            Me.setRecButtonVisible(True)

        Catch ex As Exception
            Throw New Exception("自動計算処理の失敗" & vbCrLf & ex.Message)
        End Try
    End Sub
#End Region

#Region "EditCancel"
    '******************************************************************
    '　機能：入力編集キャンセル処理
    '　引数：sender    -    イベント発生オブジェクト
    '　　　：e         -    イベントオブジェクト
    '******************************************************************
    Private Sub EditCancel(ByVal sender As Object, ByVal e As GrapeCity.Win.MultiRow.CellEndEditEventArgs) Handles GcMultiRow1.CellEndEdit
        ' On a cancelled edit, CellDataChanged runs again for the cell with cancelFlag set, so the
        ' restored value is recalculated without the over-quantity prompt.
        Try
            If e.EditCanceled = True Then
                cancelFlag = True
                Me.CellDataChanged(e.RowIndex, e.CellName)
                cancelFlag = False
            End If
        Catch ex As Exception
            Throw New Exception("編集キャンセル処理失敗" & vbCrLf & ex.Message)
        End Try

    End Sub

#End Region

#Region "GetRecNo"
    '******************************************************************
    '　機能：入力コントロールの列番号から納品先の番号を求める
    '　引数：colNo    -    列番号
    '******************************************************************
    Private Function GetRecNo(ByVal colNo As Integer) As Integer
        ' Maps a ship or code cell number to the one-based destination suffix: cells 17 and 18 are
        ' slot 1, up to 29 and 30 for slot 5, plus five per page. Example: cell 23 on RecPage 1
        ' gives 3 + 5 = 8. Any other number gives slot 0.
        Try

            Dim num As Integer = 0
            Select Case colNo
                Case 17, 18
                    num = 1
                Case 20, 21
                    num = 2
                Case 23, 24
                    num = 3
                Case 26, 27
                    num = 4
                Case 29, 30
                    num = 5
            End Select
            num = (RecPage * 5) + num
            Return num
        Catch ex As Exception
            Throw New Exception(ex.Message)
        End Try
    End Function
#End Region

#Region "AutoCalcOrderQuant"
    '******************************************************************
    '　機能：発注数量項目の自動計算処理
    '　引数：dadr    -     明細値DataRow
    '　引数：dsdr    -     Listの納品先数を除いたDataRow
    '　引数：dbCol   -     DB格納項目
    '　引数：objValue -     入力項目値
    '******************************************************************
    Private Function AutoCalcQuant(ByVal dadr As DataRow,
                                   ByVal dsdr As DataRow,
                                   ByVal dbCol As String,
                                   ByVal RecListDataNo As Integer,
                                   ByVal objValue As Object) As Boolean

        ' Stores the entered value for one destination and derives that destination's other
        ' shipped values from it by input type. It then rebuilds the line totals over all
        ' destinations, the line's cost and item tax, the current page's two total columns and the
        ' header totals. It returns False only when the over-quantity check cancels the edit.
        Try
            Dim InputData As Decimal = 0                   'コントロールに設定されている値
            Dim TotalCaseQuant As Decimal = 0
            Dim Haifun As Decimal = 0
            Dim TaxType As String = String.Empty        '消費税区分
            Dim TaxRate As Decimal = 0
            Dim overCheck As Integer = 0


            '入力された値を取得、加工する
            InputData = GetDecimalItem(objValue, 0)
            ' Rounded by type with GetDecRound: quantity to 1 decimal, units to whole numbers,
            ' weight to 3 decimals. Example: a quantity of 2.35 becomes 2.4.
            Select Case Integer.Parse(HashInputTypeList.getAddInfo(InputViewID))
                Case 0
                    InputData = GetDecRound(InputData, 1)
                Case 1
                    InputData = GetDecRound(InputData, 0)
                Case 2
                    InputData = GetDecRound(InputData, 3)
            End Select

            Dim OrderQuant As Decimal = GetDecimalItem(dadr(COL_REC_ORDER_QUANT & RecListDataNo), 0)         '現在の発注数量
            Dim OrderUnitQuant As Decimal = GetDecimalItem(dadr(COL_REC_ORDER_UNIT & RecListDataNo), 0)       '現在の発注単位数量


            ' A value of "01" in the header column bound to txtListColF selects
            ' CHAIN_OVER_ORDER_NO_MEASURE as the over-order rule, otherwise CHAIN_OVER_ORDER. Rule
            ' 1 asks, rule 2 refuses, and any other value allows the excess without a message.
            If GetStringItem(ListDr(scr.getSingleBindDBColumnName("txtListColF"))) = "01" Then
                overCheck = Info.CHAIN_OVER_ORDER_NO_MEASURE
            Else
                overCheck = Info.CHAIN_OVER_ORDER
            End If

            dadr(dbCol) = InputData
            dadr.AcceptChanges()

            Dim OriginalPrice As Decimal = GetDecimalItem(dadr(scr.getExtraValue(ex_SHIP_ORIGNL_PRICE)), 0)     '原価
            Dim SellPrice As Decimal = GetDecimalItem(dadr(scr.getExtraValue(ex_SHIP_SELL_PRICE)), 0)           '売価
            TaxType = GetStringItem(ListDr(scr.getExtraValue(ex_TAXTYPE_CD)))                               '消費税計算区分
            TaxRate = GetDecimalItem(ListDr(scr.getExtraValue(ex_TAX_RATE)), 0)                             '消費税率

            Dim ShipQuant As String = scr.getExtraValue(ex_SHIP_QUANT)
            Dim ShipUnitQuant As String = scr.getExtraValue(ex_SHIP_UNIT_QUANT)
            Dim ShipAmountOrignlPrice As String = scr.getExtraValue(ex_SHIP_AMOUNT_ORIGNL_PRICE)
            Dim ShipAmountSellPrice As String = scr.getExtraValue(ex_SHIP_AMOUNT_SELL_PRICE)
            Dim StockoutQuant As String = scr.getExtraValue(ex_STOCKOUT_QUANT)
            Dim StocklUnitQuant As String = scr.getExtraValue(ex_STOCKOUT_UNIT_QUANT)
            Dim ShipWeignt As String = scr.getExtraValue(ex_SHIP_WEIGHT)
            Dim ShipItemTax As String = scr.getExtraValue(ex_SHIP_ITEM_TAX)


            Dim colForQuant As String = COL_REC_SHIP_QUANT & RecListDataNo
            Dim colForCaseNo As String = COL_REC_SHIP_UNIT & RecListDataNo
            Dim colForSellPrice As String = COL_REC_DELV_ASP & RecListDataNo
            Dim colForSto_Quant As String = COL_REC_STO_QUANT & RecListDataNo
            Dim colForSto_Unit As String = COL_REC_STO_UNIT & RecListDataNo

            Dim colForWeight As String = COL_REC_ORDER_WEIGHT & RecListDataNo
            Dim colForShipWeight As String = COL_REC_SHIP_WEIGHT & RecListDataNo

            Dim ORDER_UNIT_WEIGHT_CD As String = GetStringItem(dadr(scr.getExtraValue(ex_ORDER_UNIT_WEIGHT_CD)))
            Dim ORDER_ITEM_WEIGHT As Decimal = GetDecimalItem(dadr(scr.getExtraValue(ex_ORDER_ITEM_WEIGHT)), 0)
            Dim ORDER_U_QUANT As Decimal = GetDecimalItem(dadr(scr.getExtraValue(ex_ORDER_UNIT)), 0)

            Select Case Integer.Parse(HashInputTypeList.getAddInfo(InputViewID))
                ' Quantity entered. When shipping more than was ordered, the stock-out quantity is
                ' 0; otherwise it is the remaining order, so order 10 and ship 7 leave 3.
                Case 0
                    '数量発注単位順入力ケース
                    '取消数量計算（出庫数量がオーバーした場合）
                    If OrderQuant < InputData Then
                        Select Case overCheck
                            Case 1
                                ' overFlag is reset in CellBeginEdit, so after one "Yes" the same
                                ' edit is not asked again.
                                If Me.overFlag = False AndAlso Me.cancelFlag = False Then
                                    If MsgBox("出荷数量が発注数量を超過しました" & vbCrLf & "数量の超過を許可しますか？", MsgBoxStyle.YesNo Or MsgBoxStyle.Question, Me.Text) = MsgBoxResult.No Then
                                        GcMultiRow1.CancelEdit()
                                        Return False
                                    Else
                                        Me.overFlag = True
                                    End If
                                End If
                            Case 2
                                MsgBox("出荷数量が発注数量を超過しました" & vbCrLf & "数量の超過は禁止されています", MsgBoxStyle.Exclamation, Me.Text)
                                GcMultiRow1.CancelEdit()
                                Return False
                        End Select
                        Haifun = 0
                    Else
                        Haifun = OrderQuant - InputData
                    End If

                    'ケース発注数を求める
                    Dim CaseNum As Decimal = 0
                    ' Units needed, rounded up: shipping 7 at 6 per unit gives 2 units.
                    If (InputData <> 0 AndAlso ORDER_U_QUANT <> 0) Then
                        CaseNum = Math.Ceiling(InputData / ORDER_U_QUANT)
                    Else
                        CaseNum = 0
                    End If
                    'ケース数を上限チェック
                    CaseNum = calc.VerificationMaxValue(CaseNum, Info.MAX_UNIT_QUANT)

                    dadr(colForCaseNo) = CaseNum
                    dadr(colForSto_Quant) = Haifun

                    ' Remaining units are ordered units minus shipped units, floored at 0: 3
                    ' ordered and 2 shipped give 1.
                    If OrderUnitQuant <> 0 AndAlso OrderUnitQuant > CaseNum Then
                        dadr(colForSto_Unit) = OrderUnitQuant - CaseNum         '倉出バラ数 = 発注バラ数　- ケース数
                    Else
                        dadr(colForSto_Unit) = 0
                    End If

                    '売価金額の計算
                    Dim SellPriceVer As Decimal = calc.GetMoneyOfSalePrice(InputData, SellPrice, Info.CHAIN_CAL_SELL_PRICE, Info.MAX_AMOUNT_SELL_PRICE)
                    dadr(colForSellPrice) = SellPriceVer
                    '出荷重量の計算
                    dadr(colForShipWeight) = calc.GetWeightFromQuant(InputData, ORDER_ITEM_WEIGHT, ORDER_UNIT_WEIGHT_CD, Info.CHAIN_CAL_WEIGHT, Info.MAX_WEIGHT)
                    dadr.AcceptChanges()

                ' Units entered: quantity = units times per-unit quantity, capped at MAX_QUANT.
                ' Example: 3 units of 6 give 18, and with an order of 20 the stock-out quantity is
                ' 2.
                Case 1
                    '発注単位順入力ケース
                    TotalCaseQuant = ORDER_U_QUANT * InputData
                    'ケース数のオーバーチェック
                    TotalCaseQuant = calc.VerificationMaxValue(TotalCaseQuant, Info.MAX_QUANT)

                    dadr(colForQuant) = TotalCaseQuant
                    '取消数量計算（出庫数量がオーバーした場合）
                    If OrderQuant < TotalCaseQuant Then
                        Select Case overCheck
                            Case 1
                                If Me.overFlag = False AndAlso Me.cancelFlag = False Then
                                    If MsgBox("出荷数量が発注数量を超過しました" & vbCrLf & "数量の超過を許可しますか？", MsgBoxStyle.YesNo Or MsgBoxStyle.Question, Me.Text) = MsgBoxResult.No Then
                                        GcMultiRow1.CancelEdit()
                                        Return False
                                    Else
                                        Me.overFlag = True
                                    End If
                                End If
                            Case 2
                                MsgBox("出荷数量が発注数量を超過しました" & vbCrLf & "数量の超過は禁止されています", MsgBoxStyle.Exclamation, Me.Text)
                                GcMultiRow1.CancelEdit()
                                Return False
                        End Select
                        Haifun = 0
                    Else
                        Haifun = OrderQuant - TotalCaseQuant
                    End If

                    dadr(colForSto_Quant) = Haifun

                    ' Here the entered units are compared directly with the ordered units.
                    If OrderUnitQuant <> 0 AndAlso OrderUnitQuant > InputData Then
                        dadr(colForSto_Unit) = OrderUnitQuant - InputData         '倉出バラ数 = 発注バラ数　- ケース数
                    Else
                        dadr(colForSto_Unit) = 0
                    End If

                    Dim SellPriceVer As Decimal = calc.GetMoneyOfSalePrice(TotalCaseQuant, SellPrice, Info.CHAIN_CAL_SELL_PRICE, Info.MAX_AMOUNT_SELL_PRICE)
                    dadr(colForSellPrice) = SellPriceVer
                    '出荷重量の計算
                    dadr(colForShipWeight) = calc.GetWeightFromQuant(TotalCaseQuant, ORDER_ITEM_WEIGHT, ORDER_UNIT_WEIGHT_CD, Info.CHAIN_CAL_WEIGHT, Info.MAX_WEIGHT)
                    dadr.AcceptChanges()
                ' Weight entered: quantity comes from weight through GetQuantFromWeight, the over
                ' check compares weights, and the stock-out quantity is order minus derived
                ' quantity, floored at 0 in both branches.
                Case 2
                    '重量順入力ケース（出荷重量からバラケース数へ）
                    Dim OrderWeight As Decimal = GetDecimalItem(dadr(colForWeight), 0)
                    TotalCaseQuant = calc.GetQuantFromWeight(InputData, ORDER_ITEM_WEIGHT, ORDER_UNIT_WEIGHT_CD, Info.CHAIN_CAL_QUANT, Info.MAX_QUANT)
                    '取消重量計算（出庫数量がオーバーした場合）
                    If OrderWeight < InputData Then
                        Select Case overCheck
                            Case 1
                                If Me.overFlag = False AndAlso Me.cancelFlag = False Then
                                    If MsgBox("出荷重量が発注重量を超過しました" & vbCrLf & "重量の超過を許可しますか？", MsgBoxStyle.YesNo Or MsgBoxStyle.Question, Me.Text) = MsgBoxResult.No Then
                                        GcMultiRow1.CancelEdit()
                                        Return False
                                    Else
                                        Me.overFlag = True
                                    End If
                                End If
                            Case 2
                                MsgBox("出荷重量が発注重量を超過しました" & vbCrLf & "重量の超過は禁止されています", MsgBoxStyle.Exclamation, Me.Text)
                                GcMultiRow1.CancelEdit()
                                Return False
                        End Select
                        If OrderQuant > TotalCaseQuant Then
                            Haifun = OrderQuant - TotalCaseQuant
                        Else
                            Haifun = 0
                        End If
                    Else
                        If OrderQuant > TotalCaseQuant Then
                            Haifun = OrderQuant - TotalCaseQuant
                        Else
                            Haifun = 0
                        End If
                    End If

                    dadr(colForQuant) = TotalCaseQuant

                    'ケース発注数を求める
                    Dim CaseNum As Decimal = 0
                    ' Units follow from the derived quantity, rounded up as in the quantity case.
                    If (TotalCaseQuant <> 0 AndAlso ORDER_U_QUANT <> 0) Then
                        CaseNum = Math.Ceiling(TotalCaseQuant / ORDER_U_QUANT)
                    Else
                        CaseNum = 0
                    End If
                    'ケース数を上限チェック
                    CaseNum = calc.VerificationMaxValue(CaseNum, Info.MAX_UNIT_QUANT)

                    dadr(colForCaseNo) = CaseNum
                    dadr(colForSto_Quant) = Haifun
                    If OrderUnitQuant <> 0 AndAlso OrderUnitQuant > CaseNum Then
                        dadr(colForSto_Unit) = OrderUnitQuant - CaseNum                   'ケース数 = 発注ケース数　- 出荷ケース数
                    Else
                        dadr(colForSto_Unit) = 0
                    End If

                    Dim SellPriceVer As Decimal = calc.GetMoneyOfSalePrice(TotalCaseQuant, SellPrice, Info.CHAIN_CAL_SELL_PRICE, Info.MAX_AMOUNT_SELL_PRICE)
                    dadr(colForSellPrice) = SellPriceVer
                    dadr.AcceptChanges()

            End Select


            '原価金額の集計　'列(出)の部分の自動計算
            Dim TotalSQuant As Decimal = 0           '出荷数量
            Dim TotalSUint As Decimal = 0         '出荷単位数量
            Dim TotalSSPrice As Decimal = 0         '出荷売価金額
            Dim TotalStoQuant As Decimal = 0              '倉出数量
            Dim TotalStoUint As Decimal = 0           '倉出単位数量
            Dim TotalSWeight As Decimal = 0        '出荷重量

            ' Line totals are summed over every destination, not only the five on the current
            ' page, then capped at the chain maximums. Each destination's cases and sell amount
            ' follow from its ship quantity as for the one just edited (a stored pick list may
            ' lack them).
            For ColNo As Integer = 1 To HashDispReceiverList.Count
                If IsDBNull(dadr(COL_REC_SHIP_QUANT & ColNo)) = False AndAlso ORDER_U_QUANT <> 0 Then dadr(COL_REC_SHIP_UNIT & ColNo) = calc.VerificationMaxValue(Math.Ceiling(dadr(COL_REC_SHIP_QUANT & ColNo) / ORDER_U_QUANT), Info.MAX_UNIT_QUANT)
                If IsDBNull(dadr(COL_REC_SHIP_QUANT & ColNo)) = False Then dadr(COL_REC_DELV_ASP & ColNo) = calc.GetMoneyOfSalePrice(dadr(COL_REC_SHIP_QUANT & ColNo), SellPrice, Info.CHAIN_CAL_SELL_PRICE, Info.MAX_AMOUNT_SELL_PRICE)
                TotalSQuant += GetDecimalItem(dadr(COL_REC_SHIP_QUANT & ColNo), 0)
                TotalSUint += GetDecimalItem(dadr(COL_REC_SHIP_UNIT & ColNo), 0)
                TotalSSPrice += GetDecimalItem(dadr(COL_REC_DELV_ASP & ColNo), 0)
                TotalStoQuant += GetDecimalItem(dadr(COL_REC_STO_QUANT & ColNo), 0)
                TotalStoUint += GetDecimalItem(dadr(COL_REC_STO_UNIT & ColNo), 0)
                TotalSWeight += GetDecimalItem(dadr(COL_REC_SHIP_WEIGHT & ColNo), 0)
            Next

            ' Each line total is capped at its chain maximum before it is stored.
            TotalSQuant = calc.VerificationMaxValue(TotalSQuant, Info.MAX_QUANT)
            TotalSUint = calc.VerificationMaxValue(TotalSUint, Info.MAX_UNIT_QUANT)
            TotalSSPrice = calc.VerificationMaxValue(TotalSSPrice, Info.MAX_AMOUNT_SELL_PRICE)
            TotalStoQuant = calc.VerificationMaxValue(TotalStoQuant, Info.MAX_QUANT)
            TotalStoUint = calc.VerificationMaxValue(TotalStoUint, Info.MAX_UNIT_QUANT)
            TotalSWeight = calc.VerificationMaxValue(TotalSWeight, Info.MAX_WEIGHT)

            dadr(ShipQuant) = TotalSQuant
            dadr(ShipUnitQuant) = TotalSUint
            dadr(ShipAmountSellPrice) = TotalSSPrice
            dadr(StockoutQuant) = TotalStoQuant
            dadr(StocklUnitQuant) = TotalStoUint
            dadr(ShipWeignt) = TotalSWeight

            '原価金額、消費税の計算
            Dim Original_Price As Decimal = 0
            ' Cost is computed from total weight for the weight type and from total quantity
            ' otherwise; item tax is then derived from that cost.
            If Integer.Parse(HashInputTypeList.getAddInfo(InputViewID)) = 2 Then
                Original_Price = calc.GetMoneyOfCostFromWeight(TotalSWeight, OriginalPrice, ORDER_UNIT_WEIGHT_CD, Info.CHAIN_CAL_ORIGNL_PRICE, Info.MAX_AMOUNT_ORIGNL_PRICE)
            Else
                Original_Price = calc.GetMoneyOfCost(TotalSQuant, OriginalPrice, Info.CHAIN_CAL_ORIGNL_PRICE, Info.MAX_AMOUNT_ORIGNL_PRICE)
            End If

            dadr(ShipAmountOrignlPrice) = Original_Price

            'ShipItemTaxは、単体売上時使用する消費税額
            Dim ShipItemTaxMoney As Decimal = calc.GetShipmentAmountOfTax(Original_Price, TaxType, TaxRate, Info.CHAIN_TAX_RATE, Info.CHAIN_DECIMAL_TAX_CALC, Info.MAX_ITEM_TAX)
            dadr(ShipItemTax) = ShipItemTaxMoney

            '計の集計　'計の部分の自動計算
            '計項目の集計
            Select Case Me.page
                ' Page 1 shows units and quantity in grid columns 7 and 8 (quantity is not written
                ' in chain mode 16001), page 2 cost and sell amount, page 3 units and weight.
                Case 1
                    dsdr(7) = TotalSUint
                    If Info.CHAIN_MODE <> 16001 Then
                        dsdr(8) = TotalSQuant
                    End If
                Case 2
                    dsdr(7) = Original_Price
                    dsdr(8) = TotalSSPrice
                Case 3
                    dsdr(7) = TotalSUint
                    dsdr(8) = TotalSWeight
            End Select


            '集計部の自動計算
            AutoCalcTotal()

            Return True
        Catch ex As Exception
            Throw New Exception("自動計算処理が失敗しました" & vbCrLf & ex.Message)
        End Try

    End Function
#End Region

    ''' <summary>
    ''' Clears the over-order permission at the start of each cell edit.
    ''' </summary>
    Private Sub MultiRow_CellBeginEdit() Handles GcMultiRow1.CellBeginEdit
        Me.overFlag = False
    End Sub

#Region "AutoCalcTotal"
    '******************************************************************
    '　機能：合計項目の自動計算処理
    '　引数：なし
    '　機能説明：DetailsDataArrayの値を集計関数等を使用して計算する
    '******************************************************************
    Private Function AutoCalcTotal() As Boolean
        ' Sums the line totals of all detail rows into the five header totals and the tax total.
        ' Each total is capped at its chain maximum and written both to the text boxes and to
        ' ListDr.
        Try
            Dim TaxType As String = String.Empty        '消費税区分
            Dim TaxRate As Decimal = 0              '消費税率

            Dim ShipQuant As String = scr.getExtraValue(ex_SHIP_QUANT)
            Dim ShipUnitQuant As String = scr.getExtraValue(ex_SHIP_UNIT_QUANT)
            Dim ShipAmountOrignlPrice As String = scr.getExtraValue(ex_SHIP_AMOUNT_ORIGNL_PRICE)
            Dim ShipAmountSellPrice As String = scr.getExtraValue(ex_SHIP_AMOUNT_SELL_PRICE)
            Dim ShipWeignt As String = scr.getExtraValue(ex_SHIP_WEIGHT)
            Dim ShipItemTax As String = scr.getExtraValue(ex_SHIP_ITEM_TAX)

            TaxType = GetStringItem(ListDr(scr.getExtraValue(ex_TAXTYPE_CD)))                               '消費税計算区分
            TaxRate = GetDecimalItem(ListDr(scr.getExtraValue(ex_TAX_RATE)), 0)                  '消費税率


            Dim PTotalQuant As Decimal = 0           '出荷数量
            Dim PTotalOrignlPrice As Decimal = 0         '出荷原価金額
            Dim PTotalSellPrice As Decimal = 0         '出荷売価金額
            Dim PTotalWeight As Decimal = 0        '出荷単位数量
            Dim PTotalTax As Decimal = 0                                             '消費税計
            Dim PTotalUnit As Decimal = 0          '出荷重量

            ' PTotalWeight collects the line unit quantities and PTotalUnit the line weights; they
            ' end up in txtTotal2 and txtTotal3.
            For Each Item As DataRow In DetailsDataDataRowAry

                PTotalQuant = PTotalQuant + GetDecimalItem(Item(ShipQuant), 0)
                PTotalWeight = PTotalWeight + GetDecimalItem(Item(ShipUnitQuant), 0)
                PTotalOrignlPrice = PTotalOrignlPrice + GetDecimalItem(Item(ShipAmountOrignlPrice), 0)
                PTotalSellPrice = PTotalSellPrice + GetDecimalItem(Item(ShipAmountSellPrice), 0)
                PTotalUnit = PTotalUnit + GetDecimalItem(Item(ShipWeignt), 0)
                PTotalTax = PTotalTax + GetDecimalItem(Item(ShipItemTax), 0)

            Next

            ' Quantity total rounding: 1 floors, 2 rounds up, any other value rounds half away
            ' from zero. Examples: 2.5 gives 3, -2.5 gives -3, 2.4 gives 2.
            Select Case Info.CHAIN_CAL_QUANT_TOTAL
                Case 1
                    PTotalQuant = Math.Floor(PTotalQuant)
                Case 2
                    PTotalQuant = Math.Ceiling(PTotalQuant)
                Case Else
                    PTotalQuant = Fix(PTotalQuant + 0.5 * Math.Sign(PTotalQuant))
            End Select


            PTotalQuant = calc.VerificationMaxValue(PTotalQuant, Info.MAX_QUANT_TOTAL)
            txtTotal1.Text = PTotalQuant
            ListDr(scr.getSingleBindDBColumnName(txtTotal1.Name)) = PTotalQuant

            PTotalWeight = calc.VerificationMaxValue(PTotalWeight, Info.MAX_ORDERUNIT_QUANT_TOTAL)
            txtTotal2.Text = PTotalWeight
            ListDr(scr.getSingleBindDBColumnName(txtTotal2.Name)) = PTotalWeight

            PTotalUnit = calc.VerificationMaxValue(PTotalUnit, Info.MAX_UNIT_WEIGHT_TOTAL)
            txtTotal3.Text = PTotalUnit
            ListDr(scr.getSingleBindDBColumnName(txtTotal3.Name)) = PTotalUnit

            PTotalOrignlPrice = calc.VerificationMaxValue(PTotalOrignlPrice, Info.MAX_AMOUNT_ORIGNL_PRICE_TOTAL)
            txtTotal4.Text = PTotalOrignlPrice
            ListDr(scr.getSingleBindDBColumnName(txtTotal4.Name)) = PTotalOrignlPrice

            PTotalSellPrice = calc.VerificationMaxValue(PTotalSellPrice, Info.MAX_AMOUNT_SELL_PRICE_TOTAL)
            txtTotal5.Text = PTotalSellPrice
            ListDr(scr.getSingleBindDBColumnName(txtTotal5.Name)) = PTotalSellPrice

            ' The tax total is computed from the total cost and the summed item taxes using the
            ' chain's tax settings.
            ListDr(scr.getExtraValue(ex_SHIP_TAX_TOTAL)) = calc.GetShipmentAmountOfTaxTotal(PTotalOrignlPrice, PTotalTax, TaxType, TaxRate, Info.CHAIN_TAX_RATE, Info.CHAIN_DECIMAL_TAXSUM_CALC, Info.MAX_TAX_TOTAL)
            ListDr.AcceptChanges()

            Return True
        Catch ex As Exception
            Throw New Exception("合計の自動計算処理が失敗しました" & vbCrLf & ex.Message)
        End Try
    End Function
#End Region

#Region "toolbtnRec_ButtonClick(更新ボタン推下時処理)"
    '*******************************************************************************
    '機能：更新ボタン押下時処理
    '引数:
    '戻値:
    '機能説明：入力エラーがなければ変更データを保存する
    '*******************************************************************************
    Private Sub toolbtnRec_ButtonClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles toolbtnRec.ButtonClick
        ' EndEdit commits the current cell first, so its value is calculated before the error
        ' check and the save.
        Try
            'EndEditメソッド実行でフォーカス移動しません。
            GcMultiRow1.EndEdit()

            If GcMultiRow1.ValidateError = True Then
                'エラーがある時は、エラーのある場所を表示はしない。
                MsgBox("入力エラーが存在します" & vbCrLf & "エラー箇所を修正してください", MsgBoxStyle.Exclamation, Me.Text)
                Exit Sub
            End If

            'アップデート
            If Me.blnDataChange = True Then SaveAs()

        Catch ex As Exception
            MsgBox("データの更新に失敗しました" & vbCrLf & ex.Message & vbCrLf & ex.StackTrace, MsgBoxStyle.Critical, Me.Text)
        End Try
    End Sub
#End Region

#Region "SaveAs"
    '******************************************************************
    '　機能：保存
    '******************************************************************
    Private Sub SaveAs()
        ' Validates and writes the changes in one transaction: the header first when it changed or
        ' the data is ship-fixed, then the detail lines, with a rollback on either failure. After
        ' the commit, a fixed or sent screen is reset to editable.
        Try
            If Me.blnDataChange = False Then
                MsgBox("データは変更されていません", MsgBoxStyle.Information, Me.Text)
                Exit Sub
            End If

            ' Saving ship-fixed data needs confirmation, because UpdateList then clears the
            ' ship-fix date.
            If Me.blnDataFixation = 1 Then
                If MsgBox("出荷確定済データの変更を行うには、出荷確定解除を行なう必要があります" & vbCrLf & "出荷確定解除を行い、変更を保存しますか？", MsgBoxStyle.YesNo Or MsgBoxStyle.Question, Me.Text) = MsgBoxResult.No Then
                    Exit Sub
                End If
            End If


            '★Listの必須チェックを行う

            'リスト項目に必須の項目について処理を行う
            Dim chkList As ArrayList = scr.checkInputMustBe(Me.grpList.Controls)

            ' Only the first required-field message is shown.
            If chkList.Count <> 0 Then
                MsgBox(chkList(0), MsgBoxStyle.Exclamation, Me.Text)
                Exit Sub
            End If

            '明細の必須チェックを行う
            chkList = scr.checkInputMultiRowMustBe(Me.GcMultiRow1, GRID_NAME)
            If chkList.Count <> 0 Then
                MsgBox(chkList(0), MsgBoxStyle.Exclamation, Me.Text)
                Exit Sub
            End If

            '更新処理
            Dim MyEngine As IT2DBEngine.clsBaseEngine = Nothing

            If IsNothing(Me.Info.DBECTL) Then
                MsgBox("更新処理にてDBエラーが発生しました.", MsgBoxStyle.Exclamation, Me.Text)
                Exit Sub
            End If

            MyEngine = Me.Info.DBECTL.getEngine(scr.getMainDBEngineName_S(grpList.Name))

            If IsNothing(MyEngine) Then
                MsgBox("更新処理にてDBエラーが発生しました", MsgBoxStyle.Exclamation, Me.Text)
                Exit Sub
            End If

            ' From here on, every failure rolls back before returning.
            MyEngine.engineTransStart()

            'Listの更新をかける
            If FlagListChange = True OrElse Me.blnDataFixation = 1 Then
                If UpdateList(MyEngine) = False Then
                    MyEngine.engineTransRollBack()
                    MsgBox("ヘッダ更新失敗" & vbCrLf & MyEngine.ERR_MSG, MsgBoxStyle.Exclamation, Me.Text)
                    Exit Sub
                End If
            End If

            '明細の更新処理関数
            If FlagDetailChange = True Then
                If UpdateDetail(MyEngine) = False Then
                    MyEngine.engineTransRollBack()
                    MsgBox("明細更新失敗" & vbCrLf & MyEngine.ERR_MSG, MsgBoxStyle.Exclamation, Me.Text)
                    Exit Sub
                End If
            End If

            MyEngine.engineTransCommit()

            Me.blnDataChange = False
            FlagListChange = False
            FlagDetailChange = False

            '登録、最新表示ボタンはEnabledをfalseとする
            Me.setRecButtonEnabled(False)
            '登録、最新表示ボタンはVisibleをfalseとする
            setRecButtonVisible(False)

            MsgBox("保存が完了しました", MsgBoxStyle.Information, Me.Text)

            ' The saved data no longer counts as fixed, so the grid is rebound and restyled in
            ' editable form.
            If Me.blnDataFixation <> 0 Then
                Me.blnDataFixation = 0
                GcMultiRow1.DataSource = Nothing
                GcMultiRow1.DataSource = DataSet1.Tables(0)
                MakeReceiverHeader()
                SetReceiverList()
                setMRDataGridStyle()
            End If

        Catch ex As Exception
            Throw New Exception("保存処理が失敗しました" & vbCrLf & ex.Message)
        End Try
    End Sub
#End Region

#Region "UpdateList"
    '******************************************************************
    '　機能：品番単位＿一覧更新
    '　引数：MyEngine     -     使用するメソッド
    '******************************************************************
    Private Function UpdateList(ByRef MyEngine As IT2DBEngine.clsBaseEngine) As Boolean
        ' Builds one UPDATE for the header row from ListDr, using the list where hash plus the
        ' detail key. It returns False when executeSQL returns a positive value, when no header
        ' row is loaded, or on error.
        Try
            Dim MySetHash As IT2CommonLib.IT2EXHashTable = Nothing  '更新データ
            Dim MySQLEdit As New IT2DBEngine.clsSQLEdit             'SQL文字列編集クラス
            Dim MyRow As DataRow = Nothing

            Dim MySQLEdit1 As String = String.Empty

            Dim MySort As IT2CommonLib.IT2EXHashTable = Nothing
            Dim MyWHash As New IT2CommonLib.IT2EXHashTable

            If IsNothing(ListDr) Then
                MsgBox("データが正しく取得できていません", MsgBoxStyle.Exclamation, Me.Text)
                Exit Function
            End If

            MyWHash = Me.ListWHash
            scr.setSingleBindDBWhere(Me.txtDetailKey.Name, Me.txtDetailKey.Text, MyWHash)

            scr.setSingleUpdateSet(ListDr, grpList, MySetHash)

            Dim shipTaxTotal As String = scr.getExtraValue(ex_SHIP_TAX_TOTAL)

            'ヘッダ計項目
            If FlagDetailChange = True Then
                ' Totals are recomputed and added only when detail lines changed.
                Call AutoCalcTotal()
                MySetHash.Add(scr.getSingleBindDBColumnName(Me.txtTotal1.Name), ListDr(scr.getSingleBindDBColumnName(Me.txtTotal1.Name)))
                MySetHash.Add(scr.getSingleBindDBColumnName(Me.txtTotal2.Name), ListDr(scr.getSingleBindDBColumnName(Me.txtTotal2.Name)))
                MySetHash.Add(scr.getSingleBindDBColumnName(Me.txtTotal3.Name), ListDr(scr.getSingleBindDBColumnName(Me.txtTotal3.Name)))
                MySetHash.Add(scr.getSingleBindDBColumnName(Me.txtTotal4.Name), ListDr(scr.getSingleBindDBColumnName(Me.txtTotal4.Name)))
                MySetHash.Add(scr.getSingleBindDBColumnName(Me.txtTotal5.Name), ListDr(scr.getSingleBindDBColumnName(Me.txtTotal5.Name)))
                MySetHash.Add(shipTaxTotal, ListDr(shipTaxTotal))
            End If

            ' Each header save stamps the update time and clears the pick list date; ship-fixed
            ' data also has its ship-fix date cleared.
            MySetHash.Add(scr.getExtraValue(ex_LIST_UP_DATE), Format(Date.Now, "yyyy/MM/dd HH:mm:ss"))
            MySetHash.Add(scr.getExtraValue(ex_PICKLIST_DATE), DBNull.Value)
            If blnDataFixation = 1 Then
                MySetHash.Add(scr.getExtraValue(ex_SHIPFIX_DATE), DBNull.Value)
            End If

            '更新SQL文字列を取得
            MyEngine.makeDataRowUpdate(MyRow, "PICKING_ORDERSHIP_LIST_UPDATE")
            MySQLEdit1 = MySQLEdit.makeSQLUpdate(MyRow, MySetHash, MyWHash, MySort, "")

            '更新処理実行
            If MyEngine.executeSQL(MySQLEdit1) > 0 Then
                Return False
            End If
            Return True

        Catch ex As Exception
            MsgBox("List更新処理に失敗しました" & vbCrLf & ex.Message & vbCrLf & ex.StackTrace, MsgBoxStyle.Critical, Me.Text)
            Return False
        End Try
    End Function
#End Region

#Region "UpdateDetail"
    '******************************************************************
    '　機能：メインデータ更新処理
    '　引数：MyEngine     -     使用するメソッド
    '******************************************************************
    Private Function UpdateDetail(ByRef MyEngine As IT2DBEngine.clsBaseEngine) As Boolean
        ' Writes one UPDATE per edited line and per destination with any order value, keyed by
        ' index, trade number, line number and destination code. Each update carries the line
        ' totals plus that destination's own values.
        Try
            Dim MySetHash As New IT2CommonLib.IT2EXHashTable       '更新データ
            Dim MySQLEdit As New IT2DBEngine.clsSQLEdit        'SQL文字列編集クラス
            Dim MyRow As DataRow = Nothing

            Dim MySQLEdit1 As String = String.Empty         'DB部明細(出)のみ

            Dim MySort As New IT2CommonLib.IT2EXHashTable     'ソート条件は存在しないためダミーをセット
            Dim MyWHash As IT2CommonLib.IT2EXHashTable

            If IsNothing(DetailsDataDataRowAry) Then
                MsgBox("データが正しく取得できていません", MsgBoxStyle.Exclamation, Me.Text)
                Exit Function
            End If

            Dim indexCol As String = scr.getExtraValue(ex_INDEX)
            Dim tr_no_col As String = scr.getExtraValue(ex_TRADE_NUMBER)
            Dim line_no_col As String = scr.getExtraValue(ex_LINE_NO)
            Dim ship_cd_col As String = scr.getExtraValue(ex_FINL_DELV_CD)

            Dim ShipQuant As String = scr.getExtraValue(ex_SHIP_QUANT)
            Dim ShipUnitQuant As String = scr.getExtraValue(ex_SHIP_UNIT_QUANT)
            Dim ShipAmountOrignlPrice As String = scr.getExtraValue(ex_SHIP_AMOUNT_ORIGNL_PRICE)
            Dim ShipAmountSellPrice As String = scr.getExtraValue(ex_SHIP_AMOUNT_SELL_PRICE)
            Dim StockoutQuant As String = scr.getExtraValue(ex_STOCKOUT_QUANT)
            Dim StocklUnitQuant As String = scr.getExtraValue(ex_STOCKOUT_UNIT_QUANT)
            Dim ShipWeignt As String = scr.getExtraValue(ex_SHIP_WEIGHT)
            Dim ShipItemTax As String = scr.getExtraValue(ex_SHIP_ITEM_TAX)

            Dim DELV_SHIP_QUANT As String = scr.getExtraValue(ex_DELV_SHIP_QUANT)
            Dim DELV_SHIP_UNIT_QUANT As String = scr.getExtraValue(ex_DELV_SHIP_UNIT_QUANT)
            Dim DELV_STOCKOUT_QUANT As String = scr.getExtraValue(ex_DELV_STOCKOUT_QUANT)
            Dim DELV_STOCKOUT_UNIT_QUANT As String = scr.getExtraValue(ex_DELV_STOCKOUT_UNIT_QUANT)
            Dim STOCKOUT_CD As String = scr.getExtraValue(ex_STOCKOUT_CD)           '倉出納品先コード
            Dim DELV_SHIP_WEIGHT As String = scr.getExtraValue(ex_DELV_SHIP_WEIGHT)
            Dim DELV_SHIP_SELL_PRICE As String = scr.getExtraValue(ex_DELV_SHIP_AMOUNT_SELL_PRICE)


            For Each DetialItem As DataRow In DetailsDataDataRowAry
                MyWHash = New IT2CommonLib.IT2EXHashTable
                MyWHash.Add(indexCol, GetStringItem(DetialItem(indexCol)))
                MyWHash.Add(tr_no_col, GetStringItem(DetialItem(tr_no_col)))
                MyWHash.Add(line_no_col, GetStringItem(DetialItem(line_no_col)))

                ' Lines are matched by their line number text against EditIndexAry.
                If EditIndexAry.Contains(GetStringItem(DetialItem(line_no_col))) Then
                    For colNo As Integer = 1 To HashDispReceiverList.Count
                        If IsDBNull(DetialItem(COL_REC_ORDER_QUANT & colNo)) = False OrElse
                            IsDBNull(DetialItem(COL_REC_ORDER_UNIT & colNo)) = False OrElse
                            IsDBNull(DetialItem(COL_REC_ORDER_WEIGHT & colNo)) = False Then
                            ' Suffix colNo maps back to list index colNo-1, the pairing that
                            ' MakeDataTable set up.
                            Dim recKey As String = HashDispReceiverList.getKey(colNo - 1)
                            ' The destination code key is replaced for each destination, so one
                            ' where hash serves every update of the line.
                            If MyWHash.Contains(ship_cd_col) Then MyWHash.Remove(ship_cd_col)
                            MyWHash.Add(ship_cd_col, recKey)

                            MySetHash = New IT2CommonLib.IT2EXHashTable

                            Dim delv_ship_quant_col As String = COL_REC_SHIP_QUANT & colNo
                            Dim delv_ship_unit_col As String = COL_REC_SHIP_UNIT & colNo
                            Dim delv_asp_col As String = COL_REC_DELV_ASP & colNo
                            Dim delv_sto_quant_col As String = COL_REC_STO_QUANT & colNo
                            Dim dele_sto_uint_col As String = COL_REC_STO_UNIT & colNo
                            Dim delv_ship_weight_col As String = COL_REC_SHIP_WEIGHT & colNo
                            Dim delv_sto_cd As String = COL_REC_STO_CD & colNo

                            MySetHash.Add(ShipQuant, DetialItem(ShipQuant))
                            MySetHash.Add(ShipUnitQuant, DetialItem(ShipUnitQuant))
                            MySetHash.Add(ShipAmountOrignlPrice, DetialItem(ShipAmountOrignlPrice))
                            MySetHash.Add(ShipAmountSellPrice, DetialItem(ShipAmountSellPrice))
                            MySetHash.Add(StockoutQuant, DetialItem(StockoutQuant))
                            MySetHash.Add(StocklUnitQuant, DetialItem(StocklUnitQuant))
                            MySetHash.Add(ShipWeignt, DetialItem(ShipWeignt))
                            MySetHash.Add(ShipItemTax, DetialItem(ShipItemTax))

                            MySetHash.Add(DELV_SHIP_QUANT, DetialItem(delv_ship_quant_col))
                            MySetHash.Add(DELV_SHIP_UNIT_QUANT, DetialItem(delv_ship_unit_col))
                            MySetHash.Add(DELV_STOCKOUT_QUANT, DetialItem(delv_sto_quant_col))
                            MySetHash.Add(DELV_STOCKOUT_UNIT_QUANT, DetialItem(dele_sto_uint_col))
                            MySetHash.Add(STOCKOUT_CD, DetialItem(delv_sto_cd))
                            MySetHash.Add(DELV_SHIP_WEIGHT, DetialItem(delv_ship_weight_col))
                            MySetHash.Add(DELV_SHIP_SELL_PRICE, DetialItem(delv_asp_col))

                            MySetHash.Add(scr.getExtraValue(ex_DETAIL_UP_DATE), Format(Date.Now, "yyyy/MM/dd HH:mm:ss"))

                            '更新SQL文字列を取得
                            MyEngine.makeDataRowUpdate(MyRow, "PICKING_ORDERSHIP_DETAILS_UPDATE")
                            MySQLEdit1 = MySQLEdit.makeSQLUpdate(MyRow, MySetHash, MyWHash, MySort, "")

                            '更新処理実行
                            If MyEngine.executeSQL(MySQLEdit1) > 0 Then
                                ' Any positive return from executeSQL stops the loop with False,
                                ' and SaveAs then rolls back.
                                Return False
                            End If
                        End If
                    Next
                End If

            Next
            Return True
        Catch ex As Exception
            MsgBox("Detail更新処理に失敗しました" & vbCrLf & ex.Message & vbCrLf & ex.StackTrace, MsgBoxStyle.Critical, Me.Text)
            Return False
        End Try
    End Function
#End Region

#Region "Private Sub GetDetailSwitchXML()"
    '機能：入力形式毎設定XMLファイルの作成
    Private Sub GetDetailSwitchXML()
        ' Makes sure the per-user file has entries "0" and "1" (default "0"), then restores
        ' viewID, InputViewID and page from them. Out-of-range values fall back to the first
        ' type's first view.
        Try

            Dim MyRow() As DataRow = Nothing

            If Me.GnXml.initWriteXml() Then
                GnXml.getDataRowAry(MyRow, Info.USER_CODE, Me.DISPLAY_ID, "0")
                If MyRow.Length = 0 Then
                    GnXml.setEditValue(Info.USER_CODE, Me.DISPLAY_ID, "0", "0")
                    GnXml.xmlFileMake()
                End If

                MyRow = Nothing
                GnXml.getDataRowAry(MyRow, Info.USER_CODE, Me.DISPLAY_ID, "1")
                If MyRow.Length = 0 Then
                    GnXml.setEditValue(Info.USER_CODE, Me.DISPLAY_ID, "1", "0")
                    GnXml.xmlFileMake()
                End If

                MyRow = Nothing
            End If

            ' The stored view ID is read first; the range checks below decide whether it is kept.
            viewID = GetIntegerItem(GnXml.getValue(Info.USER_CODE, Me.DISPLAY_ID, "0"))

            ' InputViewID is read only when more than one input type exists; otherwise it stays as
            ' getInputTypeData left it.
            If HashInputTypeList.Count > 1 Then
                Me.InputViewID = GetIntegerItem(GnXml.getValue(Info.USER_CODE, Me.DISPLAY_ID, "1"))
            End If

            ' A stored view ID outside the current type's range falls back to the first type's
            ' first view at page 1. Example: first view 3, two types and 3 pages accept 3 to 9.
            If viewID < Integer.Parse(HashInputTypeList(InputViewID)) OrElse viewID > Integer.Parse(HashInputTypeList(InputViewID)) + (HashInputTypeList.Count - 1) * MaxPage Then
                Me.InputViewID = 0
                viewID = Integer.Parse(HashInputTypeList(InputViewID))
                Me.page = 1
            Else
                If InputViewID < 0 OrElse InputViewID > 2 Then
                    InputViewID = 0
                    viewID = Integer.Parse(HashInputTypeList(InputViewID))
                    page = 1
                Else
                    ' The page assumes three views per type: type code 1 with view 4 gives page 4
                    ' - 3 + 1 = 2.
                    Me.page = viewID - Integer.Parse(HashInputTypeList.getAddInfo(InputViewID)) * 3 + 1
                End If
            End If

        Catch ex As Exception
            Throw New Exception("XMLファイル作成失敗" & vbCrLf & ex.Message)
        End Try
    End Sub
#End Region

#Region "Private Sub getInputTypeData()"
    '入力形式の設定
    Private Sub getInputTypeData()
        ' Asks the grid definition which of the three input types are in use. Each one found
        ' becomes the next entry of HashInputTypeList, holding its first view ID and type code.
        Try
            Dim intcnt As Integer = 0
            'IT2EXHashTable(Of Key:連番 Value:ViewID AddInfo:入力形式(0:数量発注単位 1:発注単位数量 2:重量)) 作成
            Dim TmpHash As New IT2CommonLib.IT2EXHashTable

            '0～2 (数量発注単位 発注単位数量 重量)
            For i As Integer = 0 To 2
                '使用する入力形式を取得する
                Dim useID As Integer = 0
                If scr.getGridInputUse(GRID_NAME, i, useID) Then
                    TmpHash.Add(i, BTN_CHANGE_TITLE(i))
                    Me.showBtnTitleAry.Add(BTN_CHANGE_TITLE(i))
                    Me.HashInputTypeList.Add(intcnt, useID, i.ToString)
                    intcnt = intcnt + 1
                End If

            Next

            'ボタン表示名の並びを設定する
            If TmpHash.Count = 3 Then
                ' With three types the captions become [1, 2, 0], so position n names the type
                ' after n. With two types, reversing has the same effect: types 0 and 2 give [2,
                ' 0].
                Me.showBtnTitleAry.Clear()
                Me.showBtnTitleAry.Add(TmpHash(1))
                Me.showBtnTitleAry.Add(TmpHash(2))
                Me.showBtnTitleAry.Add(TmpHash(0))
            ElseIf TmpHash.Count = 2 Then
                Me.showBtnTitleAry.Reverse()
            ElseIf TmpHash.Count = 1 Then
                ' A single type pins InputViewID to 0.
                Me.InputViewID = 0
            End If

        Catch ex As Exception
            Throw New Exception("入力形式取得失敗" & vbCrLf & ex.Message)
        End Try
    End Sub
#End Region

#Region "Private Sub OnClosed(ByVal e As System.EventArgs)"
    '******************************************************************
    '機能：画面終了時処理
    '******************************************************************
    Protected Overrides Sub OnClosed(ByVal e As System.EventArgs)
        ' Saves the current view and input type for the next opening, then stops the leave events
        ' of the combos and two header boxes.
        Try
            'ユーザーの選択した発注単位の保存
            Me.GnXml.setEditValue(Info.USER_CODE, Me.DISPLAY_ID, "0", Me.viewID.ToString)
            Me.GnXml.setEditValue(Info.USER_CODE, Me.DISPLAY_ID, "1", Me.InputViewID.ToString)

            Me.GnXml.xmlFileMake()

            'コンボボックス　ハンドル処理解除
            Me.cboKeyNo.setLeaveEvent(False)
            Me.cboWhere1.setLeaveEvent(False)
            Me.cboWhere2.setLeaveEvent(False)
            Me.cboWhere3.setLeaveEvent(False)
            Me.cboWhere4.setLeaveEvent(False)
            Me.txtListColU.setLeaveEvent(False)
            Me.txtListCol8.setLeaveEvent(False)

        Catch ex As Exception
            MsgBox("画面設定の保存に失敗しました", MsgBoxStyle.Critical, Me.Text)
        End Try

    End Sub
#End Region

    ''' <summary>
    ''' DBNull becomes empty text, and any failure also yields empty text.
    ''' </summary>
    Private Function GetStringItem(ByVal obj As Object) As String
        Try
            If IsDBNull(obj) Then Return String.Empty
            Return obj.ToString()
        Catch ex As Exception
            Return String.Empty
        End Try
    End Function

    ''' <summary>
    ''' DBNull gives 0; a value that does not parse as Decimal gives OverFlowDec.
    ''' </summary>
    Private Function GetDecimalItem(ByVal obj As Object, Optional ByVal OverFlowDec As Decimal = 0) As Decimal
        Try
            Dim dec As Decimal = 0
            If IsDBNull(obj) Then Return 0
            If Decimal.TryParse(obj, dec) Then
                Return dec
            Else
                Return OverFlowDec
            End If
        Catch ex As Exception
            Return 0
        End Try
    End Function

    ''' <summary>
    ''' DBNull or unparsable values give 0; "12.5" also gives 0, because Integer.TryParse rejects
    ''' decimals.
    ''' </summary>
    Private Function GetIntegerItem(ByVal obj As Object) As Integer
        Try
            Dim int As Integer = 0
            If IsDBNull(obj) Then Return 0
            If Integer.TryParse(obj, int) Then
                Return int
            Else
                Return 0
            End If
        Catch ex As Exception
            Return 0
        End Try
    End Function

    ''' <summary>
    ''' Only text that Boolean.TryParse accepts, such as "True" or "false", yields a value; anything
    ''' else gives False.
    ''' </summary>
    Private Function GetBooleanItem(ByVal obj As Object) As Boolean
        Try
            Dim b As Boolean = False
            If IsDBNull(obj) Then Return False
            If Boolean.TryParse(obj, b) Then
                Return b
            Else
                Return False
            End If
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Rounds half away from zero at the given number of digits: 2.35 with 1 digit gives 2.4, -2.35
    ''' gives -2.4, and 0 gives 0.
    ''' </summary>
    Private Function GetDecRound(ByVal value As Decimal, ByVal digits As Integer) As Decimal
        Try
            Dim powdigit As Double = 0
            powdigit = Math.Pow(10, digits)
            If value > 0 Then
                Dim d As Decimal = Math.Floor(value * powdigit + 0.5) / powdigit
                Return d
            Else
                Return Math.Ceiling(value * powdigit - 0.5) / powdigit
            End If
        Catch ex As Exception
            Throw New Exception(ex.Message & vbCrLf & ex.StackTrace)
        End Try
    End Function

#Region "OverrideMethod"
    '******************************************************************
    '　機能：PageDownキー押下処理
    '******************************************************************
    Public Overrides Sub KEY_PageDown_Press()
        ' PageDown moves to the previous destination page unless already on the first.
        If Me.RecPage = 0 Then Exit Sub
        ClickpicBefore()

    End Sub

    '******************************************************************
    '　機能：PageUpキー押下処理
    '******************************************************************
    Public Overrides Sub KEY_PageUp_Press()
        ' PageUp moves to the next destination page unless already on the last.
        If Me.RecPage = RecPageMax - 1 Then Exit Sub
        ClickpicNext()

    End Sub

    '*******************************************************************************
    'Function:F2キー制御
    '機能説明: 　　：F2キー押下でBefore
    '*******************************************************************************
    Public Overrides Sub KEY_F2_Press()
        ' F2 and F3 move between records only in popup mode 0.
        If Me.DispayMode <> 0 Then Exit Sub
        MoveData(0)
    End Sub

    '*******************************************************************************
    'Function:F3キー制御
    '機能説明: 　　：F3キー押下でNext
    '*******************************************************************************
    Public Overrides Sub KEY_F3_Press()
        If Me.DispayMode <> 0 Then Exit Sub
        MoveData(1)
    End Sub

    '*******************************************************************************
    'Function:F4キー制御
    '機能説明: 　　：F4キー押下で更新　
    '*******************************************************************************
    Public Overrides Sub KEY_F4_Press()
        ' F4 saves like the save button, after a header date check.
        Try
            GcMultiRow1.EndEdit()
            If Me.grpListTextBoxDateCheck() = False Then Exit Sub              '日付項目チェック

            If GcMultiRow1.ValidateError = True Then
                MsgBox("入力エラーが存在します" & vbCrLf & "エラー箇所を修正してください", MsgBoxStyle.Exclamation, Me.Text)
                Exit Sub
            End If

            'アップデート
            If Me.blnDataChange = True Then SaveAs()

        Catch ex As Exception
            MsgBox("データの更新に失敗しました" & vbCrLf & ex.Message & vbCrLf & ex.StackTrace, MsgBoxStyle.Critical, Me.Text)
        End Try

    End Sub
#End Region

#End Region
End Class
