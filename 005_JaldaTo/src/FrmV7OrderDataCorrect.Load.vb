' Builds the order-slip correction form when it loads and routes its toolbar buttons. The
' constructor fixes scrMode and a first DISPLAY_ID. OnLoad copies DataSet1's schema into ds and
' calls MakeInitDisplay, which refines DISPLAY_ID by chain and, when DisplayMode is 1, by a column
' of the list row, then loads that screen definition into scr. From scr's extra values it picks
' the grid template, data mode and grid name, sets the visibility of the key, list, condition and
' detail groups, fills the grid and combos, and starts either from empty key combos or from the
' list row. Each toolbar handler wraps one Proc routine, and on an exception it shows a message,
' clears blnDataChange and disposes the form.
Imports System.Data.SqlClient
Imports IT2ShareInfo.clsShareInfo
Imports IT2ShareInfo.DBSearchAutoClass
Imports GrapeCity.Win.MultiRow
Imports IT2Logger

Partial Public Class FrmV7OrderDataCorrect
    Inherits System.Windows.Forms.Form


#Region "初期処理"
    '***********************************************************
    ''' <summary>
    ''' コンストラクタ（初期処理）
    ''' </summary>
    ''' <param name="paraInfo"></param>
    ''' <param name="paraMode"></param>
    ''' <remarks></remarks>
    '***********************************************************
    Public Sub New(ByRef paraInfo As IT2ShareInfo.clsShareInfo, ByVal paraMode As Integer)
        ' paraInfo is kept in Info as the session for every later call. scrMode 0 selects the
        ' store correction definition and 1 the telephone one. Any other mode leaves DISPLAY_ID at
        ' its field value.
        MyBase.New()
        'この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()
        scrMode = paraMode

        Select Case scrMode
            Case 0
                DISPLAY_ID = "DISP_FrmV7OrderDataCorrect"
            Case 1
                DISPLAY_ID = "DISP_FrmV7OrderDataCorrectTelephone"
        End Select

        '各初期処理を記述
        Info = paraInfo 'ログインセッション情報を取得
        ' DisplayMode is 0 after construction. The list-driven path in MakeInitDisplay runs only
        ' if the caller sets it to 1 before the form loads.
        DisplayMode = 0   'デフォルトモード設定

    End Sub
    '***********************************************************
    ''' <summary>
    ''' ロード時処理
    ''' </summary>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    '***********************************************************
    Protected Overrides Sub OnLoad(ByVal e As System.EventArgs)

        Try
            ' DataSet.Clone copies only the tables and columns of DataSet1, so ds starts with no
            ' rows.
            ds = DataSet1.Clone()

            '画面項目初期表示に伴う処理
            MakeInitDisplay()

        Catch ex As Exception
            ' Any failure while building the screen, including the wrapped exception from
            ' MakeInitDisplay, is shown with its stack trace. The form is then disposed instead of
            ' being shown half-built.
            MsgBox("画面の作成に失敗しました" & vbCrLf & ex.Message & vbCrLf & ex.StackTrace, MsgBoxStyle.Critical, Me.Text)

            MyBase.Dispose()

        End Try
    End Sub
    '***********************************************************
    ''' <summary>
    ''' 画面コントロール初期設定処理
    ''' </summary>
    ''' <remarks></remarks>
    ''' <history>
    ''' 1.0   2013/08/02      売伝、問注伝票データ対応
    ''' </history>
    '***********************************************************
    Private Sub MakeInitDisplay()

        Try
            '変更があるためここからー

            ' 25001・26001 の電話受注はキー項目が伝票番号・発注者・直接納品先（新規・自動採番のマスタチェックが読む項目2・3）の画面定義
            If scrMode = 1 AndAlso (Info.CHAIN_MODE = Info.CHAIN_CODE_25001 OrElse Info.CHAIN_MODE = Info.CHAIN_CODE_26001) Then DISPLAY_ID = "DISP_FrmV7OrderDataCorrectTelephone25001"
            ' 18001 は伝票訂正・電話受注とも最終納品日（18001 の出荷データ作成・出荷送信が伝票を選ぶ日）が必須の画面定義
            If Info.CHAIN_MODE = 18001 Then DISPLAY_ID &= "18001"
            '画面制御クラス生成
            scr = New IT2ScreenCtl.clsScreenCtl(Info.DBECTL, Info.CHAIN_CODE, Info.USER_CODE)

            '画面制御XML読込
            scr.initScreen(IO.Path.Combine(Info.DIR_CHAIN_XML, DISPLAY_ID & ".xml"))

            '************ 下記のとおり変更する。
            If DisplayMode = 1 Then
                ' The extra value DISPLAY_COLOMN names the column of the list row that chooses the
                ' layout. A value of 0 gives the store layout, and any other value gives the
                ' telephone layout.
                Dim COLOMN_NO As String = scr.getExtraValue("DISPLAY_COLOMN")
                Dim drOrder As DataRow = Nothing
                GetListDataFromOrderList(drOrder)
                If GetIntegerItem(drOrder(COLOMN_NO)) = 0 Then
                    '店舗事業
                    DISPLAY_ID = "DISP_FrmV7OrderDataCorrect"
                    ' In the store case only DISPLAY_ID and scrMode change, so scr keeps the
                    ' definition already loaded above.
                    scrMode = 0
                Else
                    DISPLAY_ID = "DISP_FrmV7OrderDataCorrectTelephone"
                    scrMode = 1
                    If Info.CHAIN_MODE = Info.CHAIN_CODE_25001 OrElse Info.CHAIN_MODE = Info.CHAIN_CODE_26001 Then DISPLAY_ID = "DISP_FrmV7OrderDataCorrectTelephone25001"
                    ' The telephone branch sets the full ID directly instead of appending, because
                    ' DISPLAY_ID was just reset to the base telephone name.
                    If Info.CHAIN_MODE = 18001 Then DISPLAY_ID = "DISP_FrmV7OrderDataCorrectTelephone18001"

                    '画面制御クラス生成
                    scr = New IT2ScreenCtl.clsScreenCtl(Info.DBECTL, Info.CHAIN_CODE, Info.USER_CODE)

                    '画面制御XML読込
                    scr.initScreen(IO.Path.Combine(Info.DIR_CHAIN_XML, DISPLAY_ID & ".xml"))

                End If
            End If
            ' 変更があるためここまでー

            '画面タイトル
            Me.Text = scr.getMyTitle()

            ' Both flags are read on every load. flagFileInputDataType is read only for the
            ' telephone layout, and setToolButton later uses it to decide whether the change
            ' button appears for file-input slips.
            flagPickDataUse = GetBoolItem(scr.getExtraValueNonErr("PICKING_DATA_USE"))
            flagPackStyleUse = GetBoolItem(scr.getExtraValueNonErr("PACKAGE_STYLE_USE"))
            If scrMode = 1 Then
                flagFileInputDataType = GetIntegerItem(scr.getExtraValueNonErr("FILE_INPUT_DATA_TYPE"))
            End If

            'データグリッドのテンプレートの設定
            Dim extraGridMode As String = scr.getExtraValueNonErr(ex_DATA_GRID_MODE)

            ' An empty grid mode falls back to the normal template. A non-empty value that matches
            ' none of the three cases leaves MyDefaultTemplate and the grid template as they were.
            If extraGridMode = String.Empty Then
                MyDefaultTemplate = MrTmpl_OrderCorrectNomal2
                Me.GcMultiRow1.Template = MyDefaultTemplate
            Else
                Select Case extraGridMode
                    Case ex_NOMAL_TYPE
                        MyDefaultTemplate = MrTmpl_OrderCorrectNomal2
                        Me.GcMultiRow1.Template = MyDefaultTemplate
                    Case ex_BUTTON_TYPE_1
                        MyDefaultTemplate = MrTmpl_OrderCorrectBtnType1
                        Me.GcMultiRow1.Template = MyDefaultTemplate
                    Case ex_BUTTON_TYPE_2
                        MyDefaultTemplate = MrTmpl_OrderCorrect2
                        Me.GcMultiRow1.Template = MyDefaultTemplate
                End Select
            End If

            ' The copy is taken before setMultiRow fills the grid, so later changes to the grid's
            ' template do not reach DefTemplate.
            DefTemplate = Me.GcMultiRow1.Template.Clone()

            ' Chains 24001 (store layout) and 22001 (telephone layout) set DATA_MODE and GRID_NAME
            ' here. Every other combination keeps the values these fields already hold, and the
            ' later grid and list-group steps read them.
            If Info.CHAIN_MODE = 24001 AndAlso scrMode = 0 Then
                MODE_SET_COL = scr.getExtraValueNonErr("MODE_SET_COLOMN")
                MODE_SET_NAME = scr.getExtraValueNonErr("MODE_SET_COLOMN_BMS_NAME")
                GRID_NAME = GRID_NAME_STORE
                DATA_MODE = DATA_MODE_STORE
            End If

            If Info.CHAIN_MODE = 22001 AndAlso scrMode = 1 Then
                DATA_MODE = DATA_MODE_TEL
                GRID_NAME = GRID_NAME_TEL
            End If
            'キー項目グループを非表示
            scr.setGroupBoxAllObjectProperty(grpKeyItem, False)

            '取引情報項目グループをスルー
            Select Case Info.CHAIN_MODE
                ' This first pass over grpList is redone further down according to whether
                ' DATA_MODE is empty. The later setting is the one that remains.
                Case 22001                          '得意先別修正の場合
                    If scrMode = 1 Then                   '電話修正画面の場合
                        Call setGroupBoxObjectPropertyForObjKey(grpList, DATA_MODE)
                    Else
                        '取引情報項目グループを非表示
                        scr.setGroupBoxAllObjectProperty(grpList, False)
                    End If
                Case 24001
                    setGroupBoxObjectPropertyForObjKey(grpList, DATA_MODE)

                Case Else
                    scr.setGroupBoxAllObjectProperty(grpList, False)
            End Select


            '画面情報入力項目グループを非表示
            If scrMode = 0 AndAlso DisplayMode = 0 Then
                ' The group's controls are set by the definition, and the box itself is then
                ' forced visible so the condition combos can be shown.
                scr.setGroupBoxAllObjectProperty(grpWhere, False)
                grpWhere.Visible = True
                '検索条件指定　ここから
                setComboWhereGroup()
            End If

            '詳細項目グループを非表示
            scr.setGroupBoxAllObjectProperty(grpDetails, True)

            'キー項目コンボ
            setComboKeyItemGroup()
            '縦横展開用ボタン（F7,F9)の設定
            setToolButton()

            '-----厳し店舗
            '注文明細スイッチ読込
            GnXml = Nothing
            ' The detail-switch XML is reloaded on every initialisation and read by
            ' GetDetailSwitchXML. MaxPage is fetched just before that call, so the switch button
            ' logic below sees both.
            GnXml = New IT2CommonLib.clsGeneralXml(IO.Path.Combine(Info.DIR_CHAIN_XML, "GN_DETAIL_SWITCH.xml"))
            MaxPage = scr.getGridMaxPage(GRID_NAME)
            Call GetDetailSwitchXML()

            ' With one page or fewer, the switch button is hidden and the grid view resets to page
            ' 0. Otherwise the caption shows a 1-based page: viewID 0 with MaxPage 3 fills the
            ' format with 1 and 3.
            If MaxPage <= 1 Then
                btnSwitch.Visible = False
                viewID = 0
            Else
                btnSwitch.Visible = True
                btnSwitch.Text = String.Format(BTN_SWITCH_TITLE, viewID + 1, MaxPage)
            End If

            '取引情報項目グループの表示設定
            If DATA_MODE.Equals(String.Empty) Then
                scr.setGroupBoxAllObjectProperty(grpList, False)
            Else
                Call setGroupBoxObjectPropertyForObjKey(grpList, DATA_MODE)
            End If
            '変更があるためここからー
            'リストオブジェクト一覧をコレクションに登録
            '変更があるため初期化ー
            ListObjCollection = Nothing
            ' The collection is rebuilt only after grpList's properties are final, so it reflects
            ' the controls the definition left in place.
            setListObject2Collection()

            '変更があるためここまでー

            If scrMode = 1 Then
                ' The item code combo is built only for the telephone layout.
                makeItemCodeComboBox()
            End If

            '明細データをセットする
            '-----厳し店舗
            Call scr.setMultiRow(GcMultiRow1, MyDefaultTemplate, DataSet1.Tables(0), GRID_NAME, viewID.ToString)
            '-----厳し店舗
            'コンボボックス作成
            CreateListCombo()
            'テンプレートから決まる特定列を取得する
            colLineNo = scr.getDBColInfoFromColNo(GRID_NAME, 5, 1, 0)
            '受注搬入を取得するため受注搬入用配列を作成してコンボボックスを作成することによる対応
            getReciverDataAry()
            getSellerDataAry()
            'なぜか本画面のデータグリッドはEscapeキーでスナップバックするため、アンレジスト処理を行っている
            '参照モードの際はスナップバックされても問題ないので
            Me.GcMultiRow1.ShortcutKeyManager.Unregister(Keys.Escape)

            ' In mode 0 the list and detail groups stay disabled until a slip is picked through
            ' the key combos. In store mode the condition combos are also hooked up, each
            ' IT2EXCcmbBox is recorded in HashCboIndex under its name with index 0, and they are
            ' filled and given their defaults. Mode 1 loads the row passed from the list and shows
            ' it at once.
            Select Case DisplayMode
                Case 0      '修正選択開始
                    grpList.Enabled = False
                    grpDetails.Enabled = False
                    makeKeyCombo()
                    If scrMode = 0 Then
                        setKeyNoComboHandle(True)
                        'コンボにイベントを追加
                        For Each objControl As Control In grpWhere.Controls
                            If TypeOf (objControl) Is IT2CommonLib.IT2EXCcmbBox Then
                                HashCboIndex.Add(objControl.Name, 0)
                            End If
                        Next
                        makeWhereCombo()
                        setWhereComboDefSelect()

                        Call setBackNextButton() ''前へ次への付け根


                    End If

                Case 1      'リスト画面から遷移
                    getListData()
                    Call showDataFromList(False)

            End Select

            ''操作履歴
            Info.setProcHistory(Me.Text, "画面開始", 0)

        Catch ex As Exception
            ' The message and stack trace are wrapped with the method name and left for OnLoad to
            ' show before it disposes the form.
            Throw New Exception("画面初期化処理例外エラー(MakeInitDisplay)" & vbCrLf & ex.Message & vbCrLf & ex.StackTrace)
        End Try

    End Sub
    '***********************************************************
    ''' <summary>
    ''' リスト項目オブジェクトをコレクションに登録
    ''' </summary>
    ''' <remarks></remarks>
    '***********************************************************
    Private Sub setListObject2Collection()

        ' The group scan fills ListObjCollection, which MakeInitDisplay sets to Nothing just
        ' before this call. The detail key and the three total boxes are then added under their
        ' control names so they can be looked up by name with the list items.
        Try
            '取引情報項目コレクション設定
            scr.setCollectionInGroupBox(ListObjCollection, grpList)


            '変更があるためここからー
            'コレクション登録
            If Not ListObjCollection.Contains(txtDetailKey.Name) Then ListObjCollection.Add(txtDetailKey, txtDetailKey.Name)
            ListObjCollection.Add(txtTotal1, txtTotal1.Name)
            ListObjCollection.Add(txtTotal2, txtTotal2.Name)
            ListObjCollection.Add(txtTotal3, txtTotal3.Name)
            '変更があるためここまでー
        Catch ex As Exception
            Throw New Exception("取引情報項目グループ化処理にて例外エラー発生(setListObject2Collection)" & vbCrLf & ex.Message)
        End Try

    End Sub

