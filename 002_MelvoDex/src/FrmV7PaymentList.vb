' Shows a payment list screen: the user enters receive-date and close-date ranges, and four
' MultiRow grids are filled with a payment summary, per-payer counts, per-posting-department
' counts and payment rows. Layout, column names and SQL ids come from a per-chain XML file read
' through clsScreenCtl. The start-up combo data is copied into the form-level DataSet ds, so the
' summary and payment lists are filtered in memory, while the payer and department lists are
' queried through the database engine. Conditions travel in two hash tables: ListWHash holds the
' search conditions, and AddWHash holds per-query additions that getListData merges and then
' clears. A search must run before the detail groups and extra-filter combos become active, and
' the combo change handlers are detached whenever the code writes to those combos itself.
Imports IT2CommonLib
Imports IT2ShareInfo
Imports CyveVex
Imports IT2AcceptReturn
Imports IT2ScreenCtl
Imports IT2ScreenCtl.IT2EXECMultiRow
Imports GrapeCity

''' <summary>
''' 支払一覧
''' </summary>
''' <remarks></remarks>
Partial Public Class FrmV7PaymentList

    ''' <summary>
    ''' Designer constructor; it leaves Info unset, yet MakeInitDisplay reads Info when the form
    ''' loads.
    ''' </summary>
    Public Sub New()
        MyBase.New()

        'この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()

        'InitializeComponent() 呼び出しの後で初期化を追加します。

    End Sub

    ''' <summary>
    ''' Takes the shared session info (database control, chain and user codes, chain XML folder)
    ''' that later steps read through Info.
    ''' </summary>
    Public Sub New(ByRef paraInfo As clsShareInfo)

        MyBase.New()

        InitializeComponent()
        Info = paraInfo

    End Sub

#Region "宣言部"
    Private Info As IT2ShareInfo.clsShareInfo
    ''' <summary>
    ''' Screen controller built in MakeInitDisplay from the XML definition; it supplies extra
    ''' values, combo filling, grid binding and WHERE-hash building for the methods below.
    ''' </summary>
    Private scr As clsScreenCtl

    ''' <summary>
    ''' Rows read for the target group at start-up; they fill the date combos and seed ds.
    ''' </summary>
    Private AllDataDataRowAry() As DataRow                          '画面の全コンボデータ
    Private ListDataDataRowAry1() As DataRow                        'マルチロウサマリー用のデータ
    Private ListDataDataRowAry2() As DataRow                        'マルチロウ支払法人毎件数用のデータ
    Private ListDataDataRowAry3() As DataRow                        'マルチロウ計上部所毎件数用のデータ
    ''' <summary>
    ''' Filled from ds by getListData and reused by makeWhereAddCombo to build the extra-filter
    ''' combo items.
    ''' </summary>
    Private ListDataDataRowAry4() As DataRow                        'マルチロウ支払一覧用のデータ

    ''' <summary>
    ''' Search conditions (date ranges plus common conditions) set by SearchButtonClick; kept until
    ''' the next search and merged into every later list query.
    ''' </summary>
    Private ListWHash As IT2CommonLib.IT2EXHashTable                '参照用
    ''' <summary>
    ''' Extra conditions for the next getListData call only; getListData clears it after each run,
    ''' so callers must refill it before each query.
    ''' </summary>
    Private AddWHash As IT2CommonLib.IT2EXHashTable                 '参照追加
    ''' <summary>
    ''' Each template is taken from its grid once at start-up and passed back to setMultiRow
    ''' whenever a grid is reset.
    ''' </summary>
    Private MyPaySumInfoTemplate As GrapeCity.Win.MultiRow.Template  'マルチロウのテンプレート用変数
    Private MyHojinTemplate As GrapeCity.Win.MultiRow.Template       'マルチロウのテンプレート用変数
    Private MyKeijyoTemplate As GrapeCity.Win.MultiRow.Template      'マルチロウのテンプレート用変数
    Private MyPayDataTemplate As GrapeCity.Win.MultiRow.Template     'マルチロウのテンプレート用変数

    ''' <summary>
    ''' In-memory copy of the start-up combo rows plus a CONVERT_CODE_LIST column; flg 0 queries in
    ''' getListData filter this instead of the database. It has no table if the start-up data was
    ''' empty.
    ''' </summary>
    Private ds As New DataSet
    Private strSQLID As String
    Private strDBEname As String

    ''' <summary>
    ''' Engine chosen by the DBEname extra value; it runs the flg 1 queries.
    ''' </summary>
    Private tmpDBEngine As IT2DBEngine.clsBaseEngine '2018/12/04 修正

    ''' <summary>
    ''' Used by the flg 1 branch of getListData; the flg 0 branch declares a local of the same name
    ''' that hides this field.
    ''' </summary>
    Private SQLEdit As New IT2DBEngine.clsSQLEdit

    ''' <summary>
    ''' Base name of the screen definition file, read from the chain XML folder with a .xml
    ''' extension.
    ''' </summary>
    Private Const c_DISPLAY_ID As String = "DISP_FrmV7PaymentList"
    Private Const c_DISPLAY_NAME As String = "frmV7PaymentList"
    ''' <summary>
    ''' Code list id passed to getCodeListData when building CONVERT_CODE_LIST.
    ''' </summary>
    Private Const c_CODE_LIST_ID As String = "PAY_CONTENTS_CODE_LIST"
    ''' <summary>
    ''' Grid names also act as prefixes for extra-value keys: the name plus _OrdKeys, _WHERE or
    ''' _SQLID gives the sort keys, filter text and SQL id of that list.
    ''' </summary>
    Private Const c_MRDataGridName1 As String = "mrTmpl_PaySumInfoList"
    Private Const c_MRDataGridName2 As String = "mrTmpl_HojinList"
    Private Const c_MRDataGridName3 As String = "mrTmpl_KeijyoList"
    Private Const c_MRDataGridName4 As String = "mrTmpl_PayDataList"

    ''' <summary>
    ''' The ex_ values are lookup keys, not column names; getExtraValue maps each to the actual
    ''' column or condition name in the screen XML.
    ''' </summary>
    Private Const ex_SQLID As String = "_SQLID"
    Private Const ex_DBEname As String = "DBEname"
    Private Const ex_CHAIN_CD As String = "CHAIN_CD"      'CHAIN_CD
    Private Const ex_USER_CD As String = "USER_CD"        'USER_CD
    Private Const ex_CONTENTS_CODE As String = "CONTENTS_CODE"                                '支払内容コード
    Private Const ex_PAYER_CD As String = "PAYER_CD"                            '支払法人コード
    Private Const ex_TRADE_NUMBER_COUNT As String = "TRADE_NUMBER_COUNT"        '伝票件数
    Private Const ex_PAYMENT_PRICE_TOTAL As String = "PAYMENT_PRICE_TOTAL"      '支払金額

