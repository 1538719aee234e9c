' Drives a telephone order entry screen with a header and detail area over a GrapeCity MultiRow
' grid. The constructor picks the screen definition ID from the chain mode and wires the button
' handlers. OnLoad keeps an empty schema copy of DataSet1 in ds, and MakeInitDisplay builds the
' layout from that definition, then calls NoDataShow to leave the form empty. For a record,
' showData sets blnDataFixation from the shipped and file-input checks and rebinds the grid to a
' fresh empty clone of ds. It then calls setDisplayShow, which loads the list and detail data and
' lets setMRDataGridStyle set borders and input states from PROC_MODE and blnDataFixation.
Imports System.IO
Imports IT2CommonLib

''' <summary>
''' V7対応
''' 受注電話処理
''' </summary>
Partial Public Class FrmV7TradeTelephone
    Inherits IT2ScreenCtl.frmBaseDetailsMR


    Private calc As New ClsFuncCalculation

    Private strTmpInput As String
    Private strTmpList As String
    Private nDSRow As Integer


    'マスタ関連データ
#Region "定数定義"
#End Region
#Region "変数"
    ''' <summary>
    ''' Integer state set by showData: 0 for normal data, 1 for shipped data that stays editable, 2
    ''' for shipped data shown read-only. setMRDataGridStyle switches on these three values.
    ''' </summary>
    Private blnDataFixation As Integer = 0
    ''' <summary>
    ''' Holds the empty table structure of DataSet1 taken in OnLoad. NoDataShow and showData replace
    ''' DataSet1 with ds.Clone so each display starts from empty tables with the same columns.
    ''' </summary>
    Private ds As New DataSet
    Private EditIndexAry As New ArrayList
    Private strIndex As String = String.Empty
    Private strDateNow As String = String.Empty
    ''' <summary>
    ''' Modes 0 and 1 skip the shipped and file-input checks in showData. Mode 2 locks cboListColK
    ''' in setDisplayShow. Mode 3 takes the view-only branch of setMRDataGridStyle and suppresses
    ''' the file-input stop.
    ''' </summary>
    Private PROC_MODE As Integer = 0
    Private editMeisai As Boolean = False
    ''' <summary>
    ''' Set True only at the end of a successful setDisplayShow, after the data has been loaded.
    ''' </summary>
    Private buyerMsg As Boolean = False
#End Region
#Region "プロパティ"
#End Region

    ''' <summary>
    ''' MyBase.New must run first so the base form holds info before InitializeComponent and before
    ''' the DISPLAY_ID choice below reads info.CHAIN_MODE.
    ''' </summary>
    Public Sub New(ByRef info As IT2ShareInfo.clsShareInfo)

        '初期化
        MyBase.New(info)

        InitializeComponent()

        '表示IDの設定
        DISPLAY_ID = "DISP_FrmV7TradeTelephone"
        ' 18001 の伝票のキーは出荷管理番号（取引番号は伝票種類 22 の 0）なので、キーをその列に結ぶ画面定義
        If info.CHAIN_MODE = ConstSys.DiChainMode.TOBE Then DISPLAY_ID = "DISP_FrmV7TradeTelephone18001"
        DISPLAY_NAME = "TradeTelephone"

        ' Handlers are attached once per form instance here rather than through Handles clauses.
        AddHandler ToolBar1.ButtonClick, AddressOf ToolBar1_ButtonClick
        AddHandler ToolBar2.ButtonClick, AddressOf ToolBar2_ButtonClick
        AddHandler ToolBar3.ButtonClick, AddressOf ToolBar3_ButtonClick
        AddHandler btnSwitch.Click, AddressOf btnSwitch_Click
        AddHandler btnInputChange.Click, AddressOf btnInputChange_Click
        AddHandler btnRowAdd.Click, AddressOf btnAdd_Click
        AddHandler btnBuyerChange.Click, AddressOf btnBuyerChange_Click
    End Sub


