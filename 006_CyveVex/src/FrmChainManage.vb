' Maintains the payer records of a general-master XML file, each with its list of buyer codes,
' from a key panel holding the payer code and a data panel holding the payer fields and a buyer
' grid. The toolbar handler runs a small state machine. New, Update and Delete validate the key,
' set FLG_MODE, read the record through LP_DataReadProc and switch PANEL_CTL to "DATA". Save
' writes through LP_InsertProc, LP_UpdateProc or LP_DeleteProc, then returns to the key panel. The
' buyer grid is bound to a DataSet built in SetGridData and edited in memory by the Insert, Update
' and Delete buttons. Only the save path writes that table back to the XML file.
Option Explicit On 

Public Class FrmChainManage
    Inherits System.Windows.Forms.Form

    '*******************************************************************************
    '　機能：チェーン管理マスタメンテナンス処理クラス()
    '　機能：チェーン管理マスタメンテファイルの更新／登録処理
    '*******************************************************************************

    '共有クラス
    Private Info As IT2ShareInfo.clsShareInfo
    ''' <summary>
    ''' Built in OnLoad from the shared info and loaded with the screen definition XML. It sets
    ''' control properties, runs the must-input checks and supplies the extra values used as filters
    ''' for the payer combo.
    ''' </summary>
    Private scr As IT2ScreenCtl.clsScreenCtl                                    '画面処理
    Private cmnFunc As IT2CommonLib.ClsFuncDataSet

    '汎用マスタ定義xml
    Private gnXml As IT2CommonLib.clsGeneralXml

    ''' <summary>
    ''' Table name shared by the grid's table style, the DataTable built in SetGridData and every
    ''' Tables(GRID_NAME) lookup, so all three must agree.
    ''' </summary>
    Private GRID_NAME As String = "BUYER_LIST"                         '発注者コード一覧を格納するデータセットのテーブル名
    ''' <summary>
    ''' "KEY" while only the key panel is usable, "DATA" once a payer has been read.
    ''' LP_SetDisplayStatus reads it to enable panels, and LP_DataCheckProc reads it to pick the
    ''' panel it validates.
    ''' </summary>
    Private PANEL_CTL As String = String.Empty                                      '表示中のパネルの種類
    ''' <summary>
    ''' One of "", "NEW", "UPDATE" or "DELETE". It is set before LP_DataReadProc because that read
    ''' and SetGridData branch on it, and it is cleared after a save or a cancel.
    ''' </summary>
    Private FLG_MODE As String = String.Empty                                       '処理モード
    ''' <summary>
    ''' Number of buyer rows found when an existing payer is read. A save in DELETE mode asks for an
    ''' extra confirmation when it is above one; a NEW read leaves it unchanged.
    ''' </summary>
    Private intBuyerCount As Integer = 0
    ''' <summary>
    ''' Refreshed by LP_DataCheckProc each time the data panel is validated. The save branch reads
    ''' it right after that call.
    ''' </summary>
    Private intdtgCnt As Integer                                                '発注者コード一覧データグリッドの更新前件数
    ''' <summary>
    ''' True between the first and second click of btnUpdate, while a grid row is copied into the
    ''' target fields and the grid is locked.
    ''' </summary>
    Private blnSelectMode As Boolean                                            '発注者コード一覧の行選択モード

    '表示フォームＩＤ
    Private Const DISPLAY_ID As String = "DISP_FrmChainManage"
    ''' <summary>
    ''' Replaced with the screen title in OnLoad and used as the caption of most message boxes.
    ''' </summary>
    Private DISPLAY_NAME As String = "FrmChainManage"

    '汎用マスタ用定数
    Private Const GN_ID As String = "GN_ChainManage"            '汎用マスタＩＤ
    ''' <summary>
    ''' Column names of rows returned by gnXml.getDataRowAry. SetPayerCombobox reads KEY2 as the
    ''' payer code and VALUE as its text, and SetGridData reads VALUE as the buyer code.
    ''' </summary>
    Private Const KEY1 As String = "KEY1"                       '汎用マスタＫＥＹ１
    Private Const KEY2 As String = "KEY2"                       '汎用マスタＫＥＹ２
    Private Const KEY3 As String = "KEY3"                       '汎用マスタＫＥＹ３
    Private Const VALUE As String = "VALUE"                     '汎用マスタＶＡＬＵＥ
    'キー情報
    Private Const PAYER_CD As String = "PAYER_CD"               '支払法人コード
    'データ情報
    Private Const PAYER_GLN As String = "PAYER_GLN"             '支払法人GLN
    Private Const PAYER_NAME As String = "PAYER_NAME"           '支払法人名（漢字）
    Private Const PAYER_KANA As String = "PAYER_KANA"           '支払法人名（カナ）

    '発注者コード一覧用
    'キー情報
    Private Const BUYER_CD As String = "BUYER_CD"               '発注者コード
    ''' <summary>
    ''' The buyer constants name both the grid columns and the first key of general-master entries.
    ''' BUYER_CD entries sit under the payer code, and the other three sit under buyer code plus
    ''' payer code.
    ''' </summary>
    Private Const BUYER_GLN As String = "BUYER_GLN"             '発注者GLN
    'データ情報
    Private Const BUYER_NAME As String = "BUYER_NAME"           '発注者名（漢字）
    Private Const BUYER_KANA As String = "BUYER_KANA"           '発注者名（カナ）