#End Region

#Region "画面初期処理"

    ''' <summary>
    ''' 画面ロード処理
    ''' </summary>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Protected Overrides Sub OnLoad(ByVal e As System.EventArgs)
        ' Any start-up failure is shown with its stack trace and the form is disposed rather than
        ' left half built.
        Try
            MakeInitDisplay() '画面初期処理
        Catch ex As Exception
            MsgBox("画面の作成に失敗しました" + vbCrLf + ex.Message + vbCrLf + ex.StackTrace, MsgBoxStyle.Critical, Me.Text)
            Me.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' 画面の初期設定
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub MakeInitDisplay()
        Try
            scr = New clsScreenCtl(Info.DBECTL, Info.CHAIN_CODE, Info.USER_CODE)
            ' Loads the screen definition; every getExtraValue call below depends on it.
            scr.initScreen(System.IO.Path.Combine(Info.DIR_CHAIN_XML, c_DISPLAY_ID + ".xml"))

            strDBEname = scr.getExtraValue(ex_DBEname)
            ' Without an engine name no query can run, so start-up stops here.
            If (String.IsNullOrEmpty(strDBEname)) Then
                Throw New Exception("画面制御システムエラー[DBデータ取得][SQLID定義エラー]")
            End If
            tmpDBEngine = Info.DBECTL.getEngine(strDBEname)

            Me.Text = scr.getMyTitle() 'MainMenuTitleを書き込み
            scr.setGroupBoxAllObjectProperty(Me.grpTarget, False)
            scr.setGroupBoxAllObjectProperty(Me.grpPaySumData, False)
            scr.setGroupBoxAllObjectProperty(Me.grpPayDetailSumData, False)
            scr.setGroupBoxAllObjectProperty(Me.grpWhereAdd, False)
            scr.setGroupBoxAllObjectProperty(Me.grpPayDataList, False)

            ' Combos must be registered to their groups before setIntlComboBox fills grpTarget and
            ' before makeWhereAddCombo fills grpWhereAdd.
            setComboWhereGroup() '更新や参照対象グループ
            '2018/06/18　修正　-------ここから
            'テンプレート変更処理
            MyPaySumInfoTemplate = Me.GcMRPaySumInfoList.Template
            MyHojinTemplate = Me.GcMRHojinList.Template
            MyKeijyoTemplate = Me.GcMRKeizyoList.Template
            MyPayDataTemplate = Me.GcMRPayDataList.Template
            '2018/06/18　修正　-------ここまで

            'マルチロウの設定
            scr.setMultiRow(Me.GcMRPaySumInfoList, MyPaySumInfoTemplate, DataSet1.Tables(0), c_MRDataGridName1, "")                        '支払合計情報
            ' Each grid is bound to its empty table; the lists stay empty until a search.
            scr.setMultiRow(Me.GcMRHojinList, MyHojinTemplate, DataSet2.Tables(0), c_MRDataGridName2, "")                                   '支払明細サマリ情報
            scr.setMultiRow(Me.GcMRKeizyoList, MyKeijyoTemplate, DataSet3.Tables(0), c_MRDataGridName3, "")                                 '支払明細サマリ情報
            scr.setMultiRow(Me.GcMRPayDataList, MyPayDataTemplate, DataSet4.Tables(0), c_MRDataGridName4, "")                               '支払一覧

            ' Detail groups stay disabled until a search has set ListWHash and AddWHash, which the
            ' grid clicks and combo handlers rely on.
            Call setListEnabled(False) 'リストEnabledオフ

            setIntlComboBox() '初期コンボデータを作成

            Info.setProcHistory(Me.Text, "画面開始", 0)

        Catch ex As Exception
            Throw ex
        End Try

    End Sub

#End Region

#Region "ボタンクリック時の処理"

    ''' <summary>
    ''' The exit toolbar button takes the same close path as F12.
    ''' </summary>
    Protected Sub ctlToolBar_ButtonClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles ctlToolBar_Exit.ButtonClick
        Try
            Call KEY_F12_Press()
        Catch ex As Exception
            MsgBox("画面処理に失敗しました" + vbCrLf + ex.Message + vbCrLf + ex.StackTrace, MsgBoxStyle.Critical, Me.Text)
        End Try
    End Sub

    ''' <summary>
    ''' ファンクションキー処理
    ''' </summary>
    ''' <param name="msg"></param>
    ''' <param name="keyData"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Protected Overrides Function ProcessCmdKey(ByRef msg As System.Windows.Forms.Message, ByVal keyData As System.Windows.Forms.Keys) As Boolean
        Try
            ' KeyPreview is off while the key is handled and is restored in Finally, also on the
            ' early returns.
            Me.KeyPreview = False
            Select Case keyData
                ' Return in either trade-number combo moves focus to grpWhereAdd, which raises
                ' Leave on that combo and so runs WhereAddComboChanged when handlers are attached;
                ' the key still goes on to the base class.
                Case Keys.Return
                    '取引番号の入力確定
                    If Me.cmbToriCDFrom.Focused Or Me.cmbToriCDTo.Focused Then
                        Me.grpWhereAdd.Focus()
                    End If
                ' F4 and F10 are swallowed: returning True stops further processing of the key.
                Case Keys.F4
                    Return True
                Case Keys.F10
                    Return True
                Case Keys.F12
                    Call KEY_F12_Press()
                    Return True
            End Select
            Return MyBase.ProcessCmdKey(msg, keyData)
        Catch ex As Exception
            ' After this message the function returns False, the default Boolean value.
            MsgBox("画面処理に失敗しました" + vbCrLf + ex.Message + vbCrLf + ex.StackTrace, MsgBoxStyle.Critical, Me.Text)
        Finally
            Me.KeyPreview = True
        End Try
    End Function

    ''' <summary>
    ''' Closes the screen: detaches the combo filter handlers, logs the end and disposes the form.
    ''' </summary>
    Private Sub KEY_F12_Press()
        Try
            setWhereAddComboHandle(False)
            Info.setProcHistory(Me.Text, "画面終了", 0)
            Me.Dispose()
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

