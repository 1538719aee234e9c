' Builds this form's screen at load time and switches it between key entry and data display.
' OnLoad saves an empty schema copy of DataSet1 in ds, then MakeInitDisplay sets up scr from a
' chain-specific XML file, wires the group boxes and the MultiRow grid, fills the combo boxes and
' partner data, and calls initScreen to return to key entry. showData sets blnDataFixation from
' the shipping check, stops on file-input data unless deleting, rebinds a fresh clone of ds, and
' calls setDisplayShow. setDisplayShow loads the list and detail data and applies the PROC_MODE
' rules, between setHandleOff and setHandleOn.
Imports GrapeCity.Win.MultiRow
Imports System.IO

Partial Public Class FrmV7TradeTelephoneForNorritro
    Inherits System.Windows.Forms.Form

    Public WithEvents txtDetailKey As IT2CommonLib.IT2EXCtextBox

#Region "定数定義 "
    ''' <summary>
    ''' Combined with info.DIR_CHAIN_XML in MakeInitDisplay to give the screen definition file,
    ''' DISP_FrmV7TradeTelephoneForNorritro.xml, inside that folder.
    ''' </summary>
    Private DISPLAY_ID As String = "DISP_FrmV7TradeTelephoneForNorritro"
    Private DISPLAY_NAME As String = "FrmV7TradeTelephoneForNorritro"
    Private calc As New IT2CommonLib.ClsFuncCalculation
    Private blnDataFixation As Integer = 0 ''0・通常　1・出荷確定済　2・全制御（1月前）
    ''' <summary>
    ''' Holds only the schema of DataSet1, copied in OnLoad. initScreen and showData clone it each
    ''' time to get an empty DataSet1 with the same tables.
    ''' </summary>
    Private ds As New DataSet
    Private EditIndexAry As New ArrayList

    ''キー項目
    Private strIndex As String = String.Empty
    Private strDateNow As String = String.Empty

    '0・追加　1・変更　2・削除
    Private PROC_MODE As Integer = 0

    ''FORMクラス化で追加
#End Region

#Region "変数定義 "
    Dim beforeItemCode As String = String.Empty
#End Region

#Region "コンストラクタ"
    ' 画面初期化
    Public Sub New(ByVal paraInfo As IT2ShareInfo.clsShareInfo)

        ' この呼び出しは、デザイナで必要です。
        InitializeComponent()

        ' InitializeComponent() 呼び出しの後で初期化処理を追加します。

        info = paraInfo

        ' 画面上でキー入力した値をフォームのKeyPressイベントで取得するため
        Me.KeyPreview = True
    End Sub
#End Region