#Region " IT Function "

    '*******************************************************************************
    '　機能：コンストラクタ
    '　引数：なし
    '　戻値：なし
    '*******************************************************************************
    Public Sub New()
        MyBase.New()

        'この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()

    End Sub

    '*******************************************************************************
    '　機能：コンストラクタ
    '　引数：clsShareInfo 構造体
    '　戻値：なし
    '*******************************************************************************
    Public Sub New(ByRef prmInfo As IT2ShareInfo.clsShareInfo)
        MyBase.New()

        'この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()

        ' OnLoad reads the connection, chain code, user code and XML folder from Info, and OnLoad
        ' and OnClosing write history through it, so this constructor is the one that leaves the
        ' form usable.
        Info = prmInfo

    End Sub

    '*******************************************************************************
    '　機能：　OnLoadオーバーライド処理
    '　機能：　このオーバーライドにてNewの代わりを行なう
    '　引数：　なし
    '　戻値：　なし
    '-------------------------------------------------------------------------------
    '　機能：　Loadイベントは初期化のみに使用する
    '*******************************************************************************
    Protected Overrides Sub OnLoad(ByVal e As System.EventArgs)
        ' Order matters here: scr must exist before any control property is set, the grid style is
        ' added before any data is bound, and gnXml must be loaded before SetPayerCombobox reads
        ' from it.
        Try
            '描画が崩れる場合があるため、一度再描画する
            Me.Refresh()

            '共通部分の実装
            PANEL_CTL = "KEY"

            ' Every later scr call depends on initScreen having loaded the screen definition from
            ' the chain's XML folder.
            scr = New IT2ScreenCtl.clsScreenCtl(Info.DBECTL, Info.CHAIN_CODE, Info.USER_CODE)
            scr.initScreen(IO.Path.Combine(Info.DIR_CHAIN_XML, "DISP_FrmChainManage.xml"))

            'タイトルの取得
            If Info.SYSTEM_OEM_FLG = 1 Then
                ' The OEM branch swaps the icon, background and exit-toolbar image before the
                ' title is read from the screen definition.
                scr.setOEMPropertyS(Me.Icon, Me.BackgroundImage, ctlKeyPanel, ctlDataPanel)
                ctlToolBar_Exit.ImageList = oemImageList
                tbbExit.ImageIndex = 0
            End If
            Me.Text = scr.getMyTitle()
            ' From here on, message boxes carry the screen title; an error before this line still
            ' shows "FrmChainManage".
            DISPLAY_NAME = Me.Text

            '画面項目にプロパティ設定
            scr.setSimpleObjectProperty(lblPayerCd)
            scr.setSimpleObjectProperty(lblPayerGln)
            scr.setSimpleObjectProperty(lblPayerName)
            scr.setSimpleObjectProperty(lblPayerKANA)
            scr.setSimpleObjectProperty(lblBuyerCd)
            scr.setSimpleObjectProperty(lblBuyerGln)
            scr.setSimpleObjectProperty(lblBuyerName)
            scr.setSimpleObjectProperty(lblBuyerKANA)
            scr.setSimpleObjectProperty(cmbPayerCd)
            scr.setSimpleObjectProperty(txtPayerGln)
            scr.setSimpleObjectProperty(txtPayerNAME)
            scr.setSimpleObjectProperty(txtPayerKANA)
            scr.setSimpleObjectProperty(txtBuyerCd)
            scr.setSimpleObjectProperty(txtBuyerGln)
            scr.setSimpleObjectProperty(txtBuyerNAME)
            scr.setSimpleObjectProperty(txtBuyerKANA)
            scr.setSimpleObjectProperty(grpMulti)
            scr.setSimpleObjectProperty(dgdBuyerCd)
            scr.setSimpleObjectProperty(btnInsert)
            scr.setSimpleObjectProperty(btnDelete)
            scr.setSimpleObjectProperty(btnUpdate)

            ' The table style maps by name to GRID_NAME, so it applies to every DataSet
            ' SetGridData binds later.
            SetMutiUseGridProperty()

            '汎用マスタ定義読込
            gnXml = New IT2CommonLib.clsGeneralXml( _
                    IO.Path.Combine(Info.DIR_CHAIN_XML, "GN_ChainManage.xml"))
            ' A False result is raised into the Catch, so the form reports the error and is
            ' disposed instead of opening without its master data.
            If gnXml.initWriteXml() = False Then
                Throw New Exception("支払法人情報定義ファイルの読み込みに失敗しました")
            End If

            '支払法人コードコンボボックスの設定
            SetPayerCombobox()

            ' PANEL_CTL is "KEY" here, so the form opens with only the key panel and the search
            ' buttons enabled.
            LP_SetDisplayStatus()

            '操作履歴
            Info.setProcHistory("チェーン管理マスタ", "画面開始", 0)

        Catch ex As Exception
            '初期化エラー時
            MsgBox("画面の作成に失敗しました" + vbCrLf + ex.Message & vbCrLf & ex.StackTrace, MsgBoxStyle.Exclamation, DISPLAY_NAME)
            '操作履歴
            Info.setProcHistory("チェーン管理マスタ", "画面作成エラー", 9)
            ' The message and a history entry with level 9 are written first, and then the form
            ' being loaded is disposed.
            Me.Dispose()
        End Try

    End Sub

    ''' <summary>
    ''' Writes the end-of-screen history entry each time the form closes.
    ''' </summary>
    Protected Overrides Sub OnClosing(ByVal e As System.ComponentModel.CancelEventArgs)

        '操作履歴
        Info.setProcHistory("チェーン管理マスタ", "画面終了", 0)

    End Sub

    Protected Overrides Sub OnClosed(ByVal e As System.EventArgs)

        '明示的にNothingを設定
        scr = Nothing

    End Sub

#End Region

#Region " ユーザー定義関数 "

    '*******************************************************************************
    '　機能：ツールバーボタンクリック処理()
    '　機能：ツールバーボタンクリック時の処理
    '*******************************************************************************
    Protected Sub ctlToolBar_ButtonClick(ByVal sender As Object, _
                               ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles ctlToolBar.ButtonClick, ctlToolBar_Exit.ButtonClick

        ' Both toolbars share this handler. The sender's control name tells the exit toolbar from
        ' the main one, and the main toolbar's buttons are told apart by position, so reordering
        ' them changes which action runs.
        Select Case CType(sender, Control).Name
            Case "ctlToolBar_Exit"
                Call Me.Close()
            Case "ctlToolBar"
                Select Case ctlToolBar.Buttons.IndexOf(e.Button)
                    ' Cancel drops the mode, returns to the key panel and, through LP_InitForm,
                    ' clears every field and unbinds the grid.
                    Case 0      '取消
                        FLG_MODE = ""
                        PANEL_CTL = "KEY"
                        Call LP_InitForm()
                    Case 1      '新規
                        ' New, Update and Delete are enabled only while PANEL_CTL is "KEY", so
                        ' this check validates the key panel, that is, the payer code.
                        If LP_DataCheckProc() = False Then
                            Exit Sub
                        End If

                        ' The mode is set before reading because LP_DataReadProc branches on it,
                        ' and it is reset on failure so a stale mode does not survive.
                        FLG_MODE = "NEW"
                        If LP_DataReadProc() = True Then
                            PANEL_CTL = "DATA"
                        Else
                            FLG_MODE = ""
                            MsgBox("該当するデータが既にあります", MsgBoxStyle.Information, DISPLAY_NAME)
                        End If

                    Case 2      '変更
                        If LP_DataCheckProc() = False Then
                            Exit Sub
                        End If

                        FLG_MODE = "UPDATE"
                        ' For UPDATE and DELETE, success means the payer was found and its fields
                        ' and buyer grid are filled.
                        If LP_DataReadProc() = True Then
                            PANEL_CTL = "DATA"
                        Else
                            FLG_MODE = ""
                            MsgBox("該当データがありません", MsgBoxStyle.Information, DISPLAY_NAME)
                        End If

                    Case 3      '削除
                        If LP_DataCheckProc() = False Then
                            Exit Sub
                        End If
                        ' DELETE reads the record like UPDATE so the user sees what will be
                        ' removed; LP_SetDisplayStatus then keeps the data panel disabled.
                        FLG_MODE = "DELETE"
                        If LP_DataReadProc() = True Then
                            PANEL_CTL = "DATA"
                        Else
                            FLG_MODE = ""
                            MsgBox("該当データがありません", MsgBoxStyle.Information, DISPLAY_NAME)
                        End If
                    Case 4      '保存
                        ' In the "DATA" state this validates the data panel and refreshes
                        ' intdtgCnt, which the next check uses.
                        If LP_DataCheckProc() = False Then
                            Exit Sub
                        End If

                        '更新を自動的制御
                        If blnSelectMode And intdtgCnt >= 1 Then
                            If MsgBox("発注者コード一覧データが修正中です" & vbCrLf & _
                                      "変更中のデータは反映されませんが、よろしいですか。", _
                                      MsgBoxStyle.YesNo Or MsgBoxStyle.Information, DISPLAY_NAME) = MsgBoxResult.No Then
                                Exit Sub
                            End If
                        End If

                        ' In the key state Save writes nothing and only refreshes the control
                        ' states below.
                        If PANEL_CTL <> "KEY" Then
                            'パネル制御がデータケースの場合のみ更新処理
                            Select Case FLG_MODE
                                Case "NEW"
                                    ' UPDATE runs the same check as NEW: the grid must hold at
                                    ' least one buyer, or the fields must be complete for one to
                                    ' be added.
                                    If DataCheckForNew() = False Then
                                        Exit Sub
                                    End If
                                    If LP_InsertProc() = False Then
                                        MsgBox("データの追加に失敗しました", MsgBoxStyle.Critical, DISPLAY_NAME)
                                    End If
                                Case "UPDATE"
                                    If DataCheckForNew() = False Then
                                        Exit Sub
                                    End If
                                    If LP_UpdateProc() = False Then
                                        MsgBox("データ更新に失敗しました", MsgBoxStyle.Critical, DISPLAY_NAME)
                                    End If
                                Case "DELETE"
                                    ' Example: a payer read with three buyer rows asks again here,
                                    ' while one with a single buyer goes straight to the delete.
                                    If intBuyerCount > 1 Then
                                        If MsgBox("該当の支払法人コードには、複数の発注者コードが登録されています。" & _
                                                  vbcrlf & "削除してもよろしいですか", _
                                                  MsgBoxStyle.YesNo Or MsgBoxStyle.Information, "削除確認") = MsgBoxResult.No Then
                                            Exit Sub
                                        End If
                                    End If

                                    If LP_DeleteProc() = False Then
                                        MsgBox("データ削除に失敗しました", MsgBoxStyle.Critical, DISPLAY_NAME)
                                    End If
                            End Select


                            ' Whether the write succeeded or not, the form returns to the key
                            ' panel. The combo is rebuilt so added or removed payer codes show up,
                            ' and the fields and grid are cleared.
                            PANEL_CTL = "KEY"
                            'ﾌﾗｸﾞｸﾘｱ
                            FLG_MODE = ""

                            Call SetPayerCombobox()
                            Call LP_InitForm()
                        End If

                End Select
                ' Runs after every main-toolbar action that did not leave through Exit Sub, so a
                ' failed check or a declined confirmation leaves the controls as they were.
                Call LP_SetDisplayStatus()
        End Select
    End Sub

    '*******************************************************************************
    '　機能：選択時処理
    '*******************************************************************************
    Private Sub dgdBuyerCd_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles dgdBuyerCd.CurrentCellChanged

        ' 選択時のグリッドの状態を変えないための処置。
        ' 上記イベントは、グリッドの状態を変更するイベント。（空き行を追加、削除する事で）
        ' この方法以外でも、グリッドの状態を変えない方法を見つけたら修正をお願いします。

        Dim intCurrentRowIndex As Integer
        ' Although named Click, this handles CurrentCellChanged. Selecting the whole row of the
        ' current cell keeps the highlighted row the same one that btnUpdate and btnDelete act on
        ' through CurrentRowIndex.
        intCurrentRowIndex = dgdBuyerCd.CurrentRowIndex

        '選択行を明示的に指定
        dgdBuyerCd.Select(intCurrentRowIndex)

    End Sub

    '*******************************************************************************
    '　機能：追加処理　
    '　機能：発注者コード一覧の発注者コード追加処理
    '*******************************************************************************
    Private Sub btnInsert_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnInsert.Click

        Try
            Dim drBuyerList As DataRow                  '発注者一覧データロウ

            '必須入力チェック
            Dim arrMustInput As ArrayList = scr.checkInputMustBe(grpTargetData.Controls)
            ' Every must-input field of the target data group must be filled before a row is
            ' built; only the first message is shown.
            If arrMustInput.Count <> 0 Then
                MsgBox(arrMustInput(0))
                Exit Sub
            End If

            ' The table is reached through the grid's DataSource, so it exists only after
            ' SetGridData has bound it during a read.
            Dim shipTbl As DataTable = _
                CType(dgdBuyerCd.DataSource, DataSet).Tables(GRID_NAME)
            ' The new row stays detached until Rows.Add, so a failed add leaves the table
            ' unchanged.
            drBuyerList = shipTbl.NewRow
            drBuyerList(BUYER_CD) = txtBuyerCd.Text
            drBuyerList(BUYER_GLN) = txtBuyerGln.Text
            drBuyerList(BUYER_NAME) = txtBuyerNAME.Text
            drBuyerList(BUYER_KANA) = txtBuyerKANA.Text
            ' Under Mono a read-only DataGrid moves to the first row of its empty table before it
            ' has that row, fails and can no longer move its current row, so the first row is
            ' added unbound.
            Try
                If shipTbl.Rows.Count = 0 Then dgdBuyerCd.DataSource = Nothing
                shipTbl.Rows.Add(drBuyerList)
                If dgdBuyerCd.DataSource Is Nothing Then dgdBuyerCd.SetDataBinding(shipTbl.DataSet, GRID_NAME)
            Catch ex As System.Data.ConstraintException
                ' ConstraintException is raised when the new row collides with a row already in
                ' the table. The row is not added and the typed fields are kept for correction.
                MsgBox("発注者コード一覧に既に同一の発注者コードが存在します。" & vbCrLf & _
                       "追加対象データを確認して下さい", 48)
            End Try

        Catch ex As Exception

            MsgBox("発注者コード一覧追加エラー：" & vbCrLf & _
                    ex.Message.ToString, MsgBoxStyle.Critical)

        End Try

    End Sub

    '*******************************************************************************
    '　機能：更新処理　
    '　機能：発注者コード一覧の発注者コード更新処理
    '*******************************************************************************
    Private Sub btnUpdate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUpdate.Click
        ' The button toggles between two phases on blnSelectMode. The first click copies the
        ' current row into the target fields, and the second writes the edited fields back into
        ' the same row.
        Try
            Dim newIndex As Integer                     '更新データのINDEXを格納
            Dim strNewRow(9) As String                  '配列に格納
            Dim i As Integer                            '汎用カウンタ
            Dim arrMustInput As ArrayList               '必須入力チェック用
            Dim dtBuyerCodeList As DataTable = _
            CType(dgdBuyerCd.DataSource, DataSet).Tables(GRID_NAME)

            '変更対象データが存在するか
            If dtBuyerCodeList.Rows.Count = 0 Then
                ' An empty list has no current row to pick, so the method stops before reading
                ' CurrentRowIndex.
                MsgBox("修正対象のデータが一覧にありません", MsgBoxStyle.Information, DISPLAY_NAME)
                Exit Sub
            End If

            '修正データ選択処理
            newIndex = dgdBuyerCd.CurrentRowIndex
            ' Column index i follows the display order set in SetMutiUseGridProperty: 0 code, 1
            ' GLN, 2 kanji name, 3 kana name. The array has room for ten, but only those four are
            ' used.
            If blnSelectMode = False Then
                '変更データ選択モード
                For i = 0 To dgdBuyerCd.VisibleColumnCount - 1
                    ' DBNull is turned into "" because converting DBNull to String would throw.
                    If IsDBNull(dgdBuyerCd(newIndex, i)) Then
                        strNewRow(i) = ""
                    Else
                        strNewRow(i) = CType(dgdBuyerCd(newIndex, i), String)
                    End If
                Next
                'データを項目に格納
                txtBuyerCd.Text = strNewRow(0)
                txtBuyerGln.Text = strNewRow(1)
                txtBuyerNAME.Text = strNewRow(2)
                txtBuyerKANA.Text = strNewRow(3)
                btnUpdate.Text = "変更データで更新"
                ' The grid and the other list buttons are disabled so that CurrentRowIndex, read
                ' again on the second click, still points to the copied row.
                dgdBuyerCd.Enabled = False
                btnInsert.Enabled = False
                btnDelete.Enabled = False
                blnSelectMode = True
            Else

                '基本情報必須入力チェック
                arrMustInput = scr.checkInputMustBe(grpTargetData.Controls)
                If arrMustInput.Count > 0 Then
                    MsgBox(arrMustInput(0))
                    Exit Sub
                Else
                    'データを再度設定
                    Try
                        ' newIndex is used as a table row index. That matches the grid because
                        ' sorting is disabled, so the grid shows rows in table order.
                        dtBuyerCodeList.Rows(newIndex).Item(BUYER_CD) = txtBuyerCd.Text
                        dtBuyerCodeList.Rows(newIndex).Item(BUYER_GLN) = txtBuyerGln.Text
                        dtBuyerCodeList.Rows(newIndex).Item(BUYER_NAME) = txtBuyerNAME.Text
                        dtBuyerCodeList.Rows(newIndex).Item(BUYER_KANA) = txtBuyerKANA.Text
                    Catch ex As System.Data.ConstraintException
                        MsgBox("更新データの発注者コード、枝番、出荷先コードが、発注者コード一覧に既に存在します。" & vbCrLf & _
                               "更新データを確認して下さい", 48)
                        ' Leaving here keeps select mode on, so the user can correct the fields
                        ' and click again.
                        Exit Sub
                    End Try

                    ' AcceptChanges commits the edit on this row alone, returning its RowState to
                    ' Unchanged before the list is unlocked.
                    dtBuyerCodeList.Rows(newIndex).AcceptChanges()
                    blnSelectMode = False
                    btnUpdate.Text = "変更データを選択"
                    dgdBuyerCd.Enabled = True
                    btnInsert.Enabled = True
                    btnDelete.Enabled = True

                    ' The target fields are cleared so the next Insert starts empty.
                    txtBuyerCd.Text = ""
                    txtBuyerGln.Text = ""
                    txtBuyerNAME.Text = ""
                    txtBuyerKANA.Text = ""

                End If
            End If
        Catch ex As Exception
            MsgBox("発注者コード一覧データの選択・更新でエラーがありました。" & vbCrLf & _
                    ex.Message.ToString & vbCrLf & _
                    ex.StackTrace.ToString, MsgBoxStyle.Critical, DISPLAY_NAME)
        End Try

    End Sub

    '*******************************************************************************
    '　機能：発注者コード一覧削除処理
    '　機能：発注者コード一覧の発注者コード削除処理
    '*******************************************************************************
    Private Sub btnBuyerListDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
    Handles btnDelete.Click
        Try
            Dim delIndex As Integer             '削除データのINDEXを格納
            Dim delRow(9) As String             '配列に格納
            Dim i As Integer                    '汎用カウンタ
            Dim dtBuyerCodeList As DataTable = _
            CType(dgdBuyerCd.DataSource, DataSet).Tables(GRID_NAME)

            '変更対象データが存在するか
            If dtBuyerCodeList.Rows.Count = 0 Then
                ' With no rows there is no current row to delete.
                MsgBox("削除対象のデータが一覧にありません", MsgBoxStyle.Information, DISPLAY_NAME)
                Exit Sub
            End If

            '選択行のデータを格納
            grpTargetData.Enabled = False
            ' The grid row index doubles as the table row index, which holds because the grid
            ' cannot be sorted.
            delIndex = dgdBuyerCd.CurrentRowIndex
            For i = 0 To dgdBuyerCd.VisibleColumnCount - 1
                If IsDBNull(dgdBuyerCd(delIndex, i)) Then
                    delRow(i) = ""
                Else
                    delRow(i) = CType(dgdBuyerCd(delIndex, i), String)
                End If
            Next
            'データを対象データ項目に格納
            txtBuyerCd.Text = delRow(0)
            txtBuyerGln.Text = delRow(1)
            txtBuyerNAME.Text = delRow(2)
            txtBuyerKANA.Text = delRow(3)

            '削除してよいか確認
            If MsgBox("下記対象データを発注者コード一覧リストから削除します。" & vbCrLf & _
                      "よろしいですか", MsgBoxStyle.YesNo Or MsgBoxStyle.Information, _
                      "一覧削除確認") = MsgBoxResult.Yes Then
                Try
                    ' Under Mono deleting the current last row leaves the position past the end, and
                    ' the grid can no longer move its current row, so the row above becomes current.
                    If delIndex > 0 And delIndex = dtBuyerCodeList.Rows.Count - 1 Then dgdBuyerCd.CurrentRowIndex = delIndex - 1
                    '削除データ行の削除
                    dtBuyerCodeList.Rows(delIndex).Delete()
                    ' Delete followed by AcceptChanges removes the row from the table outright, so
                    ' later rows shift up. Example: with rows 0 to 2, deleting row 1 leaves two
                    ' rows, and the old row 2 becomes row 1.
                    dtBuyerCodeList.AcceptChanges()
                Catch ex As Exception
                    '発注者コード一覧から該当データが消せなかった場合でも続行
                    MsgBox("一覧からの削除に失敗しました:" & vbCrLf & ex.Message.ToString, MsgBoxStyle.Critical)
                End Try
            End If
            '対象データの項目をクリア
            grpTargetData.Enabled = True
            ' The fields are cleared whether or not the user confirmed the delete.
            txtBuyerCd.Text = String.Empty
            txtBuyerGln.Text = String.Empty
            txtBuyerNAME.Text = String.Empty
            txtBuyerKANA.Text = String.Empty

        Catch ex As Exception
            MsgBox(ex.Message.ToString & vbCrLf & ex.StackTrace.ToString)
        End Try

    End Sub

    '*******************************************************************************
    '　機能：支払法人コンボボックス設定
    '　機能：支払法人コードの設定
    '*******************************************************************************
    Private Sub SetPayerCombobox()

        '支払法人コード／名コンボボックスの初期化
        cmbPayerCd.Items.Clear()

        'コード、コード：名の形式ならデータをコンボボックスにセット
        Dim dataAry() As DataRow
        ' With SplitMode 0 each item is the VALUE text alone; otherwise it is KEY2, the combo's
        ' SplitChr, then VALUE. Each layout reads its filter key from the screen definition's
        ' extra values.
        If cmbPayerCd.SplitMode = 0 Then
            gnXml.getDataRowAry(dataAry, scr.getExtraValue("KEY"))
            For Each dr As DataRow In dataAry
                cmbPayerCd.Items.Add(CType(dr(VALUE), String))
            Next
        Else
            Dim strCode As String
            Dim strName As String
            gnXml.getDataRowAry(dataAry, scr.getExtraValue("KEY_SPLIT"))
            For Each dr As DataRow In dataAry
                strCode = CType(dr(KEY2), String)
                strName = CType(dr(VALUE), String)
                ' getPayerCode later cuts the item text at the first ":" to recover the code.
                cmbPayerCd.Items.Add(strCode & cmbPayerCd.SplitChr & strName)
            Next
        End If

        'ソート
        cmbPayerCd.MySorted(0)

    End Sub

    '*******************************************************************************
    '　機能：パネル状態をセット()
    '　機能：パネルの表示／表示時のコントロール制御
    '　引数：なし
    '　戻値：なし
    '*******************************************************************************
    Private Sub LP_SetDisplayStatus()

        '表示パネル制御
        Select Case PANEL_CTL
            ' Key state: the search buttons are on, Save is off, and only the key panel accepts
            ' input.
            Case "KEY"
                tbbExit.Enabled = True
                tbbHome.Enabled = True
                tbbNew.Enabled = True
                tbbUpdate.Enabled = True
                tbbDelete.Enabled = True
                tbbCommit.Enabled = False
                ctlKeyPanel.Enabled = True
                ctlDataPanel.Enabled = False
            ' Data state: the search buttons are off, Save is on, and the key panel is locked so
            ' the payer code cannot change under the loaded record.
            Case "DATA"
                tbbExit.Enabled = True
                tbbHome.Enabled = True
                tbbNew.Enabled = False
                tbbUpdate.Enabled = False
                tbbDelete.Enabled = False
                tbbCommit.Enabled = True
                ctlKeyPanel.Enabled = False

                dgdBuyerCd.Enabled = True

                '削除モード時、部分的にデータパネル使用禁止
                If FLG_MODE = "DELETE" Then
                    ' In DELETE mode the record is shown read-only.
                    ctlDataPanel.Enabled = False
                Else
                    ctlDataPanel.Enabled = True
                End If

                'データの新規登録、変更では最初のフィールドにフォーカス移動
                If FLG_MODE = "NEW" Or FLG_MODE = "UPDATE" Then
                    ' For NEW and UPDATE, focus goes to the first editable payer field.
                    txtPayerGln.Focus()
                End If

        End Select

        '発注者コード一覧関連のコントロールを活性化
        grpMulti.Enabled = True
        ' These run in both states, so after a toolbar action the grid and list buttons end up
        ' enabled, even though LP_MutiUseDisplay disabled them during the read.
        btnInsert.Enabled = True
        btnDelete.Enabled = True
        btnUpdate.Enabled = True
        grpTargetData.Enabled = True
        dgdBuyerCd.Enabled = True


    End Sub

    '*******************************************************************************
    '　機能：画面初期化()
    '　機能：検索パネル以外の項目を初期化
    '*******************************************************************************
    Private Sub LP_InitForm()
        '表示パネル制御キーパネルに
        PANEL_CTL = "KEY"
        '基本情報初期化
        cmbPayerCd.Text = ""
        ' The payer and target fields are emptied here; the combo's item list is left as built by
        ' SetPayerCombobox.
        txtPayerGln.Text = ""
        txtPayerNAME.Text = ""
        txtPayerKANA.Text = ""
        txtBuyerCd.Text = ""
        txtBuyerGln.Text = ""
        txtBuyerNAME.Text = ""
        txtBuyerGln.Text = ""
        txtBuyerKANA.Text = ""
        '発注者コード一覧項目の初期化
        '発注者コード一覧のデータソースからﾃｰﾌﾞﾙ及び、明細項目の削除
        ' Mono's DataGrid keeps its selected row over the next table it shows and fails on it when
        ' that table is shorter, so the current row is unselected while it is still shown.
        If dgdBuyerCd.DataSource IsNot Nothing AndAlso getDataGridCount() > 0 Then dgdBuyerCd.UnSelect(dgdBuyerCd.CurrentRowIndex)
        ' Until SetGridData binds a new DataSet, getDataGridCount and the list button handlers
        ' have no table to read.
        dgdBuyerCd.DataSource = Nothing
        '発注者コード一覧の初期化
        blnSelectMode = False
        btnUpdate.Text = "変更データを選択"
        '個別の入力チェック部品を初期化
        scr.initInputMustBe(ctlKeyPanel.Controls)            'キーパネル
        scr.initInputMustBe(ctlDataPanel.Controls)           '支払法人パネル
        scr.initInputMustBe(grpTargetData.Controls)          '対象データパネル
    End Sub

    '*******************************************************************************
    '　機能：入力チェック処理()
    '*******************************************************************************
    Private Function LP_DataCheckProc() As Boolean

        Dim arrMustInput As ArrayList

        ' In the key state only the key panel, that is the payer code, is checked.
        If PANEL_CTL = "KEY" Then
            arrMustInput = scr.checkInputMustBe(ctlKeyPanel.Controls)
        Else
            ' In the data state the payer fields are checked first, and a failure returns at once.
            arrMustInput = scr.checkInputMustBe(ctlDataPanel.Controls)

            '基本情報部分入力チェックがOKなら発注者一覧グリッドをチェック
            If Not IsNothing(arrMustInput) Then
                If arrMustInput.Count <> 0 Then
                    MsgBox(arrMustInput(0), MsgBoxStyle.Information, "入力チェック")
                    Return False
                End If
            End If

            ' Cleared so that when the target-field check below is skipped, the result falls
            ' through to True.
            arrMustInput = Nothing
            '発注者コード一覧のグリッドの件数取得
            intdtgCnt = getDataGridCount()

            '対象データを全てチェック
            If LP_SpaceCheck() And intdtgCnt = 1 Then
                ' The target fields are checked only when something is typed in them and the grid
                ' holds exactly one row. Example: one row and only a code typed fails the check;
                ' two rows, or all four fields blank, skips it.
                arrMustInput = scr.checkInputMustBe(grpTargetData.Controls)
            End If

        End If

        '必須条件制御結果確認
        If Not IsNothing(arrMustInput) Then
            ' Both a Nothing result and an empty list pass.
            If arrMustInput.Count = 0 Then
                Return True
            Else
                MsgBox(arrMustInput(0), MsgBoxStyle.Information, "入力チェック")
                Return False
            End If
        Else
            Return True
        End If

    End Function

    '*******************************************************************************
    '　機能：入力チェック処理()
    '　機能：新規追加処理、新規変更時にはグリッドに発注者情報がないとNG
    '*******************************************************************************
    Private Function DataCheckForNew() As Boolean

        '処理実行に関してのチェック
        '発注者コード一覧グリッドにレコードがあればチェック省略
        If (CType(dgdBuyerCd.DataSource, DataSet).Tables(GRID_NAME).Rows.Count > 0) Then Return True
        '新規追加処理時に対象データ項目が入っているけど一覧に登録されていない場合のチェック
        Dim arrMustInput As ArrayList
        ' Reached only when the grid is empty. Fields that were typed but never added to the list
        ' are checked for completeness.
        arrMustInput = scr.checkInputMustBe(grpTargetData.Controls)
        If arrMustInput.Count > 0 Then
            MsgBox(arrMustInput(0), MsgBoxStyle.Information, "入力チェック")
            Return False
        End If
        '対象データ項目が未入力の場合、発注者一覧グリッドのデータが0の場合のチェック
        If getDataGridCount() = 0 Then
            ' The first line already returned when rows existed, so the count here is zero and an
            ' empty grid ends with False.
            MsgBox("発注者情報を新規追加して下さい", MsgBoxStyle.Information, _
                   "入力チェック")
            Return False
        End If

        Return True

    End Function

    '*******************************************************************************
    '　機能：発注者グリッドプロパティ設定()
    '　機能：発注者コード一覧の見た目設定（発注者一覧用DGDGridプロパティ）
    '*******************************************************************************
    Private Sub SetMutiUseGridProperty()

        ' A table style whose MappingName is GRID_NAME applies to any table of that name bound to
        ' the grid. The column order set here fixes the indices that btnUpdate and btnDelete read.
        Dim MyTableStyle As DataGridTableStyle = New DataGridTableStyle
        Dim MyColumnStyle1 As DataGridTextBoxColumn = New DataGridTextBoxColumn
        Dim MyColumnStyle2 As DataGridTextBoxColumn = New DataGridTextBoxColumn
        Dim MyColumnStyle3 As DataGridTextBoxColumn = New DataGridTextBoxColumn
        Dim MyColumnStyle4 As DataGridTextBoxColumn = New DataGridTextBoxColumn

        'テーブル全体のスタイル
        MyTableStyle.MappingName = GRID_NAME
        dgdBuyerCd.CaptionText = "発注者コード一覧"

        'グリッドコントロール全般設定
        MyTableStyle.ReadOnly = True            '読み取り専用も

        '並び変え不可
        MyTableStyle.AllowSorting = False

        '発注者コード一覧用
        '発注者コード
        MyColumnStyle1.MappingName = BUYER_CD
        MyColumnStyle1.HeaderText = "発注者コード"
        ' Widths are in pixels; the four styles below decide which table columns appear and in
        ' what order.
        MyColumnStyle1.Width = 90
        '発注者GLN
        MyColumnStyle2.MappingName = BUYER_GLN
        MyColumnStyle2.HeaderText = "発注者GLN"
        MyColumnStyle2.Width = 90
        '発注者名(漢字)
        MyColumnStyle3.MappingName = BUYER_NAME
        MyColumnStyle3.HeaderText = "発注者名(漢字)"
        MyColumnStyle3.Width = 100
        '発注者名(カナ)
        MyColumnStyle4.MappingName = BUYER_KANA
        MyColumnStyle4.HeaderText = "発注者名(カナ)"
        MyColumnStyle4.Width = 100

        With MyTableStyle.GridColumnStyles
            .Add(MyColumnStyle1)
            .Add(MyColumnStyle2)
            .Add(MyColumnStyle3)
            .Add(MyColumnStyle4)
        End With

        ' Added once from OnLoad; every later SetDataBinding reuses this style.
        Me.dgdBuyerCd.TableStyles.Add(MyTableStyle)


    End Sub

    '*******************************************************************************
    '　機能：発注者コード一覧グリッドのデータを設定()
    '　機能：発注者コード一覧に表示するデータセットのセットおよびフィラー
    '*******************************************************************************
    Private Function SetGridData() As Boolean

        ' A fresh DataSet is built on each read, so edits made to the previous grid are discarded.
        Try
            'データセット/テーブル/ロウ定義
            Dim wkDataSet As DataSet = New DataSet("dsWK")
            Dim wkDataTable As DataTable = New DataTable
            Dim wkColumn As DataColumn
            Dim wkDataRow As DataRow
            Dim arrKeys(3) As DataColumn

            'データ設定処理クラス
            cmnFunc = New IT2CommonLib.ClsFuncDataSet

            '発注者コード一覧グリッドにテーブル設定
            wkDataTable.TableName = GRID_NAME
            ' CUSTOMER_CODE
            wkColumn = New DataColumn()
            wkColumn.DataType = System.Type.GetType("System.String")
            wkColumn.ColumnName = BUYER_CD
            wkDataTable.Columns.Add(wkColumn)
            ' BUYER_CD is the only column placed in arrKeys, which becomes the table's PrimaryKey
            ' below.
            arrKeys(0) = wkColumn
            ' CUSTOMER_GLN
            wkColumn = New DataColumn()
            wkColumn.DataType = System.Type.GetType("System.String")
            wkColumn.ColumnName = BUYER_GLN
            wkDataTable.Columns.Add(wkColumn)

            wkColumn = New DataColumn()
            wkColumn.DataType = System.Type.GetType("System.String")
            wkColumn.ColumnName = BUYER_NAME
            wkDataTable.Columns.Add(wkColumn)

            wkColumn = New DataColumn()
            wkColumn.DataType = System.Type.GetType("System.String")
            wkColumn.ColumnName = BUYER_KANA
            wkDataTable.Columns.Add(wkColumn)

            wkDataTable.PrimaryKey = arrKeys

            '新規モードでない場合データ作成
            If FLG_MODE <> "NEW" Then
                ' In NEW mode the table stays empty. Otherwise the buyers stored under the current
                ' payer code are loaded.
                Dim strKey As String
                Dim strBuyerCd As String
                'キー情報取得
                strKey = getPayerCode()
                Dim dr() As DataRow
                ' The rows found carry each buyer code in VALUE. Each detail is then fetched by
                ' field name, buyer code and payer code, the same order LP_InsertProc writes them
                ' in.
                gnXml.getDataRowAry(dr, BUYER_CD, strKey)
                For Each wk As DataRow In dr
                    strBuyerCd = CType(wk(VALUE), String)
                    wkDataRow = wkDataTable.NewRow
                    ' キー情報設定
                    wkDataRow.Item(BUYER_CD) = strBuyerCd
                    wkDataRow.Item(BUYER_GLN) = gnXml.getValue(BUYER_GLN, strBuyerCd, strKey)
                    wkDataRow.Item(BUYER_NAME) = gnXml.getValue(BUYER_NAME, strBuyerCd, strKey)
                    wkDataRow.Item(BUYER_KANA) = gnXml.getValue(BUYER_KANA, strBuyerCd, strKey)
                    wkDataTable.Rows.Add(wkDataRow)
                Next
            End If
            wkDataSet.Tables.Add(wkDataTable)

            'データセットをグリッドにセット
            dgdBuyerCd.SetDataBinding(wkDataSet, GRID_NAME)

            ' The grid now shows the new table, and the list button handlers reach it through
            ' DataSource.
            Return True

        Catch ex As Exception
            '初期化エラー時
            MsgBox(ex.Message.ToString & vbCrLf & ex.StackTrace.ToString)
            ' On any exception, LP_DataReadProc resets the form and reports failure to the toolbar
            ' handler.
            Return False
        End Try

    End Function

    '*******************************************************************************
    '　機能：データ読み込み処理()
    '　機能：ｷｰ情報をもとにデータを読み込みます。
    '*******************************************************************************
    Private Function LP_DataReadProc() As Boolean

        Try
            Dim strKey As String                '支払法人コード
            Dim strTmp As String                '一時格納用文字列

            'キー条件設定
            strKey = getPayerCode()
            'データ取得
            strTmp = gnXml.getValue(PAYER_CD, strKey)

            ' LP_InsertProc stores the payer code as its own PAYER_CD value, so an equal value
            ' means the code exists. Example: key "001" with stored value "001" rejects a new
            ' entry.
            If FLG_MODE = "NEW" Then
                If strTmp = strKey Then
                    '新規処理で既存データがある場合はエラー
                    Return False
                Else
                    '新規作成なら発注者コードグリッドの作成
                    If SetGridData() = False Then
                        '失敗時初期化
                        LP_InitForm()
                        Return False
                    End If
                    ' The grid and list buttons are disabled here, but the toolbar handler's final
                    ' LP_SetDisplayStatus call enables them again.
                    LP_MutiUseDisplay()
                    Return True
                End If
            Else
                ' For UPDATE and DELETE, an empty lookup result means the payer code is not
                ' stored.
                If strTmp = String.Empty Then
                    Return False
                Else
                    '基本情報項目の読み取り
                    txtPayerGln.Text = gnXml.getValue(PAYER_GLN, strKey)
                    txtPayerNAME.Text = gnXml.getValue(PAYER_NAME, strKey)
                    txtPayerKANA.Text = gnXml.getValue(PAYER_KANA, strKey)

                    '発注者コードグリッドの作成
                    If SetGridData() = False Then
                        '失敗時初期化
                        LP_InitForm()
                        Return False
                    End If
                    ' Counted after the grid is built; only this branch sets intBuyerCount, which
                    ' the DELETE save reads.
                    intBuyerCount = getDataGridCount()
                    LP_MutiUseDisplay()
                    Return True
                End If

            End If

        Catch ex As Exception
            ' On this path the toolbar handler also shows its "already exists" or "not found"
            ' message after this one.
            MsgBox("データ読込エラー:" & ex.Message.ToString & vbCrLf & ex.StackTrace.ToString, MsgBoxStyle.Critical, DISPLAY_NAME)
            Return False
        End Try

    End Function

    '*******************************************************************************
    '　機能：発注者コード一覧項目関連コントロールのステータス設定
    '　備考：発注者コード一覧、発注者コード一覧グリッドは常時非活性なのだけど、
    '        とりあえず非活性にして他の制御はプログラムで行ってみる。
    '*******************************************************************************
    Private Sub LP_MutiUseDisplay()
        ' The grid and all three list buttons are disabled, while the target-data group stays
        ' enabled.
        dgdBuyerCd.Enabled = False
        btnInsert.Enabled = False
        btnDelete.Enabled = False
        btnUpdate.Enabled = False
        grpTargetData.Enabled = True
    End Sub

    '*******************************************************************************
    '　機能：対象データのスペースチェック
    '*******************************************************************************
    Private Function LP_SpaceCheck() As Boolean

        ' Returns True when any of the four fields holds more than spaces. VB's And is not
        ' short-circuit, so all four are trimmed and compared.
        If txtBuyerCd.Text.Trim = String.Empty And _
           txtBuyerGln.Text.Trim = String.Empty And _
           txtBuyerNAME.Text.Trim = String.Empty And _
           txtBuyerKANA.Text.Trim = String.Empty Then
            Return False
        Else
            Return True
        End If

    End Function

    '*******************************************************************************
    '　機能：発注者コード一覧の件数の取得
    '*******************************************************************************
    Private Function getDataGridCount() As Integer

        ' Needs the grid bound to a DataSet holding GRID_NAME; LP_InitForm checks DataSource
        ' before calling this.
        Return CType(dgdBuyerCd.DataSource, DataSet).Tables(GRID_NAME).Rows.Count

    End Function

    '*******************************************************************************
    '　機能：支払法人コード取得
    '*******************************************************************************
    Private Function getPayerCode() As String

        ' Takes the text before the first ":" when there is one. Example: "001:Name" gives "001",
        ' and "001" is returned as it is.
        If cmbPayerCd.Text.IndexOf(":") = -1 Then
            Return cmbPayerCd.Text
        Else
            Return cmbPayerCd.Text.Substring(0, _
                cmbPayerCd.Text.IndexOf(":"))
        End If

    End Function

    '*******************************************************************************
    '　機能：INSERT処理()
    '　機能：データ追加処理
    '*******************************************************************************
    Private Function LP_InsertProc() As Boolean

        Try
            '汎用マスタを更新
            Dim strKey As String                    '支払法人コード

            'キー部のセット
            strKey = getPayerCode()
            ' The payer code is written as its own value under PAYER_CD, which is what
            ' LP_DataReadProc compares against in NEW mode.
            gnXml.setNewData(PAYER_CD, strKey, strKey)
            'データ部セット
            gnXml.setNewData(PAYER_GLN, strKey, txtPayerGln.Text)
            gnXml.setNewData(PAYER_NAME, strKey, txtPayerNAME.Text)
            gnXml.setNewData(PAYER_KANA, strKey, txtPayerKANA.Text)
            '発注者情報部
            Dim dtBuyerList As DataTable = _
            CType(dgdBuyerCd.DataSource, DataSet).Tables(GRID_NAME)
            Dim strCode As String
            With dtBuyerList
                ' For each grid row, a BUYER_CD entry under the payer code holds the buyer code,
                ' and each detail is keyed by field name, buyer code and payer code. An empty grid
                ' writes only the payer entries.
                For i As Integer = 0 To .Rows.Count - 1
                    'キー部セット
                    strCode = CType(.Rows(i).Item(BUYER_CD), String)
                    gnXml.setNewData(BUYER_CD, strKey, strCode)
                    'データ部セット
                    gnXml.setNewData(BUYER_GLN, strCode, strKey, CType(.Rows(i).Item(BUYER_GLN), String))
                    gnXml.setNewData(BUYER_NAME, strCode, strKey, CType(.Rows(i).Item(BUYER_NAME), String))
                    gnXml.setNewData(BUYER_KANA, strCode, strKey, CType(.Rows(i).Item(BUYER_KANA), String))
                Next
            End With

            ' Nothing reaches the file until xmlFileMake. A False result raises ERR_MSG into the
            ' Catch, and the method returns False.
            If Not gnXml.xmlFileMake() Then
                Throw New Exception(gnXml.ERR_MSG)
            End If

            Return True

        Catch ex As Exception
            MsgBox(ex.Message.ToString & vbCrLf & ex.StackTrace.ToString)
            Return False
        End Try

    End Function

    '*******************************************************************************
    '　機能：update処理
    '　機能：データ更新処理
    '　備考：delete/insert使用
    '*******************************************************************************
    Private Function LP_UpdateProc() As Boolean
        ' An update is a delete followed by an insert. Each step saves the file itself, so if the
        ' insert fails after the delete succeeded, the saved file holds neither the old nor the
        ' new entries for this payer code.
        Try
            'deleteもとより関連データをすべて削除
            If LP_DeleteProc() = False Then
                Return False
            End If
            ' insertデータの追加
            If LP_InsertProc() = False Then
                Return False
            End If

            Return True
        Catch ex As Exception
            MsgBox(ex.Message.ToString & vbCrLf & ex.StackTrace.ToString)
            Return False
        End Try

    End Function

    '*******************************************************************************
    '　機能：delete処理()
    '　備考：対象支払法人コードのデータを削除
    '*******************************************************************************
    Private Function LP_DeleteProc() As Boolean

        Try
            '汎用マスタを更新
            Dim strKey As String               '支払法人コード

            'キー情報の取り出し
            strKey = getPayerCode()

            '該当データの削除
            gnXml.delValue(PAYER_CD, strKey)                 'データ項目
            ' The payer fields are removed under the payer code, mirroring the keys LP_InsertProc
            ' writes.
            gnXml.delValue(PAYER_GLN, strKey)
            gnXml.delValue(PAYER_NAME, strKey)
            gnXml.delValue(PAYER_KANA, strKey)
            ' This call passes the payer code alone as its only key.
            gnXml.delValue(strKey)                           '子キー項目
            ' Removes the BUYER_CD entries stored under this payer code.
            gnXml.delValue(BUYER_CD, strKey)                 'データ項目
            ' The buyer detail fields go through delValue2, with String.Empty in the buyer-code
            ' position and the payer code last, following the argument order setNewData uses in
            ' LP_InsertProc.
            gnXml.delValue2(BUYER_GLN, String.Empty, strKey) '子データ項目
            gnXml.delValue2(BUYER_NAME, String.Empty, strKey)
            gnXml.delValue2(BUYER_KANA, String.Empty, strKey)

            ' The deletions are written to the file here. On failure ERR_MSG is raised into the
            ' Catch, and the method returns False.
            If Not gnXml.xmlFileMake() Then
                Throw New Exception(gnXml.ERR_MSG)
            End If

            Return True

        Catch ex As Exception
            MsgBox(ex.Message.ToString & ex.StackTrace.ToString)
            Return False
        End Try

    End Function

#End Region

End Class