#End Region

#Region "ボタンクリック時処理"
    '***********************************************************
    ''' <summary>
    ''' 表示中のキー項目コンボボックスを検索条件グループに登録する
    ''' </summary>
    ''' <remarks></remarks>
    '***********************************************************
    Private Sub setComboKeyItemGroup()

        Try

            ' Only key combos that are visible are registered with the key group. They go into
            ' KeyItemCollection in order 1 to 5, so that collection's order follows the combo
            ' numbers, not their positions on screen.
            If cboKeyItem1.Visible = True Then
                scr.setComboSQLWhereGroup(grpKeyItem.Name, cboKeyItem1)
                KeyItemCollection.Add(cboKeyItem1)
            End If

            If cboKeyItem2.Visible = True Then
                scr.setComboSQLWhereGroup(grpKeyItem.Name, cboKeyItem2)
                KeyItemCollection.Add(cboKeyItem2)
            End If
            If cboKeyItem3.Visible = True Then
                scr.setComboSQLWhereGroup(grpKeyItem.Name, cboKeyItem3)
                KeyItemCollection.Add(cboKeyItem3)
            End If
            If cboKeyItem4.Visible = True Then
                scr.setComboSQLWhereGroup(grpKeyItem.Name, cboKeyItem4)
                KeyItemCollection.Add(cboKeyItem4)
            End If
            If cboKeyItem5.Visible = True Then
                scr.setComboSQLWhereGroup(grpKeyItem.Name, cboKeyItem5)
                KeyItemCollection.Add(cboKeyItem5)
            End If

        Catch ex As Exception
            Throw New Exception("キー項目グループ化処理にて例外エラー発生(setComboKeyItemGroup)" & vbCrLf & ex.Message)
        End Try

    End Sub

    ''' <summary>
    ''' Registers all five condition combos with the condition group whether or not they are
    ''' visible, unlike the key combos. It is called only for the initial store-layout screen.
    ''' </summary>
    Private Sub setComboWhereGroup()
        Try

            scr.setComboSQLWhereGroup(grpWhere.Name, cboWhere1)
            scr.setComboSQLWhereGroup(grpWhere.Name, cboWhere2)
            scr.setComboSQLWhereGroup(grpWhere.Name, cboWhere3)
            scr.setComboSQLWhereGroup(grpWhere.Name, cboWhere4)
            scr.setComboSQLWhereGroup(grpWhere.Name, cboWhere5)

        Catch ex As Exception
            Throw New Exception("伝票番号検索条件グループ化処理にて例外エラー発生(setComboWhereGroup)" & vbCrLf & ex.Message)
        End Try
    End Sub
    '***********************************************************
    ''' <summary>
    ''' ツールメニューボタン表示制御を行う
    ''' </summary>
    ''' <remarks></remarks>
    '***********************************************************
    Private Sub setToolButton()
        With Me
            Try

                ' Button visibility depends on DisplayMode and scrMode. From a fresh store screen
                ' only previous and next are shown. A fresh telephone screen shows auto-number,
                ' new, change, delete and row-add instead.
                Select Case DisplayMode
                    Case 0          '修正選択開始(初期モード)
                        Select Case scrMode
                            Case 0
                                .ToolBar1.Visible = False
                                .ToolBar2.Visible = False
                                .ToolBar3.Visible = False
                                .ToolBar4.Visible = False
                                .btnRowAdd.Visible = False
                                .ToolBar8.Visible = True
                                .ToolBar9.Visible = True
                            Case 1
                                .ToolBar1.Visible = True
                                .ToolBar2.Visible = True
                                .ToolBar3.Visible = True
                                .ToolBar4.Visible = True
                                .btnRowAdd.Visible = True
                                .ToolBar8.Visible = False
                                .ToolBar9.Visible = False
                        End Select

                    Case 1          'リスト画面から遷移

                        ' A file-input slip opened from the list never offers auto-number, new or
                        ' row-add, but always offers delete. Change appears only when
                        ' flagFileInputDataType is non-zero.
                        If blnFileInputData Then
                            .ToolBar1.Visible = False               '自動採番
                            .ToolBar2.Visible = False               '新規
                            '変更があるためここからー
                            '得意先別修正のアップロードデータの場合注文明細にデータがある場合画面の項目が補完されるためどの伝票でもボタンを押せるようにする
                            If flagFileInputDataType = 0 Then
                                .ToolBar3.Visible = False
                            Else
                                .ToolBar3.Visible = True
                            End If
                            '変更があるためここまでー
                            .ToolBar4.Visible = True                '削除
                            Me.btnRowAdd.Visible = False           '明細行追加
                        Else
                            Select Case scrMode
                                Case 0
                                    .ToolBar1.Visible = False       '自動採番
                                    .ToolBar2.Visible = False       '新規
                                    .ToolBar3.Visible = False       '変更
                                    .ToolBar4.Visible = False       '削除
                                    Me.btnRowAdd.Visible = False    '明細行追加
                                Case 1
                                    .ToolBar1.Visible = False       '自動採番
                                    .ToolBar2.Visible = False       '新規
                                    .ToolBar3.Visible = True        '変更
                                    .ToolBar4.Visible = True        '削除
                                    Me.btnRowAdd.Visible = True     '明細行追加
                            End Select
                        End If
                        ' Previous and next are hidden for any slip opened from the list.
                        .ToolBar8.Visible = False
                        .ToolBar9.Visible = False
                End Select

                ' Save and cancel are hidden in every mode when the buttons are first set up.
                .ToolBar5.Visible = False               '保存
                .ToolBar6.Visible = False               '取消


            Catch ex As Exception
                Throw New Exception("メニューボタン表示制御処理にて例外エラー発生(setToolButton)" & vbCrLf & ex.Message)
            End Try
        End With
    End Sub
    '***********************************************************
    ''' <summary>
    ''' 自動採番ボタン処理
    ''' </summary>
    ''' <remarks></remarks>
    '***********************************************************
    Private Sub ToolBar1_ButtonClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles ToolBar1.ButtonClick
        Try
            ProcAutoButton()
        Catch ex As Exception
            MsgBox("自動採番ボタン処理にて例外エラー発生" & vbCrLf & ex.Message, MsgBoxStyle.Critical, Me.Text)
            ' The change flag is cleared before the form is disposed after a failed Proc routine.
            ' Every toolbar handler except the close button follows this same pattern.
            blnDataChange = False
            MyBase.Dispose()
        End Try
    End Sub
    '***********************************************************
    ''' <summary>
    ''' 新規ボタン処理
    ''' </summary>
    ''' <remarks></remarks>
    '***********************************************************
    Private Sub ToolBar2_ButtonClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles ToolBar2.ButtonClick
        Try
            ProcNewButton()
        Catch ex As Exception
            MsgBox("新規ボタン処理にて例外エラー発生" & vbCrLf & ex.Message, MsgBoxStyle.Critical, Me.Text)
            blnDataChange = False
            MyBase.Dispose()
        End Try
    End Sub
    '***********************************************************
    ''' <summary>
    ''' 変更ボタン処理
    ''' </summary>
    ''' <remarks></remarks>
    '***********************************************************
    Private Sub ToolBar3_ButtonClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles ToolBar3.ButtonClick
        Try
            ProcEditButton()
        Catch ex As Exception
            MsgBox("変更ボタン処理にて例外エラー発生" & vbCrLf & ex.Message, MsgBoxStyle.Critical, Me.Text)
            blnDataChange = False
            MyBase.Dispose()
        End Try
    End Sub
    '***********************************************************
    ''' <summary>
    ''' 削除ボタン処理
    ''' </summary>
    ''' <remarks></remarks>
    '***********************************************************
    Private Sub ToolBar4_ButtonClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles ToolBar4.ButtonClick
        Try
            ProcDeleteButton()
        Catch ex As Exception
            MsgBox("削除ボタン処理にて例外エラー発生" & vbCrLf & ex.Message, MsgBoxStyle.Critical, Me.Text)
            blnDataChange = False
            MyBase.Dispose()
        End Try
    End Sub
    '***********************************************************
    ''' <summary>
    ''' 保存ボタン処理
    ''' </summary>
    ''' <remarks></remarks>
    '***********************************************************
    Private Sub ToolBar5_ButtonClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles ToolBar5.ButtonClick
        Try
            '日付項目チェック（F4 と同じく、日付の誤りは保存せずに画面の文言で知らせる）
            If Not grpListTextBoxDateCheck() Then Exit Sub
            ProcSaveButton()
        Catch ex As Exception
            MsgBox("保存ボタン処理にて例外エラー発生" & vbCrLf & ex.Message, MsgBoxStyle.Critical, Me.Text)
            blnDataChange = False
            MyBase.Dispose()
        End Try

    End Sub
    '***********************************************************
    ''' <summary>
    ''' 取消ボタン処理
    ''' </summary>
    ''' <remarks></remarks>
    '***********************************************************
    Private Sub ToolBar6_ButtonClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles ToolBar6.ButtonClick
        Try
            ProcCancelButton()
        Catch ex As Exception
            MsgBox("取消ボタン処理にて例外エラー発生" & vbCrLf & ex.Message, MsgBoxStyle.Critical, Me.Text)
            blnDataChange = False
            MyBase.Dispose()
        End Try
    End Sub
    '***********************************************************
    ''' <summary>
    ''' 中止ボタン処理
    ''' </summary>
    ''' <remarks></remarks>
    '***********************************************************
    Private Sub ToolBar7_ButtonClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles ToolBar7.ButtonClick
        ' The close button ends with Close only when DataNextEditCheck returns True. Otherwise the
        ' form stays open with its data.
        Call setHandleOff()
        If DataNextEditCheck() = True Then
            blnDataChange = False
            '画面クローズ
            Me.Close()
        End If
    End Sub
    '***********************************************************
    ''' <summary>
    ''' 前へボタン処理
    ''' </summary>
    ''' <remarks></remarks>
    '***********************************************************
    Private Sub ToolBar8_ButtonClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles ToolBar8.ButtonClick
        Try
            ' MoveData(0) steps to the previous slip and MoveData(1) to the next one. The argument
            ' is the only difference between the two handlers.
            MoveData(0)
        Catch ex As Exception
            MsgBox("前へボタン処理にて例外エラー発生" & vbCrLf & ex.Message, MsgBoxStyle.Critical, Me.Text)
            blnDataChange = False
            MyBase.Dispose()
        End Try
    End Sub
    '***********************************************************
    ''' <summary>
    ''' 次へボタン処理
    ''' </summary>
    ''' <remarks></remarks>
    '***********************************************************
    Private Sub ToolBar9_ButtonClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles ToolBar9.ButtonClick
        Try
            MoveData(1)
        Catch ex As Exception
            MsgBox("次へボタン処理にて例外エラー発生" & vbCrLf & ex.Message, MsgBoxStyle.Critical, Me.Text)
            blnDataChange = False
            MyBase.Dispose()
        End Try
    End Sub