#End Region

#Region "コンボボックス"

    ''' <summary>
    ''' コンボのグループセット
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub setComboWhereGroup()
        Try

            ' Date range combos join grpTarget, whose data is read once at start-up; the others
            ' join grpWhereAdd, which is refilled from the payment rows after each search.
            scr.setComboSQLWhereGroup(Me.grpTarget.Name, Me.cmbRecvDateFrom)            '受信日From
            scr.setComboSQLWhereGroup(Me.grpTarget.Name, Me.cmbRecvDateTo)              '受信日To
            scr.setComboSQLWhereGroup(Me.grpTarget.Name, Me.cmbEndDateFrom)             '締め日From
            scr.setComboSQLWhereGroup(Me.grpTarget.Name, Me.cmbEndDateTo)               '締め日To
            scr.setComboSQLWhereGroup(Me.grpWhereAdd.Name, Me.cmbHojin)                 '支払法人
            scr.setComboSQLWhereGroup(Me.grpWhereAdd.Name, Me.cmbKeijyoBusyo)           '計上部所
            scr.setComboSQLWhereGroup(Me.grpWhereAdd.Name, Me.cmbKeijyoFrom)            '計上日From
            scr.setComboSQLWhereGroup(Me.grpWhereAdd.Name, Me.cmbKeijyoTo)              '計上日To
            scr.setComboSQLWhereGroup(Me.grpWhereAdd.Name, Me.cmbToriCDFrom)            '取引番号From
            scr.setComboSQLWhereGroup(Me.grpWhereAdd.Name, Me.cmbToriCDTo)              '取引番号To

            scr.setComboSQLWhereGroup(Me.grpWhereAdd.Name, Me.cmbPayContent)            '支払内容

        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' Reads the target-group data once, fills the date combos from it and builds ds as a
    ''' filterable copy with a CONVERT_CODE_LIST column.
    ''' </summary>
    Private Sub setIntlComboBox()
        Try
            'コンボ初期要素作成
            Dim tmpBaseHash As New IT2CommonLib.IT2EXHashTable
            scr.setSingleDBData(Me.grpTarget.Name, tmpBaseHash)
            scr.getSingleDBDataRowAry(AllDataDataRowAry, Me.grpTarget.Name)

            ' With no rows the combos stay empty and ds gets no table, so WhereAddComboChanged
            ' later returns at once and flg 0 lists come out empty.
            If AllDataDataRowAry.Length > 0 Then
                'コンボボックスの初期処理
                scr.setComboBoxItemFromDataRowGroup(Me.grpTarget.Name, AllDataDataRowAry)

                Dim strCodeCol As String = scr.getExtraValue(ex_CONTENTS_CODE)
                Dim strCodeList As String = String.Empty

                '絞込用に全データのコピーを作る
                ds.Tables.Add(AllDataDataRowAry(0).Table.Clone)
                ' Clone copied only the schema, so the extra column is added to the empty copy
                ' before any row is imported.
                ds.Tables(0).Columns.Add("CONVERT_CODE_LIST")

                ' Rows are imported in order into an empty table, so row i of ds always matches
                ' AllDataDataRowAry(i).
                For i As Integer = 0 To AllDataDataRowAry.Length - 1
                    ds.Tables(0).ImportRow(AllDataDataRowAry(i))
                    strCodeList = CType(ds.Tables(0).Rows(i).Item(strCodeCol), String)
                    ' Example: a row whose contents-code column holds C gets C, a colon, and then
                    ' the text getCodeListData returns for C in c_CODE_LIST_ID.
                    ds.Tables(0).Rows(i).Item("CONVERT_CODE_LIST") = strCodeList + ":" + _
                                                                     scr.getCodeListData(c_CODE_LIST_ID, strCodeList, 1, False)
                    strCodeList = String.Empty
                Next

                ' Sort mode 0 covers only the date combos filled here.
                CboSort(0) 'ソート（抽出条件用）
            End If
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