#Region "画面コントロールの作成 "
    ''' <summary>
    ''' 画面コントロールの作成
    ''' </summary>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Protected Overrides Sub OnLoad(ByVal e As System.EventArgs)
        Try
            ' Clone copies the structure without rows, so ds must be taken here, before
            ' MakeInitDisplay or any data load fills DataSet1.
            ds = DataSet1.Clone
            ' コントロールの作成
            MakeInitDisplay()
        Catch ex As Exception
            MsgBox("画面の作成に失敗しました" & vbCrLf & _
                ex.Message & vbCrLf & _
                ex.StackTrace, MsgBoxStyle.Critical, Me.Text)
            ' A failed build disposes the form, so it is never shown half set up.
            Me.Dispose()
        End Try
    End Sub

    Private Sub MakeInitDisplay()

        Try

            ' scr must exist before everything below, since each later step reads from or writes
            ' through it.
            scr = New IT2ScreenCtl.clsScreenCtl(info.DBECTL, info.CHAIN_CODE, info.USER_CODE)

            ' XMLの読み込み
            scr.initScreen(System.IO.Path.Combine(info.DIR_CHAIN_XML, DISPLAY_ID & ".xml"))

            ' 画面タイトル取得
            Me.Text = scr.getMyTitle()

            '共通的な設定
            setAllCtrlPropaty(Me)

            ToolBar4.Visible = False

            ''ビジネスロジック用情報
            '' コントロールの下付きコレクション作成
            scr.setCollectionInGroupBox(ListObjCollection, grpList)
            ' All three group boxes add to the same ListObjCollection, so list, center-info and
            ' option controls are handled as one set.
            scr.setCollectionInGroupBox(ListObjCollection, grpCenterInfo)
            scr.setCollectionInGroupBox(ListObjCollection, grpOptionItem)

            ' MyDefaultTemplate refers to the grid's live template, so the Btn_Cell10 change below
            ' affects it. DefTemplate is a separate clone taken before that change.
            MyDefaultTemplate = GcMultiRow1.Template
            DefTemplate = GcMultiRow1.Template.Clone
            DirectCast(MyDefaultTemplate.Row.Cells("Btn_Cell10"), ButtonCell).Enabled = True

            ' Binds the grid to Table 0 through the default template. showData repeats this call
            ' whenever DataSet1 is replaced.
            scr.setMultiRow(GcMultiRow1, MyDefaultTemplate, DataSet1.Tables(0), GRID_NAME)

            ''キー項目のコンボボックス設定
            makeKeyNoCombo()

            ''リスト項目のコンボボックス設定
            makeListComboBox()

            makeItemCodeComboBox()

            ''相手先マスタの情報読込
            getReciverDataAry()
            getSellerDataAry()

            ''初期処理
            initScreen()

            ' Stores the grid's database column information at position (1, 1, 0). This runs after
            ' initScreen, so it is set only when every earlier step succeeded.
            colLineNo = scr.getDBColInfoFromColNo(GRID_NAME, 1, 1, 0)
            info.setProcHistory(Me.Text, "画面開始", 0)

        Catch ex As Exception
            MsgBox("画面の作成に失敗しました" & vbCrLf & _
                ex.Message & vbCrLf & _
                ex.StackTrace, MsgBoxStyle.Critical, Me.Text)
            Me.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Walks the control tree depth first and applies setSimpleObjectProperty to every control,
    ''' container or not, so controls nested at any depth get the common settings.
    ''' </summary>
    Private Sub setAllCtrlPropaty(ByVal paraCtrl As Control)
        Try
            For Each ctrl As Control In paraCtrl.Controls
                If ctrl.HasChildren = True Then
                    scr.setSimpleObjectProperty(ctrl)
                    setAllCtrlPropaty(ctrl)
                Else
                    scr.setSimpleObjectProperty(ctrl)
                End If
            Next
        Catch ex As Exception
            ' Rethrows to MakeInitDisplay, whose handler shows the error and disposes the form.
            Throw ex
        End Try
    End Sub


#End Region

#Region "LIST部＠表示 "
    ''' <summary>
    ''' LIST部表示
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub setDisplayShow()
        Try

            ' Paired with setHandleOn at the end. If an exception occurs, setHandleOn is skipped
            ' and the form is closed in the catch block.
            setHandleOff()

            ''LIST部必須入力項目設定
            scr.initInputMustBe(grpList.Controls)
            scr.initInputMustBe(grpCenterInfo.Controls)
            scr.initInputMustBe(grpOptionItem.Controls)

            ''リスト情報取得
            getListData()

            ''リスト情報を表示
            setListShow()

            ''明細情報取得
            getDetailData()

            ''明細情報を表示
            setDetailShow(0)

            ''MultiRowのスタイル設定
            setMRDataGridStyle()

            ''品目コードの一覧を作る
            CreateItemCodeList()

            ''データ変更フラグ
            blnDataChange = False

            ''変更/削除時データ表示
            Select Case PROC_MODE
                ' In add mode, the first cboListCol8 item is chosen, center info is cleared, made
                ' optional and disabled, and the bound column is set to "1". AcceptChanges then
                ' marks ListDr unchanged, so this default is not treated as a user edit.
                Case 0  ''add
                    If cboListCol8.Items.Count > 0 Then
                        cboListCol8.SelectedIndex = 0
                        cboListCol9.SelectedIndex = -1
                        txtListCol10.Text = String.Empty

                        cboListCol9.MustBe = False
                        txtListCol10.MustBe = False
                        grpCenterInfo.Enabled = False

                        ListDr(scr.getSingleBindDBColumnName(cboListCol8.Name)) = "1"

                        ListDr.AcceptChanges()
                    End If


                Case 1, 2
                    If checkFileInput() > 0 Then
                        ' For file-input data, route code "02" selects the third cboListCol8 item
                        ' and any other code selects the first. Only the first item leaves center
                        ' info disabled.
                        If ListDr(scr.getExtraValue("ROUTE_CD")) = "02" Then
                            cboListCol8.SelectedIndex = 2
                        Else
                            cboListCol8.SelectedIndex = 0
                        End If
                    End If

                    If cboListCol8.SelectedIndex = 0 Then
                        cboListCol9.SelectedIndex = -1
                        txtListCol10.Text = String.Empty

                        cboListCol9.MustBe = False
                        txtListCol10.MustBe = False
                        grpCenterInfo.Enabled = False
                    Else
                        ' In edit mode, a non-first route makes center info editable and required.
                        ' In delete mode it only drops the requirement, since input is turned off
                        ' later by setMRDataGridStyle.
                        If PROC_MODE = 1 Then
                            cboListCol9.Enabled = True
                            txtListCol10.Enabled = True
                            cboListCol9.MustBe = True
                            txtListCol10.MustBe = True
                            grpCenterInfo.Enabled = True
                        ElseIf PROC_MODE = 2 Then
                            cboListCol9.MustBe = False
                            txtListCol10.MustBe = False
                        End If
                    End If
            End Select

            ''データグリッドを選択状態にする
            GcMultiRow1.CurrentCellPosition = New CellPosition(0, 0)

            ''ボタン再表示
            setToolButton(False)

            ''入力制御ON
            setHandleOn()

        Catch ex As Exception
            MsgBox("画面の作成に失敗しました(LIST表示失敗)" & vbCrLf & _
                ex.Message & vbCrLf & _
                ex.StackTrace, MsgBoxStyle.Critical, Me.Text)
            Me.Close()
        End Try

    End Sub

    ''' <summary>
    ''' Every grid row gets a double blue top and bottom border, then a red dash-dot-dot border when
    ''' the data is shipping-fixed (1). Rows are indexed in step with Table1, so the grid needs at
    ''' least as many rows as the table. In delete mode, input is turned off and Save is hidden only
    ''' for value 2. Otherwise, when blnStart is True, Save is hidden and input is set to 0 for
    ''' values 0 and 1, or 1 for value 2.
    ''' </summary>
    Private Sub setMRDataGridStyle(Optional ByVal blnStart As Boolean = True)
        Dim intIdx As Integer = 0
        Try

            ''罫線追加
            Dim bd As Border = New Border
            bd.Top = New Line(LineStyle.Double, System.Drawing.Color.Blue)
            bd.Bottom = New Line(LineStyle.Double, System.Drawing.Color.Blue)

            intIdx = 0
            For Each dr As DataRow In DataSet1.Tables("Table1").Rows
                GcMultiRow1.Rows(intIdx).Border = bd
                intIdx += 1
            Next

            ''出荷確定されていれば背景色を変更する
            If blnDataFixation = 1 Then
                intIdx = 0
                For Each dr As DataRow In DataSet1.Tables("Table1").Rows
                    GcMultiRow1.Rows(intIdx).Border = New Border(LineStyle.MediumDashDotDot, System.Drawing.Color.Red)
                    intIdx += 1
                Next
            End If

            Dim btnSw As Boolean = False

            ' Delete mode always takes this branch, whatever blnStart is. Mode 0 and mode 1 take
            ' the next branch only when blnStart is True.
            If PROC_MODE = 2 Then
                ''削除
                '全体に入力を無効にする
                AllControlNotInput(1)

                Select Case blnDataFixation
                    Case 0
                        ''通常
                        toolbtnSave.Visible = True

                    Case 1
                        ''出荷確定
                        intIdx = 0
                        For Each dr As DataRow In DataSet1.Tables("Table1").Rows
                            GcMultiRow1.Rows(intIdx).Border = New Border(LineStyle.MediumDashDotDot, System.Drawing.Color.Red)
                            intIdx += 1
                        Next

                        toolbtnSave.Visible = True

                    Case 2
                        ''全制限
                        toolbtnSave.Visible = False

                    Case Else
                End Select

            ElseIf blnStart = True Then

                ''変更
                toolbtnSave.Visible = False
                Select Case blnDataFixation
                    Case 0
                        ''通常
                        AllControlNotInput(0)

                    Case 1
                        ''出荷確定
                        intIdx = 0
                        For Each dr As DataRow In DataSet1.Tables("Table1").Rows
                            GcMultiRow1.Rows(intIdx).Border = New Border(LineStyle.MediumDashDotDot, System.Drawing.Color.Red)
                            intIdx += 1
                        Next

                        AllControlNotInput(0)

                    Case 2
                        ''全制限
                        AllControlNotInput(1)

                    Case Else
                End Select

            End If

        Catch ex As Exception
            MsgBox("画面の作成に失敗しました(LIST表示失敗)" & vbCrLf & _
                ex.Message & vbCrLf & _
                ex.StackTrace, MsgBoxStyle.Critical, Me.Text)
            Me.Close()
        End Try

    End Sub