#Region "画面イベント"
    ''' --------------------------------------------------------------------
    ''' <summary>
    ''' 初期表示イベント
    ''' </summary>
    ''' <remarks>
    ''' </remarks>
    ''' <para>作成情報：2010/xx/xx(xxxx) </para>
    ''' <para>改訂情報：</para>
    ''' --------------------------------------------------------------------
    Protected Overrides Sub OnLoad(ByVal e As EventArgs)
        Try
            ' Clone copies only the DataSet schema, not its rows. It must run before
            ' MakeInitDisplay because NoDataShow, called from there, clones ds.
            ds = DataSet1.Clone

            '画面の初期表示
            MakeInitDisplay()

        Catch ex As Exception
            MsgBox("画面の作成に失敗しました" & vbCrLf & ex.Message & vbCrLf & ex.StackTrace, MsgBoxStyle.Critical, Me.Text)
            ' A failed build disposes the form instead of leaving a half-initialized screen open.
            Me.Dispose()
        End Try
    End Sub

    ''' --------------------------------------------------------------------
    ''' <summary>
    ''' 初期表示処理
    ''' </summary>
    ''' <remarks>
    ''' </remarks>
    ''' <para>作成情報：2010/xx/xx(xxxx) xxx</para>
    ''' <para>改訂情報：2010/11/10 xxx 初期値先の暫定対応</para>
    ''' <para>改訂情報：2011/01/19(木)</para>
    ''' --------------------------------------------------------------------
    Public Overrides Sub MakeInitDisplay()
        ' scr has to be created and initScreen loaded before any property setup, grid page lookup
        ' or setMultiRow call, since those all read the loaded definition.
        Try
            '画面制御オブジェクトの生成
            scr = New IT2ScreenCtl.clsScreenCtl(Info.DBECTL, Info.CHAIN_CODE, Info.USER_CODE)
            '       画面のレイアウト作成
            scr.initScreen(Path.Combine(Info.DIR_CHAIN_XML, DISPLAY_ID & ".xml"))
            '       このフォームのタイトル設定
            Me.Text = scr.getMyTitle()
            '       画面上のコントロールの初期設定
            '       リスト部
            scr.setGroupBoxAllObjectProperty(grpList, False)
            '       詳細部
            scr.setGroupBoxAllObjectProperty(grpDetails)
            'キー部品
            scr.setSimpleObjectProperty(cboKeyNo)
            scr.setSimpleObjectProperty(lblKeyNo)

            'グリッドコントロール定義を配列にセット
            Call setListObject2Collection()

            ' グリッドのページ数を取得
            MaxPage = scr.getGridMaxPage(GRID_NAME)

            ' 詳細表示XMLを設定
            GnXml = Nothing
            ' GnXml must be loaded before GetDetailSwitchXML reads the per-item switch settings
            ' from it.
            GnXml = New clsGeneralXml(Path.Combine(Info.DIR_CHAIN_XML, "GN_DETAIL_SWITCH.xml"))
            ' 詳細表示XMLで設定されている項目毎のコントロールを設定
            GetDetailSwitchXML()

            ' 詳細表示が１ページなら切り替えボタンは無効
            If MaxPage <= 1 Then
                btnSwitch.Visible = False
                ' With a single page, viewID is forced to 0 so setMultiRow below always uses the
                ' first view.
                viewID = 0
            Else
                ' For example, viewID 0 and MaxPage 3 pass 1 and 3 into BTN_SWITCH_TITLE.
                btnSwitch.Text = String.Format(BTN_SWITCH_TITLE, viewID + 1, MaxPage)
            End If

            '' MULTIROWグリッド
            MyDefaultTemplate = GcMultiRow1.Template

            ' DefTemplate is cloned before Btn_Cell20 is enabled on MyDefaultTemplate, so it keeps
            ' the template as it was first loaded.
            DefTemplate = GcMultiRow1.Template.Clone()
            DirectCast(MyDefaultTemplate.Row.Cells("Btn_Cell20"), GrapeCity.Win.MultiRow.ButtonCell).Enabled = True

            '' ｸﾞﾘｯﾄﾞコントロール初期化
            scr.setMultiRow(GcMultiRow1, MyDefaultTemplate, DataSet1.Tables(0), GRID_NAME, viewID.ToString())
            '' ｸﾞﾘｯﾄﾞコントロール初期化完了

            '''行追加時にメッセージ処理を行わせる
            '''画面の初期表示中はとばす
            blnNoMsg = False

            '       配列へコピーする値の入っている添え字（スクリプトで設定している）
            setComboMakeDataRowAry()

            'リスト用コンボボックス作成
            makeListComboBox()

            ' Runs after the grid and combo data are prepared, so the form opens empty with only
            ' the key combo usable.
            NoDataShow()

            btnInputChange.Text = CType(c_BTN_MEISAI, String)

            '入力項目の設定
            colLineNo = scr.getDBColInfoFromColNo(GRID_NAME, 5, 1, 0)

            '送り先データリストの取得
            getReciverDataAry()
            getSellerDataAry()

            ' The caption is built from the label's current text plus "変更".
            btnBuyerChange.Text = lblListColK.Text & "変更"

            ' 処理履歴
            Info.setProcHistory(Me.Text, "画面開始")

        Catch ex As Exception
            MsgBox("画面の作成に失敗しました" & vbCrLf & ex.Message & vbCrLf & ex.StackTrace, MsgBoxStyle.Critical, Me.Text)
            Me.Dispose()
        End Try
    End Sub
#End Region


#Region "画面表示関連"
    ''' <summary>
    ''' 画面表示処理
    ''' </summary>
    ''' <remarks></remarks>
    Public Overrides Sub setDisplayShow()
        ' Handlers stay off while values are filled in, so loading does not fire change events.
        ' The list is loaded before the detail, and the grid styling runs last.
        Try
            '各項目ハンドルイベントOFF
            setHandleOff()

            ' 各項目表示前初期化
            DisplayInit()

            ' LIST領域表示
            getListData()                ' データ取得
            setListShow()

            ' DETAILS領域表示
            getDetailData()              ' データ取得
            setDetailShow()              ' 表示

            ''データグリッド関連
            Call setMRDataGridStyle()
            Call ShowTaxRateBoxOf14003()

            ' Cleared after filling so that loaded values are not treated as user edits.
            blnDataChange = False
            buyerMsg = True

            ' 変更の場合
            If PROC_MODE = 2 Then
                cboListColK.Enabled = False       ' 伝票区分コンボボックス　Disabled
            Else
                cboListColK.Enabled = True       ' 伝票区分コンボボックス　Enabled
            End If

            ' Passes False here, where NoDataShow passes True for the empty state.
            setToolButtonTel(False)

            '各項目ハンドルイベントON
            setHandleOn()
        Catch ex As Exception
            MsgBox("画面の作成に失敗しました(LIST表示失敗)" & vbCrLf & ex.Message & vbCrLf & ex.StackTrace, MsgBoxStyle.Critical, Me.Text)
            ' This path closes the form, while the OnLoad and MakeInitDisplay handlers dispose it.
            Me.Close()
        End Try
    End Sub

    ''' 14003 は税率を txtListColR で表示・入力チェック・保存するので、画面定義が隠していても税率（項目2）の所に出し、同じ列の項目2 を隠す
    Private Sub ShowTaxRateBoxOf14003()
        ' Copying Bounds gives txtListColR the exact position and size of txtListCol2.
        If Info.CHAIN_MODE = ConstSys.DiChainMode.BELNERIX Then txtListColR.Bounds = txtListCol2.Bounds : txtListColR.Visible = True : txtListCol2.Visible = False
    End Sub

    ''------------------------------------------------------------------------------
    ''' <summary>
    ''' ＭＲデータグリッドの画面表示処理
    ''' </summary>
    ''' <param name="blnStart">初期呼び出し時True</param>
    ''' <remarks></remarks>
    ''------------------------------------------------------------------------------
    Private Sub setMRDataGridStyle(Optional ByVal blnStart As Boolean = True)

        ' blnStart defaults to True, which is how setDisplayShow calls it. Only a False call
        ' reaches the last branch, which redraws borders without touching the enabled states.
        Try
            ''行数保持
            Dim intLine As Integer = 0

            'セルの書式を１行ごとに変える
            Dim bdr As GrapeCity.Win.MultiRow.Border = New GrapeCity.Win.MultiRow.Border
            bdr.Top = New GrapeCity.Win.MultiRow.Line(GrapeCity.Win.MultiRow.LineStyle.Double, Color.Blue)
            bdr.Bottom = New GrapeCity.Win.MultiRow.Line(GrapeCity.Win.MultiRow.LineStyle.Double, Color.Blue)

            ''一旦上の罫線を全部いれる
            intLine = 0
            ' The table rows act only as a counter. Grid row intLine is assumed to match table row
            ' intLine in order, and any mismatch raises an error that lands in the Catch below.
            For Each dr As DataRow In DataSet1.Tables("Table1").Rows
                GcMultiRow1.Rows(intLine).Border = bdr
                ''行数加算
                intLine = intLine + 1
            Next

            ' Mode 3 returns early whatever blnStart is. Input is always blocked, and the toolbar
            ' state depends on blnDataFixation.
            If PROC_MODE = 3 Then

                '' 出荷済みの確認
                btnInputChange.Enabled = False
                AllControlNotInput(2)
                Select Case blnDataFixation
                    Case 0
                        setToolButtonRec(True)
                    Case 1
                        '行数保持
                        intLine = 0
                        'セルの罫線を１行ごとに変える
                        For Each dr As DataRow In DataSet1.Tables("Table1").Rows
                            ' For fixation 1 the double blue border is replaced by a red
                            ' MediumDashDotDot border on every row.
                            GcMultiRow1.Rows(intLine).Border = New GrapeCity.Win.MultiRow.Border(GrapeCity.Win.MultiRow.LineStyle.MediumDashDotDot, Color.Red)
                            ''行数加算
                            intLine = intLine + 1
                        Next
                        setToolButtonRec(True)
                    Case 2
                        setToolButtonRec(False)
                End Select

                Exit Sub
            ElseIf blnStart = True Then
                ' On the first call, row adding and the rec toolbar are turned off before the
                ' fixation check. States 0 and 1 then reopen input with AllControlNotInput(0), and
                ' state 2 blocks it with AllControlNotInput(2).
                btnRowAdd.Enabled = False
                setToolButtonRec(False)
                Select Case blnDataFixation
                    Case 0      ' 複写元
                        ' 出荷済みの確認

                        btnInputChange.Enabled = True
                        '' DataGridの明細ボタン
                        btnInputChange.Text = CType(c_BTN_MEISAI, String)
                        AllControlNotInput(0)
                    Case 1      ' 修正可能
                        '行数保持
                        intLine = 0
                        'セルの罫線を１行ごとに変える
                        For Each dr As DataRow In DataSet1.Tables("Table1").Rows
                            GcMultiRow1.Rows(intLine).Border = New GrapeCity.Win.MultiRow.Border(GrapeCity.Win.MultiRow.LineStyle.MediumDashDotDot, Color.Red)
                            ''行数加算
                            intLine = intLine + 1
                        Next
                        btnInputChange.Enabled = True
                        '' DataGridの明細ボタン
                        btnInputChange.Text = CType(c_BTN_MEISAI, String)
                        AllControlNotInput(0)
                    Case 2      ' 参照のみ
                        btnInputChange.Enabled = False
                        AllControlNotInput(2)
                        Exit Sub
                End Select
            Else
                ' Later calls only redraw the red borders for fixation 1 and leave all enabled
                ' states as they are.
                Select Case blnDataFixation
                    Case 1      ' 修正可能
                        '行数保持
                        intLine = 0
                        'セルの罫線を１行ごとに変える
                        For Each dr As DataRow In DataSet1.Tables("Table1").Rows
                            GcMultiRow1.Rows(intLine).Border = New GrapeCity.Win.MultiRow.Border(GrapeCity.Win.MultiRow.LineStyle.MediumDashDotDot, Color.Red)
                            ''行数加算
                            intLine = intLine + 1
                        Next
                End Select

            End If

        Catch ex As Exception
            MsgBox("画面の作成に失敗しました(LIST表示失敗)" & vbCrLf & ex.Message & vbCrLf & ex.StackTrace, MsgBoxStyle.Critical, Me.Text)
            Me.Close()
        End Try

    End Sub

    ''------------------------------------------------------------------------------
    ''' <summary>
    ''' Display表示前の初期化処理
    '''   (Mustbe項目をピンク色にする)
    ''' </summary>
    ''' <remarks>オーバーライドメソッド</remarks>
    ''------------------------------------------------------------------------------
    Public Overrides Sub DisplayInit()
        Try
            'Gridは配列の処理は同じ
            scr.initInputMustBe(grpList.Controls)
            ' 画面定義を当て直すと 14003 の税率 txtListColR が隠れるので、伝票の無い時も出す
            Call ShowTaxRateBoxOf14003()

        Catch ex As Exception
            MsgBox("画面の作成に失敗しました(LIST表示失敗)" & vbCrLf & ex.Message & vbCrLf & ex.StackTrace, MsgBoxStyle.Critical, Me.Text)
            Me.Close()
        End Try
    End Sub


    ''------------------------------------------------------------------------------
    ''' <summary>
    ''' 項目をデータなしモードにする
    ''' </summary>
    ''' <remarks></remarks>
    ''------------------------------------------------------------------------------
    Public Overrides Sub NoDataShow()
        Try
            '各項目ハンドルイベントOFF
            setHandleOff()

            DisplayInit()                   ' 各項目表示前初期化

            grpList.Enabled = False         ' LIST領域を入力不可にする

            ' The grid is detached before the new empty DataSet1 is bound. ValidateErrorCells is
            ' cleared so error marks from the previous record do not stay on the empty grid.
            DataSet1.Dispose()
            DataSet1 = Nothing

            GcMultiRow1.DataSource = Nothing
            GcMultiRow1.ValidateErrorCells.Clear()

            DataSet1 = ds.Clone

            GcMultiRow1.DataSource = DataSet1.Tables(0)

            ' Clearing these row references leaves no header or detail row behind for later
            ' handlers to read.
            ListDr = Nothing
            DetailsDataDataRowAry = Nothing
            grpDetails.Enabled = False      ' DETAIL領域を入力不可にする
            grpList.Enabled = False         ' LIST領域を入力不可にする
            btnRowAdd.Enabled = False       '行追加
            btnInputChange.Enabled = False  '明細ボタン
            btnSwitch.Enabled = False       '表示切り替え

            ' The combo source arrays are rebuilt for the empty state.
            setComboMakeDataRowAry()

            '       キー項目の入力可否
            cboKeyNo.Enabled = True         ' キーコンボｸﾘｯｸ


            ' 電話受注の場合
            setToolButtonTel(True)

            setToolButtonRec(False)

            '受信した時だけEnabled = Trueになり、データ入力時だけtrueになっている
            '一旦falseにしておく
            editMeisai = False

            btnBuyerChange.Visible = False
            btnBuyerChange.Enabled = False

            ' The three totals are reset to "0" to match the empty grid.
            txtTotal1.Text = "0"
            txtTotal2.Text = "0"
            txtTotal3.Text = "0"

            blnDataChange = False

        Catch ex As Exception
            MsgBox("画面の作成に失敗しました(LIST表示失敗)" & vbCrLf & ex.Message & vbCrLf & ex.StackTrace, MsgBoxStyle.Critical, Me.Text)
            Me.Close()
        End Try
    End Sub

    ''------------------------------------------------------------------------------
    ''' <summary>
    ''' データ表示（レイアウト作成）
    ''' </summary>
    ''' <remarks></remarks>
    ''------------------------------------------------------------------------------
    Private Sub showData()
        '   DB上のデータから出力項目を作成する
        Try
            ' Reset on every call so a previous record's shipped state never carries over. Modes 0
            ' and 1 keep 0.
            blnDataFixation = 0
            '登録の時はチェックを行わない
            If PROC_MODE = 0 OrElse PROC_MODE = 1 Then
            Else
                '確定データのチェック
                '   出荷データがあればメッセージを出力する
                '   出荷済の場合は読み取り専用の表示とする

                If checkShipFix() > 0 Then
                    ' For example, if checkShipFix returns 1 and USER_SHIPTYPE is 2, the result is
                    ' 2 and the data is shown read-only. In a mode other than TOBE with a
                    ' different ship type, it would be 1 and stay editable.
                    If Info.CHAIN_MODE = ConstSys.DiChainMode.TOBE OrElse Info.USER_SHIPTYPE = 2 Then
                        ' 本部運用（出荷確定）の場合 または ユーザー設定が出荷確定の場合、出荷確定済みデータは修正不可
                        blnDataFixation = 2
                    Else
                        blnDataFixation = 1
                    End If

                    MsgBox("該当データは出荷確定済データです", MsgBoxStyle.Information, Me.Text)
                End If

                ''ファイル受信データかをチェックする
                If checkFileInput() > 0 AndAlso PROC_MODE <> 3 Then
                    ' File-input data in modes other than 3 stops here, before the grid is rebound
                    ' and before setDisplayShow runs. It leaves the key combo and cboListColK
                    ' enabled and the buyer change button hidden.
                    MsgBox("該当データはファイル入力データのため、削除のみ行うことができます", MsgBoxStyle.Information, Me.Text)
                    cboKeyNo.Enabled = True
                    editMeisai = False
                    btnBuyerChange.Visible = False
                    btnBuyerChange.Enabled = False
                    cboListColK.Enabled = True
                    Exit Sub
                End If
            End If

            ' This repeats the rebinding done in NoDataShow and then reapplies setMultiRow with
            ' the current viewID, so the chosen view survives the reload.
            DataSet1.Dispose()
            DataSet1 = Nothing

            GcMultiRow1.DataSource = Nothing

            DataSet1 = ds.Clone

            GcMultiRow1.DataSource = DataSet1.Tables(0)

            scr.setMultiRow(GcMultiRow1, MyDefaultTemplate, DataSet1.Tables(0), _
                            GRID_NAME, viewID.ToString())

            ' 詳細表示を行う
            setDisplayShow()

        Catch ex As Exception
            ' Unlike the other handlers, this one reports the error without closing the form.
            MsgBox("画面表示に失敗しました（変更/削除用画面表示処理）" & vbCrLf & _
                    ex.Message & vbCrLf & _
                    ex.StackTrace, MsgBoxStyle.Critical, Me.Text)
        End Try
    End Sub


#End Region


End Class