#End Region

#Region "ハンドル割付"

    ''' <summary>
    ''' 支払法人のコードを取得して計上部所一覧の作成
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub GcMRHojinList_CellContentClick(ByVal sender As Object, ByVal e As GrapeCity.Win.MultiRow.CellEventArgs) _
    Handles GcMRHojinList.CellContentClick
        Try
            With CType(sender, GcMultiRow)
                ' Only a button cell in a data row reacts; other cells and sections are ignored.
                If e.Scope = GrapeCity.Win.MultiRow.CellScope.Row Then
                    If TypeOf .Item(e.RowIndex, e.CellIndex) Is GrapeCity.Win.MultiRow.ButtonCell Then
                        'データ毎のマルチロウをクリア
                        DataSet3.Tables(0).Clear()                          '計上部所
                        Call scr.setMultiRow(Me.GcMRKeizyoList, MyKeijyoTemplate, DataSet3.Tables(0), c_MRDataGridName3, "")

                        lblHojinCDNM.Text = String.Empty
                        ' A fresh AddWHash carries only the payer condition; getListData adds the
                        ' chain and user codes in its flg 1 branch and clears it afterwards.
                        AddWHash = New IT2CommonLib.IT2EXHashTable
                        ' The payer code is the text before the first colon in Txt_Cell1, e.g.
                        ' 123:Name gives 123.
                        AddWHash.Add(scr.getExtraValue(ex_PAYER_CD), _
                          CType(Me.GcMRHojinList.Rows(e.RowIndex).Item("Txt_Cell1"),  _
                          GrapeCity.Win.MultiRow.TextBoxCell).DisplayText.Split(":"c)(0))   '支払法人

                        ' flg 1 queries the database with ListWHash plus this payer condition.
                        getListData(ListDataDataRowAry3, DataSet3, c_MRDataGridName3, 1)

                        ' Takes column 1 of the table row with the same index as the clicked grid
                        ' row, so grid and table order must match; this text is later selected in
                        ' cmbHojin.
                        lblHojinCDNM.Text = DataSet2.Tables(0).Rows(e.RowIndex)(1).ToString

                        setMRDataGridStyle()

                    End If
                End If
            End With
        Catch ex As Exception
            MsgBox("画面処理に失敗しました" + vbCrLf + ex.Message + vbCrLf + ex.StackTrace, MsgBoxStyle.Critical, Me.Text)
        End Try
    End Sub

    ''' <summary>
    ''' 計上部所のコードを取得して絞込コンボの設定
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub GcMRKeizyoList_CellContentClick(ByVal sender As Object, ByVal e As GrapeCity.Win.MultiRow.CellEventArgs) _
    Handles GcMRKeizyoList.CellContentClick
        Try
            With CType(sender, GcMultiRow)
                If e.Scope = GrapeCity.Win.MultiRow.CellScope.Row Then
                    ' Disabled buttons are ignored as well as non-button cells.
                    If (TypeOf .Item(e.RowIndex, e.CellIndex) Is GrapeCity.Win.MultiRow.ButtonCell) AndAlso _
                        .Item(e.RowIndex, e.CellIndex).Enabled Then
                        ' Handlers are off while the seven combos are cleared, so clearing does
                        ' not start a query for each combo.
                        setWhereAddComboHandle(False)

                        cmbHojin.Text = String.Empty
                        cmbKeijyoBusyo.Text = String.Empty
                        cmbKeijyoFrom.Text = String.Empty
                        cmbKeijyoTo.Text = String.Empty
                        cmbToriCDFrom.Text = String.Empty
                        cmbToriCDTo.Text = String.Empty
                        cmbPayContent.Text = String.Empty

                        ' Handlers go back on before the two selections, so each selection that
                        ' changes an index runs WhereAddComboChanged, first with the payer only,
                        ' then with payer and department.
                        setWhereAddComboHandle(True)

                        cmbHojin.SelectedItem = Me.lblHojinCDNM.Text                          '支払法人
                        ' Column 1 of the department row with the clicked index supplies the
                        ' department text.
                        cmbKeijyoBusyo.SelectedItem = DataSet3.Tables(0).Rows(e.RowIndex)(1).ToString     '計上部所
                    End If
                End If
            End With
        Catch ex As Exception
            MsgBox("画面処理に失敗しました" + vbCrLf + ex.Message + vbCrLf + ex.StackTrace, MsgBoxStyle.Critical, Me.Text)
        End Try
    End Sub

#End Region