#End Region
#Region "画面表示 "
    ''' <summary>
    ''' 画面表示
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub showData()
        Try
            ' Reset on every call so a fixed state from the previously shown key does not carry
            ' over.
            blnDataFixation = 0

            If PROC_MODE <> 0 Then

                If checkShipFix() > 0 Then
                    blnDataFixation = 1
                    MsgBox("該当データは出荷確定済データです", MsgBoxStyle.Information, Me.Text)
                End If

                ' Because And does not short-circuit, checkFileInput runs even in delete mode. For
                ' example, with PROC_MODE 1 and file-input data, the message is shown, the key
                ' combo is re-enabled and no data is loaded, while PROC_MODE 2 continues.
                If checkFileInput() > 0 And _
                   PROC_MODE <> 2 Then
                    MsgBox("該当データはファイル入力データのため、削除のみ行うことができます", MsgBoxStyle.Information, Me.Text)
                    cboKeyNo.Enabled = True
                    Exit Sub
                End If

            End If

            ''データグリッドの再表示
            DataSet1.Dispose()
            DataSet1 = Nothing
            GcMultiRow1.DataSource = Nothing

            DataSet1 = ds.Clone
            GcMultiRow1.DataSource = DataSet1.Tables(0)
            ' Rebinding through setMultiRow reapplies the default template to the new table.
            scr.setMultiRow(GcMultiRow1, MyDefaultTemplate, DataSet1.Tables(0), GRID_NAME)

            ''取得データの前準備及び表示処理
            setDisplayShow()

        Catch ex As Exception
            MsgBox("画面表示に失敗しました（変更/削除用画面表示処理）" & vbCrLf & _
                ex.Message & vbCrLf & _
                ex.StackTrace, MsgBoxStyle.Critical, Me.Text)
        End Try
    End Sub