#End Region

#Region " 入力制御 "

    '***********************************************************
    ''' <summary>
    ''' グループボックス内オブジェクト設定処理（取引情報)
    ''' </summary>
    ''' <remarks></remarks>
    '***********************************************************
    Private Sub setGroupBoxObjectPropertyForObjKey(ByVal grp As GroupBox, ByVal ObjKey As String)

        ' Group-level settings are applied first. If they leave the group hidden, its child
        ' controls are not touched. Otherwise each child is set by its name together with ObjKey,
        ' which callers pass as DATA_MODE. ctl is typed Object, so ctl.name is resolved at run
        ' time.
        Try
            scr.setSimpleObjectProperty(grp)
            If grp.Visible = False Then Exit Sub

            For Each ctl As Object In grp.Controls
                scr.setSimpleObjectProperty(ctl.name, ObjKey, ctl)
            Next
        Catch ex As Exception
            Throw New Exception("グループオブジェクト設定処理にて例外エラー発生(setGroupBoxObjectPropertyForObjKey)" & vbCrLf & ex.Message)
        End Try

    End Sub

#Region "コンボボックス作成関連処理"
    '***********************************************************
    ''' <summary>
    ''' キー項目（検索条件）コンボボックス作成
    ''' </summary>
    ''' <remarks></remarks>
    '***********************************************************
    Private Sub makeKeyCombo()

        ' The key group's data is loaded before its row array is read into ComboMakeDataDrAry.
        ' setKeyItemCombo runs last and builds the key combos from that data.
        Try
            '検索条件一覧maleを見るためのデータセット作成処理＆検索条件コンボボックス作成
            Call scr.setGroupDBData(grpKeyItem.Name)
            Call scr.getGroupDBDataRowArray(ComboMakeDataDrAry, grpKeyItem.Name)
            Call setKeyItemCombo()     'キー項目コンボボックス作成
        Catch ex As Exception
            Throw New Exception("キー項目コンボボックス作成処理にて例外エラー発生(makeKeyCombo)" & vbCrLf & ex.Message)
        End Try

    End Sub

#End Region

#End Region


End Class