#Region "コンボの内容作成"

    ''' <summary>
    ''' コンボデータを作ろう
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub makeWhereAddCombo()
        Try
            ' Items for the grpWhereAdd combos are built from the current payment rows.
            scr.setComboBoxItemFromDataRowGroup(Me.grpWhereAdd.Name, ListDataDataRowAry4)

            '支払内容
            If Me.cmbPayContent.Items.Count <= 1 Then
                Me.cmbPayContent.Items.Clear()
                scr.setComboBoxItem(Me.cmbPayContent.Name, Me.cmbPayContent, Nothing)
            End If

        Catch ex As Exception
            Throw ex
        End Try
    End Sub

#End Region

#Region "ソート"

    ''' <summary>
    ''' コンボのソート
    ''' </summary>
    ''' <param name="sortFlg"></param>
    ''' <remarks></remarks>
    Private Sub CboSort(ByVal sortFlg As Integer)
        Try
            ' Mode 0 sorts the grpTarget date combos after start-up and mode 1 the grpWhereAdd
            ' combos after a search; any other value does nothing.
            Select Case sortFlg
                Case 0 '更新や参照対象グループ
                    '受信日
                    Me.cmbRecvDateFrom.MySorted(1)
                    Me.cmbRecvDateTo.MySorted(1)

                    '締め日
                    If Me.cmbEndDateFrom.TextMode = 2 Then
                        Me.cmbEndDateFrom.MySorted(1)
                    Else
                        Me.cmbEndDateFrom.MySorted(0)
                    End If
                    If Me.cmbEndDateTo.TextMode = 2 Then
                        Me.cmbEndDateTo.MySorted(1)
                    Else
                        Me.cmbEndDateTo.MySorted(0)
                    End If

                Case 1 '抽出条件追加

                    '支払法人
                    If Me.cmbHojin.TextMode = 2 Then
                        Me.cmbHojin.MySorted(1)
                    Else
                        Me.cmbHojin.MySorted(0)
                    End If
                    '計上部所
                    If Me.cmbKeijyoBusyo.TextMode = 2 Then
                        Me.cmbKeijyoBusyo.MySorted(1)
                    Else
                        Me.cmbKeijyoBusyo.MySorted(0)
                    End If
                    '計上日
                    If Me.cmbKeijyoFrom.TextMode = 2 Then
                        Me.cmbKeijyoFrom.MySorted(1)
                    Else
                        Me.cmbKeijyoFrom.MySorted(0)
                    End If
                    If Me.cmbKeijyoTo.TextMode = 2 Then
                        Me.cmbKeijyoTo.MySorted(1)
                    Else
                        Me.cmbKeijyoTo.MySorted(0)
                    End If
                    '取引番号
                    If Me.cmbToriCDFrom.TextMode = 2 Then
                        Me.cmbToriCDFrom.MySorted(1)
                    Else
                        Me.cmbToriCDFrom.MySorted(0)
                    End If
                    If Me.cmbToriCDTo.TextMode = 2 Then
                        Me.cmbToriCDTo.MySorted(1)
                    Else
                        Me.cmbToriCDTo.MySorted(0)
                    End If
                    '支払内容
                    If Me.cmbPayContent.TextMode = 2 Then
                        Me.cmbPayContent.MySorted(1)
                    Else
                        Me.cmbPayContent.MySorted(0)
                    End If

            End Select
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

#End Region

#Region "ハンドル追加"

    ''' <summary>
    ''' ハンドル追加
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub setWhereAddComboHandle(ByVal setMode As Boolean)
        Try
            ' Callers always remove before adding, which keeps each combo at one subscription;
            ' removing a handler that is not attached does nothing.
            If setMode Then
                AddHandler Me.cmbHojin.SelectedIndexChanged, AddressOf Me.WhereAddComboChanged
                AddHandler Me.cmbKeijyoBusyo.SelectedIndexChanged, AddressOf Me.WhereAddComboChanged
                AddHandler Me.cmbKeijyoFrom.SelectedIndexChanged, AddressOf Me.WhereAddComboChanged
                AddHandler Me.cmbKeijyoTo.SelectedIndexChanged, AddressOf Me.WhereAddComboChanged
                AddHandler Me.cmbToriCDFrom.SelectedIndexChanged, AddressOf Me.WhereAddComboChanged
                ' The trade-number combos also react on Leave, so a typed value is applied when
                ' focus moves away, as the Return handling in ProcessCmdKey forces.
                AddHandler Me.cmbToriCDFrom.Leave, AddressOf Me.WhereAddComboChanged
                AddHandler Me.cmbToriCDTo.SelectedIndexChanged, AddressOf Me.WhereAddComboChanged
                AddHandler Me.cmbToriCDTo.Leave, AddressOf Me.WhereAddComboChanged
                '2016.08.17 追加
                AddHandler Me.cmbPayContent.SelectedIndexChanged, AddressOf Me.WhereAddComboChanged
                '2016.08.17 追加ここまで。
            Else
                RemoveHandler Me.cmbHojin.SelectedIndexChanged, AddressOf Me.WhereAddComboChanged
                RemoveHandler Me.cmbKeijyoBusyo.SelectedIndexChanged, AddressOf Me.WhereAddComboChanged
                RemoveHandler Me.cmbKeijyoFrom.SelectedIndexChanged, AddressOf Me.WhereAddComboChanged
                RemoveHandler Me.cmbKeijyoTo.SelectedIndexChanged, AddressOf Me.WhereAddComboChanged
                RemoveHandler Me.cmbToriCDFrom.SelectedIndexChanged, AddressOf Me.WhereAddComboChanged
                RemoveHandler Me.cmbToriCDFrom.Leave, AddressOf Me.WhereAddComboChanged
                RemoveHandler Me.cmbToriCDTo.SelectedIndexChanged, AddressOf Me.WhereAddComboChanged
                RemoveHandler Me.cmbToriCDTo.Leave, AddressOf Me.WhereAddComboChanged
                RemoveHandler Me.cmbPayContent.SelectedIndexChanged, AddressOf Me.WhereAddComboChanged
            End If
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

#End Region

#Region "結果表示イベント"

    ''' <summary>
    ''' コンボの変更時追加抽出
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub WhereAddComboChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        Try
            ' Nothing to filter without the in-memory copy built at start-up.
            If ds.Tables.Count = 0 OrElse ds.Tables(0).Rows.Count = 0 Then
                Exit Sub
            End If

            '日付、時間に関わらず
            scr.setDBWhereHashWithComboBox(Me.cmbHojin, AddWHash, "")                     '支払法人
            scr.setDBWhereHashWithComboBox(Me.cmbKeijyoBusyo, AddWHash, "")               '計上部所
            scr.setDBWhereHashWithComboBoxFromTo(Me.cmbKeijyoFrom, Me.cmbKeijyoTo, AddWHash)                  '計上日From/To
            scr.setDBWhereHashWithComboBoxFromTo(Me.cmbToriCDFrom, Me.cmbToriCDTo, AddWHash)                  '取引番号From/To
            scr.setDBWhereHashWithComboBox(Me.cmbPayContent, AddWHash, "")                '支払内容

            ' Clearing and rebinding before the query leaves the grid empty when no row matches.
            DataSet4.Tables(0).Clear()
            scr.setMultiRow(Me.GcMRPayDataList, MyPayDataTemplate, DataSet4.Tables(0), c_MRDataGridName4, "")
            ' flg 0 merges ListWHash into AddWHash and filters ds in memory; no database call is
            ' made.
            getListData(ListDataDataRowAry4, DataSet4, c_MRDataGridName4)

            If ListDataDataRowAry4.Length = 0 Then
                MsgBox("該当データがありません", MsgBoxStyle.Information, Me.Text)
            End If

            setMRDataGridStyle()                                                            'マルチロウスタイル設定

        Catch ex As Exception
            MsgBox("画面処理に失敗しました" + vbCrLf + ex.Message + vbCrLf + ex.StackTrace, MsgBoxStyle.Critical, Me.Text)
        End Try
    End Sub

#End Region

#Region "ドロップダウンデータをリスト化"

    ''' <summary>
    ''' リストEnabledフラグ
    ''' </summary>
    ''' <param name="EnabledFlg"></param>
    ''' <remarks></remarks>
    Private Sub setListEnabled(ByVal EnabledFlg As Boolean)
        ' Turns the four result and extra-filter groups on or off together; grpTarget is left as
        ' it is.
        Try
            Me.grpPaySumData.Enabled = EnabledFlg
            Me.grpPayDetailSumData.Enabled = EnabledFlg
            Me.grpWhereAdd.Enabled = EnabledFlg
            Me.grpPayDataList.Enabled = EnabledFlg
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