#End Region

#Region "初期処理 "
    ''' <summary>
    ''' 初期処理
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub initScreen()
        ' Returns the form to key entry: the list and detail areas are disabled, Save is hidden,
        ' and the grid is bound to an empty clone of ds.
        Try

            setHandleOff()

            ''キー部入力可
            cboKeyNo.Enabled = True
            cboKeyNo.Text = String.Empty

            ''使っていないなら、それを隠す
            lblMsg.Visible = False

            ''コンボボックス初期化
            makeKeyNoCombo()

            ''パレット部入力不可
            grpList.Enabled = False

            ''明細部入力不可
            grpDetails.Enabled = False

            ''データ変更フラグ
            blnDataChange = False

            ''ボタン表示
            toolbtnSave.Visible = False
            setToolButton(True)

            ''必須項目のnullチェックのため
            scr.initInputMustBe(grpList.Controls)
            scr.initInputMustBe(grpCenterInfo.Controls)
            scr.initInputMustBe(grpOptionItem.Controls)

            ''初期化
            ''データグリッドのリセット
            DataSet1.Dispose()
            DataSet1 = Nothing
            GcMultiRow1.DataSource = Nothing
            ' Clears validation error marks left from earlier data before the grid is rebound.
            GcMultiRow1.ValidateErrorCells.Clear()    'エラーコンテナをクリアする
            DataSet1 = ds.Clone
            GcMultiRow1.DataSource = DataSet1.Tables(0)

            ''テーブルDataRow配列の初期化
            ListDr = Nothing
            ' Clearing both row references means no earlier record's rows stay referenced after
            ' the reset.
            DetailsDataDataRowAry = Nothing

            ' Focus returns to the key combo, where the next record is chosen.
            cboKeyNo.Focus()

        Catch ex As Exception
            MsgBox("画面の作成に失敗しました(LIST表示失敗)" & vbCrLf & _
                ex.Message & vbCrLf & _
                ex.StackTrace, MsgBoxStyle.Critical, Me.Text)
            Me.Close()
        End Try
    End Sub
#End Region

End Class