#End Region

#Region "検索ボタンイベント"

    ''' <summary>
    ''' 検索処理
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub SearchButtonClick(ByVal sender As System.Object, ByVal e As System.EventArgs) _
    Handles btnSearch.Click
        Try
            ' At least one of the four period boxes must be filled; a close-date From alone is
            ' enough.
            If String.IsNullOrEmpty(Me.cmbRecvDateFrom.Text) AndAlso String.IsNullOrEmpty(Me.cmbRecvDateTo.Text) _
              AndAlso String.IsNullOrEmpty(Me.cmbEndDateFrom.Text) AndAlso String.IsNullOrEmpty(Me.cmbEndDateTo.Text) Then
                MsgBox("期間が入力されていません", MsgBoxStyle.Exclamation, Me.Text)
                Exit Sub
            End If

            'データをクリア
            DataSet1.Tables(0).Clear()           '支払合計情報
            ' All four tables are emptied and rebound, so no rows of the previous search remain,
            ' including the department list, which this search does not refill.
            DataSet2.Tables(0).Clear()           '支払明細サマリ情報
            DataSet3.Tables(0).Clear()           '計上部所
            DataSet4.Tables(0).Clear()           '支払情報
            'マルチロウの設定
            scr.setMultiRow(Me.GcMRPaySumInfoList, MyPaySumInfoTemplate, DataSet1.Tables(0), c_MRDataGridName1, "")
            scr.setMultiRow(Me.GcMRHojinList, MyHojinTemplate, DataSet2.Tables(0), c_MRDataGridName2, "")
            scr.setMultiRow(Me.GcMRKeizyoList, MyKeijyoTemplate, DataSet3.Tables(0), c_MRDataGridName3, "")
            scr.setMultiRow(Me.GcMRPayDataList, MyPayDataTemplate, DataSet4.Tables(0), c_MRDataGridName4, "")

            Me.lblHojinCDNM.Text = String.Empty
            Dim tmpHash As New IT2CommonLib.IT2EXHashTable
            '受信日と締め日データの取得
            scr.setDBWhereHashWithComboBoxFromTo(Me.cmbRecvDateFrom, Me.cmbRecvDateTo, tmpHash)             '受信日From/To

            scr.setDBWhereHashWithComboBoxFromTo(Me.cmbEndDateFrom, Me.cmbEndDateTo, tmpHash)               '締め日From/To
            ' Date ranges and common conditions collected in tmpHash become ListWHash, the base of
            ' every query until the next search.
            scr.setDispCommonWhere(tmpHash, "") '共通条件

            ListWHash = tmpHash

            ' Handlers are off while the extra-filter combos are cleared, so clearing starts no
            ' query.
            setWhereAddComboHandle(False)

            Me.cmbHojin.Text = String.Empty
            Me.cmbKeijyoBusyo.Text = String.Empty
            Me.cmbKeijyoFrom.Text = String.Empty
            Me.cmbKeijyoTo.Text = String.Empty
            Me.cmbToriCDFrom.Text = String.Empty
            Me.cmbToriCDTo.Text = String.Empty
            Me.cmbPayContent.Text = String.Empty

            ' A new empty AddWHash; the flg 0 calls fill it from ListWHash, and getListData clears
            ' it after each list.
            AddWHash = New IT2CommonLib.IT2EXHashTable

            ' Each call leaves AddWHash empty, so the summary and payment lists (flg 0, filtered
            ' from ds) and the payer list (flg 1, database) each start from ListWHash alone.
            getListData(ListDataDataRowAry1, DataSet1, c_MRDataGridName1)
            getListData(ListDataDataRowAry2, DataSet2, c_MRDataGridName2, 1)
            getListData(ListDataDataRowAry4, DataSet4, c_MRDataGridName4)

            Dim TradeNoSum As Decimal
            Dim PayAmountSum As Decimal
            Dim i As Integer


            ' Totals run over the payer rows; e.g. two rows with counts 3 and 5 and amounts 1000
            ' and 2500 give 8 and 3500, and empty or non-numeric cells count as 0 through
            ' GetDecimalItem.
            For i = 0 To ListDataDataRowAry2.Length - 1
                ' 伝票件数は加算
                TradeNoSum = TradeNoSum + GetDecimalItem(ListDataDataRowAry2(i).Item(scr.getExtraValue(ex_TRADE_NUMBER_COUNT)))
                ' 支払金額は加算
                PayAmountSum = PayAmountSum + GetDecimalItem(ListDataDataRowAry2(i).Item(scr.getExtraValue(ex_PAYMENT_PRICE_TOTAL)))
            Next


            ' The Decimal totals reach the text boxes by implicit conversion to String.
            Me.txtColA.Text = TradeNoSum
            Me.txtColB.Text = PayAmountSum


            ' The message appears only when all three lists are empty.
            If ListDataDataRowAry1.Length = 0 And ListDataDataRowAry2.Length = 0 And ListDataDataRowAry4.Length() = 0 Then
                MsgBox("該当データがありません", MsgBoxStyle.Information, Me.Text)
            End If

            ' The extra-filter combos are rebuilt from the new payment rows and sorted before the
            ' handlers are reattached, so filling them starts no query.
            makeWhereAddCombo()
            CboSort(1) '追加抽出条件コンボソート

            setMRDataGridStyle()                                                        'マルチロウスタイル設定

            setWhereAddComboHandle(True)

            ' The detail groups become usable only after a search that got this far; on an
            ' exception the catch leaves them as they were.
            setListEnabled(True) '全リスト（明細の部分）Enabled

        Catch ex As Exception
            MsgBox("検索処理に失敗しました" + vbCrLf + ex.Message + vbCrLf + ex.StackTrace, MsgBoxStyle.Critical, Me.Text)
        End Try
    End Sub

#End Region

#Region "マルチロウデータ作成"

    ''' <summary>
    ''' 一覧データSELECT
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub getListData(ByRef tmpListDataDataRowAry() As DataRow, _
                            ByRef tmpDataSet As DataSet, _
                            ByVal tmpDataTblNM As String, _
                            Optional ByVal flg As Integer = 0)

        ' Fills one list: flg 0 filters ds with ListWHash and AddWHash combined, and flg 1 builds
        ' a SELECT from the SQL id of that list and runs it on tmpDBEngine. Either way the rows
        ' are sorted by the _OrdKeys extra value, bound to the Table1 table of tmpDataSet, and
        ' AddWHash is cleared.
        Dim ds2 As DataSet
        Try
            Dim strSQL As String
            '一覧データの取得（リストエリア用）
            Dim strOrd As String = scr.getExtraValue(tmpDataTblNM & "_OrdKeys")
            If flg = 0 Then
                ' The caller's array is reset first and reassigned from the sorted result at the
                ' end.
                tmpListDataDataRowAry = Nothing

                Dim SQLEdit As New IT2DBEngine.clsSQLEdit

                ' Search conditions are merged only under keys AddWHash does not already hold, so
                ' an extra-filter value for the same key takes precedence.
                For i As Integer = 0 To ListWHash.Count() - 1
                    If AddWHash.Contains(ListWHash.getKey(i)) = False Then
                        AddWHash.Add(ListWHash.getKey(i), ListWHash(ListWHash.getKey(i)), ListWHash.getAddInfo(i))
                    End If
                Next

                ' The WHERE keyword is removed from the makeSQLWhere result so the text can serve
                ' as a DataTable.Select filter expression.
                strSQL = SQLEdit.makeSQLWhere(AddWHash, scr.getExtraValue(tmpDataTblNM & "_WHERE"))

                If strSQL.IndexOf("WHERE") >= 0 Then
                    strSQL = strSQL.Replace("WHERE", "")
                End If

                '2016.08.18　追加　-------ここから
                'Select結果をリストに投入
                If ds.Tables.Count = 0 Then
                    ' Without start-up data an empty table is used and the sort keys are dropped,
                    ' since an empty table has no columns to sort by.
                    ds2 = New DataSet
                    ds2.Tables.Add()
                    strOrd = String.Empty
                Else
                    ' Clone copies the schema, including CONVERT_CODE_LIST, and only the matching
                    ' rows are imported.
                    ds2 = ds.Clone

                    For Each row As DataRow In ds.Tables(0).Select(strSQL)
                        ds2.Tables(0).ImportRow(row)
                    Next
                End If
                '2016.08.18　追加　-------ここまで

            ElseIf flg = 1 Then
                ' flg 1 adds the chain and user codes under the key names taken from the XML.
                AddWHash.Add(scr.getExtraValue(ex_CHAIN_CD), Info.CHAIN_CODE)

                AddWHash.Add(scr.getExtraValue(ex_USER_CD), Info.USER_CODE)
                '基本SELECT文作成
                strSQLID = scr.getExtraValue(tmpDataTblNM & ex_SQLID)
                Dim SingleDataRow As DataRow = Nothing '2018/12/05 修正
                ' The row read for this SQL id is the base from which makeSQLSelect builds the
                ' statement with both hash tables.
                If Not tmpDBEngine.makeDataRowSelect(SingleDataRow, strSQLID) Then
                    Throw New Exception("画面制御システムエラー[DBデータ取得][" & tmpDBEngine.ERR_MSG & "]")
                End If

                strSQL = SQLEdit.makeSQLSelect(SingleDataRow, ListWHash, AddWHash, "")
                If String.IsNullOrEmpty(strSQL) Then
                    Throw New Exception("画面制御システムエラー[SQL作成失敗][" & tmpDBEngine.ERR_MSG & "]")
                End If

                'DataSelect
                If Not tmpDBEngine.getDataDataSet(ds2, tmpDataTblNM, strSQL) Then
                    Throw New Exception("画面制御システムエラー[SQL実行失敗][" & tmpDBEngine.ERR_MSG & "]")
                End If
            End If
            ' Clearing here makes each call consume its extra conditions; callers rebuild AddWHash
            ' before the next list.
            If Not AddWHash Is Nothing Then AddWHash.Clear()
            '並び順変更
            tmpListDataDataRowAry = ds2.Tables(0).Select(String.Empty, strOrd)
            ' The table is renamed to the grid name and bound only when rows exist; with no rows
            ' the grid, cleared by the caller, stays empty.
            If tmpListDataDataRowAry.Length > 0 Then
                tmpListDataDataRowAry(0).Table.TableName = tmpDataTblNM
                ' The rows go into the table named Table1 of the target DataSet;
                ' setMRDataGridStyle reads the same table.
                scr.setGirdDataBind(tmpDataTblNM, tmpDataSet.Tables("Table1"), tmpListDataDataRowAry, "")
            End If

        Catch ex As Exception
            Throw ex
        End Try
    End Sub

#End Region

#Region "マルチロウスタイル設定"

    ''' <summary>
    ''' Draws a blue double line above and below each payment row, walking the grid rows by the row
    ''' count of DataSet4 Table1, so both counts must match; one Border object is shared by all
    ''' rows.
    ''' </summary>
    Private Sub setMRDataGridStyle()
        Dim i As Integer
        Dim Border As GrapeCity.Win.MultiRow.Border
        Try
            i = 0

            Border = New GrapeCity.Win.MultiRow.Border
            Border.Top = New GrapeCity.Win.MultiRow.Line(GrapeCity.Win.MultiRow.LineStyle.Double, Color.Blue)
            Border.Bottom = New GrapeCity.Win.MultiRow.Line(GrapeCity.Win.MultiRow.LineStyle.Double, Color.Blue)

            i = 0
            Dim dr As DataRow
            For Each dr In Me.DataSet4.Tables("Table1").Rows
                DirectCast(Me.GcMRPayDataList.Rows(i), GrapeCity.Win.MultiRow.Section).Border = Border
                i = i + 1
            Next

        Catch ex As Exception
            Throw ex
        End Try
    End Sub

#End Region

#Region "関数"

    ''' <summary>
    ''' 値がデシマルにできなかった場合、0を返す
    ''' </summary>
    Private Function GetDecimalItem(ByVal obj As Object) As Decimal

        ' Turns a cell value into Decimal: DBNull, text that does not parse and any conversion
        ' error all give 0, e.g. 250 gives 250 and abc gives 0.
        Try
            Dim ret As Decimal = 0
            If IsDBNull(obj) Then Return 0
            If Decimal.TryParse(CStr(obj), ret) Then
                Return ret
            End If
            Return 0
        Catch ex As Exception
            Return 0
        End Try
    End Function

#End Region

End Class
