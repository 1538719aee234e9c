''' <summary>
''' Maintains item master records for one screen. The user picks a registration type (common or
''' buyer-specific) and a buyer, then enters a buyer item code and/or a GTIN on the key panel. New
''' (F2) or Update (F3) validates these keys against DtItemList, an in-memory copy of the matching
''' master rows, and switches to the data panel. Commit (F4) inserts or updates the row inside a
''' database transaction, reloads DtItemList and returns to the key panel. PANEL_CTL and FLG_MODE
''' hold the shared state that decides which panel and toolbar buttons are enabled. The two key
''' combos look each other up, so their handlers are detached while one combo writes into the other.
''' </summary>
Public Class FrmV7ItemMaster
    Inherits System.Windows.Forms.Form

#Region " private 変数 "
    ''' <summary>
    ''' Shared session object: the DB controller, chain code, user code, XML directory and history
    ''' logging all come from it. OnLoad reads its members, so it must be set through the second
    ''' constructor before the form loads.
    ''' </summary>
    Private Info As IT2ShareInfo.clsShareInfo
    ''' <summary>
    ''' Screen controller created in OnLoad and set to Nothing in OnClosed. Event handlers test
    ''' IsNothing(scr) so that events raised before setup or after close do nothing.
    ''' </summary>
    Private scr As IT2ScreenCtl.clsScreenCtl
    ''' <summary>
    ''' Recreated on each SetBuyerCombobox call from the buyer definition file.
    ''' </summary>
    Private gnXml As IT2CommonLib.clsGeneralXml
    Private AddWHash As IT2CommonLib.IT2EXHashTable

    'パネル制御用（キー、データ）
    Private PANEL_CTL As String = String.Empty

    '処理モード（新規、変更）
    Private FLG_MODE As String = String.Empty

    ''' <summary>
    ''' Timestamp taken at commit. It is written as both the add and update dates on insert, and as
    ''' the update date only on update.
    ''' </summary>
    Private strNow As String = String.Empty
    ''' <summary>
    ''' DataTable column names read from the screen XML in OnLoad. They stay empty until then, so
    ''' every in-memory filter built from them depends on OnLoad having run first.
    ''' </summary>
    Private COL_ORDER_ITEM_CODE As String = String.Empty
    Private COL_GTIN As String = String.Empty
    Private COL_ORDER_CODE As String = String.Empty
    Private COL_DATA_CD As String = String.Empty

    ''' <summary>
    ''' Cached master rows for the current registration type and buyer, replaced wholesale by
    ''' setItemMasterList. Combo lists, cross-lookups and duplicate checks all query this table
    ''' instead of the database.
    ''' </summary>
    Private DtItemList As New DataTable

    'メニューXMLファイル上の画面ID
    Private Const DISPLAY_ID As String = "DISP_FrmV7ItemMaster"

    '画面名称
    Private DISPLAY_NAME As String = "FrmV7ItemMaster"

    '発注者情報定義ファイル
    Private Const GN_ID As String = "GN_BuyerManage"

#End Region

#Region " inherits"
    'フォームが呼ばれた時の処理（ShowDialogも含む）
    Public Sub New()
        MyBase.New()
        'Windows フォーム デザイナ サポートに必要です。
        InitializeComponent()
    End Sub
    ''' <summary>
    ''' Run-time constructor. The ByRef parameter is only read, so Info ends up holding the same
    ''' object the caller passed.
    ''' </summary>
    Public Sub New(ByRef prmInfo As IT2ShareInfo.clsShareInfo)
        MyBase.New()
        'Windows フォーム デザイナ サポートに必要です。
        InitializeComponent()
        Info = prmInfo  '情報の引き継ぎ
    End Sub

    'フォームが表示された時の処理（スタートアップとして呼ばれた場合）
    Protected Overrides Sub OnLoad(ByVal e As System.EventArgs)

        ' Order matters here. scr must exist and load the screen XML before control properties and
        ' extra values are read. The column names must be read before setItemMasterList filters on
        ' them, and the combos are filled only after the cache is loaded.
        Try

            'フォームの作成中の場合、描画を停止
            Me.Refresh()

            'パネル項目初期設定
            PANEL_CTL = "KEY"

            ' The screen definition path is DIR_CHAIN_XML joined with DISPLAY_ID plus ".xml", so
            ' the file name is DISP_FrmV7ItemMaster.xml.
            scr = New IT2ScreenCtl.clsScreenCtl(Info.DBECTL, Info.CHAIN_CODE, Info.USER_CODE)
            scr.initScreen(System.IO.Path.Combine(Info.DIR_CHAIN_XML, DISPLAY_ID & ".xml"))
            ' The window title comes from the screen XML rather than the designer, and
            ' DISPLAY_NAME is overwritten with it.
            Me.Text = scr.getMyTitle
            DISPLAY_NAME = Me.Text

            'コントロール初期設定（必須処理）
            scr.setSimpleObjectProperty(Me.cmbOrd_Itmcd)
            scr.setSimpleObjectProperty(Me.cmbGtin)
            scr.setSimpleObjectProperty(Me.cmbOrdcd)
            scr.setSimpleObjectProperty(Me.txtTrd_Itmcd)
            scr.setSimpleObjectProperty(Me.cmbItem_Cdtype)
            scr.setSimpleObjectProperty(Me.txtItemNM)
            scr.setSimpleObjectProperty(Me.txtItemKANA)
            scr.setSimpleObjectProperty(Me.txtSpecNM)
            scr.setSimpleObjectProperty(Me.txtSpecKANA)
            scr.setSimpleObjectProperty(Me.txtOrgnlPrice)
            scr.setSimpleObjectProperty(Me.txtSellPrice)
            scr.setSimpleObjectProperty(Me.txtUnitNumber)
            scr.setSimpleObjectProperty(Me.cmbUnitCD)
            scr.setSimpleObjectProperty(Me.txtColorCD)
            scr.setSimpleObjectProperty(Me.txtColorNM)
            scr.setSimpleObjectProperty(Me.txtColorKANA)
            scr.setSimpleObjectProperty(Me.txtSizeCD)
            scr.setSimpleObjectProperty(Me.txtSizeNM)
            scr.setSimpleObjectProperty(Me.txtSizeKANA)
            scr.setSimpleObjectProperty(Me.cmbMeasureCd)
            scr.setSimpleObjectProperty(Me.cmbWeightCd)
            scr.setSimpleObjectProperty(Me.txtItemWeight)
            scr.setSimpleObjectProperty(Me.txtAdd_DT)
            scr.setSimpleObjectProperty(Me.txtUp_DT)

            ' Labels and the registration group box also receive their properties from the screen
            ' XML, just like the input controls above.
            scr.setSimpleObjectProperty(Me.lblOrd_Itmcd)
            scr.setSimpleObjectProperty(Me.lblGtin)
            scr.setSimpleObjectProperty(Me.lblTrd_Itmcd)
            scr.setSimpleObjectProperty(Me.lblItem_Cdtype)
            scr.setSimpleObjectProperty(Me.lblItemNM)
            scr.setSimpleObjectProperty(Me.lblItemKANA)
            scr.setSimpleObjectProperty(Me.lblSpecNM)
            scr.setSimpleObjectProperty(Me.lblSpecKANA)
            scr.setSimpleObjectProperty(Me.lblOrgnlPrice)
            scr.setSimpleObjectProperty(Me.lblSellPrice)
            scr.setSimpleObjectProperty(Me.lblUnitNumber)
            scr.setSimpleObjectProperty(Me.lblUnitCD)
            scr.setSimpleObjectProperty(Me.lblColorCD)
            scr.setSimpleObjectProperty(Me.lblColorNM)
            scr.setSimpleObjectProperty(Me.lblColorKANA)
            scr.setSimpleObjectProperty(Me.lblSizeCD)
            scr.setSimpleObjectProperty(Me.lblSizeNM)
            scr.setSimpleObjectProperty(Me.lblSizeKANA)
            scr.setSimpleObjectProperty(Me.lblMeasureCd)
            scr.setSimpleObjectProperty(Me.lblWeightCd)
            scr.setSimpleObjectProperty(Me.lblItemWeight)
            scr.setSimpleObjectProperty(Me.lblAdd_DT)
            scr.setSimpleObjectProperty(Me.lblUp_DT)
            scr.setSimpleObjectProperty(Me.grpBxRegistType)

            ' where_column1 is the same key that LP_DataReadProc and the DB writers use for the
            ' data code, so in-memory filters and database values refer to the same column.
            COL_ORDER_ITEM_CODE = scr.getExtraValue("where_column3")
            COL_GTIN = scr.getExtraValue("where_column4")
            COL_ORDER_CODE = scr.getExtraValue("where_column2")
            COL_DATA_CD = scr.getExtraValue("where_column1")

            ' The key combos are cleared first because SetOrderItemCodeCmbBox and SetGTINCmbBox
            ' each filter by the other combo's text; an empty text means no filter on that key.
            cmbOrd_Itmcd.Text = String.Empty
            cmbGtin.Text = String.Empty

            '商品マスタ情報を取得する
            Call setItemMasterList()

            '発注者商品コードのコンボボックスに、項目を設定
            Call SetOrderItemCodeCmbBox()

            'GTINのコンボボックスに、項目を設定
            Call SetGTINCmbBox()

            'XMLからコンボボックスの設定
            Call SetXMLCombBox()

            'ステータス系の設定（ステータスバー）
            Call LP_SetDisplayStatus()

            '入力パネルを初期化
            Call LP_InitForm()

            ' Cross-lookup handlers are attached only now, so filling the lists and initialising
            ' the panel above cannot trigger GTIN/code lookups.
            Call setComboHandle(True)

            '履歴書き込み
            Info.setProcHistory("商品ﾏｽﾀﾒﾝﾃ", "画面開始", 0)

        Catch ex As Exception

            ' A load failure is shown with its stack trace, logged with status 9, and the form is
            ' disposed.
            MsgBox("画面の作成に失敗しました" & vbCrLf & _
                    ex.Message & vbCrLf & ex.StackTrace, MsgBoxStyle.Critical, Me.Text)
            '履歴書き込み
            Info.setProcHistory("商品ﾏｽﾀﾒﾝﾃ", "画面作成エラー", 9)
            'フォームの破棄 v20.0用に追加
            MyBase.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' An enabled data panel means a NEW or UPDATE edit is open. Answering No cancels the close,
    ''' and the end-of-screen history is written only when closing goes ahead.
    ''' </summary>
    Protected Overrides Sub OnClosing(ByVal e As System.ComponentModel.CancelEventArgs)
        Try


            If ctlDataPanel.Enabled Then
                If MsgBox("編集中です。編集中の情報を破棄してもよろしいですか？", MsgBoxStyle.YesNo Or MsgBoxStyle.Question, Me.Text) = MsgBoxResult.No Then
                    e.Cancel = True
                    Exit Sub
                End If
            End If

            '履歴書き込み
            Info.setProcHistory("商品ﾏｽﾀﾒﾝﾃ", "画面終了", 0)

        Catch ex As Exception
            ' An exception here only shows a message; e.Cancel is not set, so the close still
            ' proceeds.
            MsgBox("画面終了履歴書き込みに失敗しました。", MsgBoxStyle.Critical, Me.Text)
        End Try

    End Sub

    Protected Overrides Sub OnClosed(ByVal e As System.EventArgs)
        Try

            ' Clearing scr makes any handler that fires after close return immediately at its
            ' IsNothing(scr) check.
            scr = Nothing

        Catch ex As Exception
            MsgBox("画面の終了処理に失敗しました。", MsgBoxStyle.Critical, Me.Text)
        End Try
    End Sub

#End Region

#Region " コントロールイベント"

    'ツールバー処理（見た目上、ボタンっぽくなります）
    Protected Sub ctlToolBar_ButtonClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles ctlToolBar.ButtonClick, ctlToolBar_Exit.ButtonClick

        Try

            ' Two toolbars share this handler and are told apart by control name. The main toolbar
            ' passes the clicked button's index, so button order must match LP_ControlEvent's
            ' codes: 0 back, 1 new, 2 update, 3 commit.
            Select Case CType(sender, Control).Name

                Case "ctlToolBar_Exit"

                    'フォームを閉じる
                    Me.Close()

                Case "ctlToolBar"
                    ' Exceptions rethrown by LP_ControlEvent end up in this Catch and are shown to
                    ' the user.
                    Call LP_ControlEvent(ctlToolBar.Buttons.IndexOf(e.Button))

            End Select

        Catch ex As Exception

            MsgBox("画面の作成に失敗しました" & vbCrLf & _
                    ex.Message & vbCrLf & ex.StackTrace, MsgBoxStyle.Critical, Me.Text)
        End Try

    End Sub

    ''' <summary>
    ''' Attaches (True) or detaches (False) the cross-lookup and Enter handlers of the two key
    ''' combos. Callers wrap programmatic text changes in a False/True pair. AddHandler does not
    ''' skip duplicates, so a second True without a False in between would make each handler run
    ''' twice.
    ''' </summary>
    Public Overridable Sub setComboHandle(ByVal setMode As Boolean)

        Try
            If setMode = True Then
                AddHandler cmbOrd_Itmcd.SelectedIndexChanged, AddressOf Me.OrderItemCDCmbBoxChanged
                AddHandler cmbGtin.SelectedIndexChanged, AddressOf Me.GTINCmbBoxChanged
                AddHandler cmbOrd_Itmcd.KeyDown, AddressOf LP_CmbEnter
                AddHandler cmbGtin.KeyDown, AddressOf LP_CmbEnter
            Else
                RemoveHandler cmbOrd_Itmcd.SelectedIndexChanged, AddressOf Me.OrderItemCDCmbBoxChanged
                RemoveHandler cmbGtin.SelectedIndexChanged, AddressOf Me.GTINCmbBoxChanged
                RemoveHandler cmbOrd_Itmcd.KeyDown, AddressOf LP_CmbEnter
                RemoveHandler cmbGtin.KeyDown, AddressOf LP_CmbEnter
            End If
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    '発注者商品コードのコンボボックスに、項目を設定
    Private Sub SetOrderItemCodeCmbBox()
        ' Refills the buyer item code list from DtItemList. Filters are the data code from the
        ' radio buttons, the GTIN typed in cmbGtin (if any) and the buyer code, sorted by item
        ' code. Example with rbtnOrd checked, empty GTIN and buyer text "100:Shop": "<data col> =
        ' '1'  AND <buyer col> = '100' ".
        Try
            Dim R() As DataRow = Nothing
            Dim strWhere As String = String.Empty
            Dim strItemGTIN As String = cmbGtin.Text

            ' The buyer code is the text before the first ':'; text with no colon is used whole.
            ' Empty text splits to one empty element, so the buyer condition is skipped.
            Dim strBuyer() As String = cmbOrdcd.Text.Split(CChar(":"))
            Dim strBuyerCode As String = strBuyer(0).ToString

            cmbOrd_Itmcd.Items.Clear()

            ' If neither radio button is checked, no data code condition is added.
            If rbtnCommon.Checked = True Then
                strWhere &= COL_DATA_CD & " = " & "'0' "
            ElseIf rbtnOrd.Checked = True Then
                strWhere &= COL_DATA_CD & " = " & "'1' "
            End If

            If Not String.IsNullOrEmpty(strItemGTIN) Then
                If Not strWhere = String.Empty Then
                    strWhere &= " AND "
                End If
                ' Single quotes are doubled so that a GTIN containing an apostrophe stays inside
                ' the string literal of the DataTable filter expression.
                strWhere &= COL_GTIN & " = " & "'" & Replace(strItemGTIN, "'", "''") & "' "
            End If

            If Not String.IsNullOrEmpty(strBuyerCode) Then
                If Not strWhere = String.Empty Then
                    strWhere &= " AND "
                End If
                strWhere &= COL_ORDER_CODE & " = " & "'" & strBuyerCode & "' "
            End If

            ' An empty filter string makes DataTable.Select return every cached row, sorted by the
            ' given column.
            R = DtItemList.Select(strWhere, COL_ORDER_ITEM_CODE)

            scr.setComboBoxItemFromDataRow(R, cmbOrd_Itmcd, False)

        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    'GTINのコンボボックスに、項目を設定
    Private Sub SetGTINCmbBox()
        ' Mirror of SetOrderItemCodeCmbBox. It filters by the item code typed in cmbOrd_Itmcd
        ' instead of the GTIN, and sorts by GTIN.
        Try
            Dim R() As DataRow = Nothing
            Dim strWhere As String = String.Empty
            Dim strItemOrdCode As String = cmbOrd_Itmcd.Text
            Dim strBuyer() As String = cmbOrdcd.Text.Split(CChar(":"))
            Dim strBuyerCode As String = strBuyer(0).ToString

            cmbGtin.Items.Clear()

            If rbtnCommon.Checked = True Then
                strWhere &= COL_DATA_CD & " = " & "'0' "
            ElseIf rbtnOrd.Checked = True Then
                strWhere &= COL_DATA_CD & " = " & "'1' "
            End If

            If Not String.IsNullOrEmpty(strItemOrdCode) Then
                If Not strWhere = String.Empty Then
                    strWhere &= " AND "
                End If
                strWhere &= COL_ORDER_ITEM_CODE & " = " & "'" & Replace(strItemOrdCode, "'", "''") & "' "
            End If

            If Not String.IsNullOrEmpty(strBuyerCode) Then
                If Not strWhere = String.Empty Then
                    strWhere &= " AND "
                End If
                strWhere &= COL_ORDER_CODE & " = " & "'" & strBuyerCode & "' "
            End If

            R = DtItemList.Select(strWhere, COL_GTIN)

            scr.setComboBoxItemFromDataRow(R, cmbGtin, False)

        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    '商品発注者コードよりGTINを選択する
    Private Sub customGTINCmbBox()

        ' Fills the GTIN from the typed buyer item code. getItemGTIN returns a value only when
        ' exactly one cached row matches, otherwise the GTIN is cleared. An empty code leaves the
        ' GTIN untouched.
        Try
            Dim strItemOrdCode As String = cmbOrd_Itmcd.Text
            Dim strItemGTIN As String = String.Empty

            If Not String.IsNullOrEmpty(strItemOrdCode) Then
                strItemGTIN = getItemGTIN(strItemOrdCode)
                If Not strItemGTIN = String.Empty Then
                    cmbGtin.Text = strItemGTIN
                Else
                    cmbGtin.Text = String.Empty
                End If
            End If

        Catch ex As Exception
            Throw ex
        End Try

    End Sub

    'GTINより商品発注者コードを選択する
    Private Sub customOrderItemCDCmbBox()

        ' Reverse of customGTINCmbBox. A GTIN matching exactly one cached row fills in its item
        ' code; no match or several matches clear the item code. An empty GTIN changes nothing.
        Try
            Dim strGTIN As String = cmbGtin.Text
            Dim strItemOrdCode As String = String.Empty

            If Not String.IsNullOrEmpty(strGTIN) Then
                strItemOrdCode = getItemCode(strGTIN)
                If Not strItemOrdCode = String.Empty Then
                    cmbOrd_Itmcd.Text = strItemOrdCode
                Else
                    cmbOrd_Itmcd.Text = String.Empty
                End If
            End If

        Catch ex As Exception
            Throw ex
        End Try

    End Sub

    '商品発注者コードコンボボックス値変更処理
    Private Sub OrderItemCDCmbBoxChanged(ByVal sender As Object, ByVal e As EventArgs)

        Try

            If IsNothing(scr) Then Exit Sub

            ' Detaching first stops the write to cmbGtin from raising GTINCmbBoxChanged, which
            ' would write back into this combo.
            Call setComboHandle(False)

            If Not String.IsNullOrEmpty(cmbOrd_Itmcd.Text) Then
                Call customGTINCmbBox()
            Else
                cmbGtin.Text = String.Empty
            End If

            Call setComboHandle(True)

        Catch ex As Exception
            MsgBox("画面の処理に失敗しました" & vbCrLf & _
                    ex.Message & vbCrLf & ex.StackTrace, MsgBoxStyle.Critical, Me.Text)
        End Try

    End Sub

    'GTINコンボボックス値変更処理
    Private Sub GTINCmbBoxChanged(ByVal sender As Object, ByVal e As EventArgs)

        Try

            ' Same guard and detach pattern as OrderItemCDCmbBoxChanged, in the opposite
            ' direction.
            If IsNothing(scr) Then Exit Sub

            Call setComboHandle(False)

            If Not String.IsNullOrEmpty(cmbGtin.Text) Then
                Call customOrderItemCDCmbBox()
            Else
                cmbOrd_Itmcd.Text = String.Empty
            End If

            Call setComboHandle(True)

        Catch ex As Exception
            MsgBox("画面の処理に失敗しました" & vbCrLf & _
                    ex.Message & vbCrLf & ex.StackTrace, MsgBoxStyle.Critical, Me.Text)
        End Try

    End Sub

    'コンボボックスのフォーカス制御
    Private Sub LP_CmbEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        ' Handles Enter on a key combo so that a value typed by hand, which raises no
        ' SelectedIndexChanged, still runs the cross-lookup. KeyPreview is turned off during the
        ' handling and set back to True at the end.
        Try
            'ENTER制御（コンボボックスのみの特殊処理）
            Me.KeyPreview = False
            If e.KeyCode = System.Windows.Forms.Keys.Enter Then

                Call setComboHandle(False)

                ' The sender's name decides the direction: the item code fills the GTIN, and the
                ' GTIN fills the item code.
                Select Case CType(sender, IT2CommonLib.IT2EXCcmbBox).Name
                    Case "cmbOrd_Itmcd"
                        Call customGTINCmbBox()
                    Case "cmbGtin"
                        Call customOrderItemCDCmbBox()
                End Select

                Call setComboHandle(True)

            End If
            Me.KeyPreview = True

        Catch ex As Exception
            MsgBox("画面の処理に失敗しました" & vbCrLf & _
                    ex.Message.ToString & vbCrLf & ex.StackTrace.ToString, MsgBoxStyle.Critical, Me.Text)
        End Try

    End Sub

    ''' <summary>
    ''' Choosing a buyer reloads the cache from the database for that buyer, then refills both key
    ''' lists. Picking the blank entry only empties the lists and keeps the old cache.
    ''' </summary>
    Private Sub OrderCDCmbBoxChanged(ByVal sender As Object, ByVal e As EventArgs) _
        Handles cmbOrdcd.SelectedIndexChanged

        Try

            If IsNothing(scr) Then Exit Sub

            If Not String.IsNullOrEmpty(cmbOrdcd.Text) Then

                Call setItemMasterList()

                Call SetOrderItemCodeCmbBox()

                Call SetGTINCmbBox()
            Else
                cmbOrd_Itmcd.Items.Clear()
                cmbGtin.Items.Clear()
            End If

        Catch ex As Exception
            MsgBox("画面の処理に失敗しました" & vbCrLf & _
                    ex.Message & vbCrLf & ex.StackTrace, MsgBoxStyle.Critical, Me.Text)
        End Try

    End Sub

#End Region

#Region "ローカルメソッド"

    ''' <summary>
    ''' Code lists come from the screen XML. cmbMeasureCd is left unsorted, and that matters because
    ''' LP_SetDisplayStatus and LP_LockControlMeasureCd act on its indexes 1 and 2.
    ''' </summary>
    Private Sub SetXMLCombBox()

        Try

            '商品コード区分のコンボボックスに、項目を設定
            scr.setComboBoxItem(cmbItem_Cdtype, Nothing)
            cmbItem_Cdtype.Sorted = True

            '発注単位コードのコンボボックスに、項目を設定
            scr.setComboBoxItem(cmbUnitCD, Nothing)
            cmbUnitCD.Sorted = True

            scr.setComboBoxItem(cmbMeasureCd, Nothing)
            scr.setComboBoxItem(cmbWeightCd, Nothing)

        Catch ex As Exception
            Throw ex
        End Try

    End Sub

    ''' <summary>
    ''' Loads the buyer list from GN_BuyerManage.xml, always placing a blank item first so that
    ''' index 0 means no buyer. In split mode each item is KEY2 + SplitChr + VALUE, e.g. "100" + ":"
    ''' + "Shop" = "100:Shop". The rest of the form takes the text before ':' as the buyer code.
    ''' </summary>
    Private Sub SetBuyerCombobox()
        Dim dr() As DataRow
        Try
            Dim strKey As String = String.Empty
            Dim strValue As String = String.Empty

            gnXml = New IT2CommonLib.clsGeneralXml(System.IO.Path.Combine(Info.DIR_CHAIN_XML, GN_ID & ".xml"))
            ' An unreadable definition file raises an exception, which the calling radio handler
            ' shows as a message.
            If Not gnXml.initWriteXml Then
                Throw New Exception("発注者情報定義ファイルの読み込みに失敗しました")
            End If

            If cmbOrdcd.SplitMode = 0 Then
                gnXml.getDataRowAry(dr, scr.getExtraValue("KEY"))
                cmbOrdcd.Items.Add("")
                For Each row As DataRow In dr
                    cmbOrdcd.Items.Add(row("VALUE"))
                Next
            Else
                gnXml.getDataRowAry(dr, scr.getExtraValue("KEY_SPLIT"))
                cmbOrdcd.Items.Add("")
                For Each row As DataRow In dr
                    strKey = row("KEY2")
                    strValue = row("VALUE")
                    cmbOrdcd.Items.Add(strKey & cmbOrdcd.SplitChr & strValue)
                Next
            End If
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    '/*=========================================================================================
    '   機能        ：ステータス系の制御（PANEL_CTLにしたがってパネルコントロール）
    '                 ※コマンドボタンもステータスに入れてしまう
    '   補足        ：
    '   引数(I/)    ：
    '   戻り値(/O)  ：
    '=========================================================================================*/
    Private Sub LP_SetDisplayStatus()

        ' Applies PANEL_CTL. KEY enables New and Update on the key panel. DATA enables Back and
        ' Commit on the data panel and sets the mode-specific starting state of the data controls.
        Try

            Select Case PANEL_CTL
                Case "KEY"
                    'ツールバーの制御（新規、変更、閉じるを使用可とする）
                    tbbExit.Enabled = True
                    tbbHome.Enabled = False
                    tbbNew.Enabled = True
                    tbbUpdate.Enabled = True
                    tbbCommit.Enabled = False

                    'キーパネルの制御
                    ctlKeyPanel.Enabled = True

                    'データパネルの制御

                    ctlDataPanel.Enabled = False
                Case "DATA"
                    'ツールバーの制御（戻る、確定、閉じるを使用可とする）
                    tbbExit.Enabled = True
                    tbbHome.Enabled = True
                    tbbNew.Enabled = False
                    tbbUpdate.Enabled = False
                    tbbCommit.Enabled = True

                    'キーパネルの制御

                    ctlKeyPanel.Enabled = False

                    'データパネルの制御

                    ctlDataPanel.Enabled = True

                    '画面の中の一部ボタンの初期制御
                    ' ※データパネルのenabled=の後
                    '画面毎の初期制御

                    If FLG_MODE = "NEW" Or FLG_MODE = "UPDATE" Then

                        ' Focus is set only after the data panel is enabled, because a control
                        ' inside a disabled panel cannot take focus.
                        txtTrd_Itmcd.Focus()

                        ' Weight inputs start disabled in both modes; only an existing record
                        ' whose measure index is 2 re-enables them below.
                        cmbWeightCd.Enabled = False
                        txtItemWeight.Enabled = False

                        If FLG_MODE = "NEW" Then

                            ' Changing SelectedIndex raises SelectedIndexChanged, so
                            ' LP_LockControlMeasureCd runs, keeps the weight inputs disabled,
                            ' resets cmbWeightCd to index 0 and clears the weight text.
                            cmbMeasureCd.SelectedIndex = 1

                        ElseIf FLG_MODE = "UPDATE" And cmbMeasureCd.SelectedIndex = 2 Then

                            cmbWeightCd.Enabled = True
                            txtItemWeight.Enabled = True

                        End If

                    End If

            End Select
        Catch ex As Exception
            Throw ex
        End Try

    End Sub

    '/*=========================================================================================
    '   機能        ：入力パネルの初期化
    '   補足        ：
    '   引数(I/)    ：
    '   戻り値(/O)  ：
    '=========================================================================================*/
    Private Sub LP_InitForm()

        ' Clears every key and data input, then applies initInputMustBe to both panels.
        Try
            cmbOrd_Itmcd.Text = String.Empty
            cmbGtin.Text = String.Empty
            txtTrd_Itmcd.Text = String.Empty
            txtItemNM.Text = String.Empty
            txtItemKANA.Text = String.Empty
            txtSpecNM.Text = String.Empty
            txtSpecKANA.Text = String.Empty
            txtOrgnlPrice.Text = String.Empty
            txtSellPrice.Text = String.Empty
            txtUnitNumber.Text = String.Empty
            txtColorCD.Text = String.Empty
            txtColorNM.Text = String.Empty
            txtColorKANA.Text = String.Empty
            txtSizeCD.Text = String.Empty
            txtSizeNM.Text = String.Empty
            txtSizeKANA.Text = String.Empty
            txtItemWeight.Text = String.Empty
            txtAdd_DT.Text = String.Empty
            txtUp_DT.Text = String.Empty

            scr.initInputMustBe(Me.ctlKeyPanel.Controls)
            scr.initInputMustBe(Me.ctlDataPanel.Controls)

            ' The registration group is reset only when FLG_MODE is empty, which is true at load
            ' and on Back. Commit clears FLG_MODE after calling this method, so the chosen type
            ' and buyer survive a commit.
            If FLG_MODE = String.Empty Then
                If rbtnOrd.Checked Then
                    scr.initInputMustBe(Me.grpBxRegistType.Controls)
                Else
                    scr.initInputMustBe(Me.grpBxRegistType.Controls)
                    ' If rbtnCommon was unchecked, setting it raises CheckedChanged, and
                    ' LP_LockControl reloads the cache and the key lists for the common type.
                    rbtnCommon.Checked = True
                    cmbOrdcd.Enabled = False
                    cmbOrdcd.BackColor = Nothing
                End If
            End If

        Catch ex As Exception
            Throw ex
        End Try

    End Sub

    '/*=========================================================================================
    '   機能        ：キーパネルコントロールの制御
    '   補足        ：
    '   引数(I/)    ：
    '   戻り値(/O)  ：
    '=========================================================================================*/
    Private Sub LP_LockControl(ByVal sender As Object, ByVal e As System.EventArgs) _
            Handles rbtnOrd.CheckedChanged, rbtnCommon.CheckedChanged

        Try
            ' CheckedChanged fires both for the button being cleared and for the one being
            ' checked. Only the newly checked button continues, so each switch reloads just once.
            If Not CType(sender, System.Windows.Forms.RadioButton).Checked Then Exit Sub

            ' Key lists are emptied because they belong to the type that was just left.
            cmbOrd_Itmcd.Items.Clear()
            cmbOrd_Itmcd.Text = String.Empty

            cmbGtin.Items.Clear()
            cmbGtin.Text = String.Empty

            Select Case CType(sender, System.Windows.Forms.RadioButton).Name
                Case "rbtnCommon"
                    ' Common records need no buyer: the combo is disabled, not required and
                    ' emptied. The cache is then reloaded with the common filter.
                    cmbOrdcd.Enabled = False
                    cmbOrdcd.MustBe = False
                    cmbOrdcd.BackColor = Nothing
                    cmbOrdcd.Items.Clear()

                    Call setItemMasterList()
                    Call SetOrderItemCodeCmbBox()
                    Call SetGTINCmbBox()

                Case "rbtnOrd"
                    cmbOrdcd.Enabled = True
                    cmbOrdcd.MustBe = True

                    ' SelectedIndex below 1 covers both -1 (no selection) and 0 (the blank item).
                    ' In that case only the buyer list is loaded, and the item lists wait until a
                    ' buyer is chosen through OrderCDCmbBoxChanged.
                    If cmbOrdcd.SelectedIndex < 1 Then
                        Call SetBuyerCombobox()
                    Else
                        Call SetOrderItemCodeCmbBox()
                        Call SetGTINCmbBox()
                    End If

            End Select

        Catch ex As Exception
            MsgBox("画面の処理に失敗しました" & vbCrLf & _
                    ex.Message & vbCrLf & ex.StackTrace, MsgBoxStyle.Critical, Me.Text)
        End Try

    End Sub

    Private Sub LP_LockControlMeasureCd(ByVal sender As Object, ByVal e As System.EventArgs) _
            Handles cmbMeasureCd.SelectedIndexChanged

        Try

            ' Index 2 of the measure list allows weight entry. Any other index disables the weight
            ' inputs, resets cmbWeightCd to index 0 and clears the weight text.
            If cmbMeasureCd.SelectedIndex = 2 Then

                cmbWeightCd.Enabled = True
                txtItemWeight.Enabled = True

            Else

                cmbWeightCd.Enabled = False
                txtItemWeight.Enabled = False

                cmbWeightCd.SelectedIndex = 0
                txtItemWeight.Text = String.Empty

            End If

        Catch ex As Exception
            MsgBox("画面の処理に失敗しました" & vbCrLf & _
                    ex.Message & vbCrLf & ex.StackTrace, MsgBoxStyle.Critical, Me.Text)
        End Try

    End Sub

#End Region

#Region "共通関数"

    '/*=========================================================================================
    '   機能        ：データの入力チェックを行う
    '   補足        ：True=OK　False=NG
    '   引数(I/)    ：
    '   戻り値(/O)  ：
    '=========================================================================================*/
    Private Function LP_DataCheckProc() As Boolean

        ' Returns True when the panel's required-input check finds nothing. On the key panel the
        ' registration group is checked only for buyer-specific records, followed by the key panel
        ' itself. On the data panel only the data panel is checked.
        Try
            Dim CheckList As New ArrayList

            If PANEL_CTL = "KEY" Then
                If rbtnOrd.Checked Then
                    CheckList.AddRange(scr.checkInputMustBe(Me.grpBxRegistType.Controls))
                End If
                CheckList.AddRange(scr.checkInputMustBe(Me.ctlKeyPanel.Controls))
            Else
                CheckList = scr.checkInputMustBe(Me.ctlDataPanel.Controls)
            End If

            If CheckList.Count = 0 Then
                Return True
            Else
                ' Several messages may be collected, but only the last one is shown.
                MsgBox(CheckList(CheckList.Count - 1), MsgBoxStyle.Exclamation, Me.Text)
                Return False
            End If
        Catch ex As Exception
            Throw ex
        End Try

    End Function

    '/*=========================================================================================
    '   機能        ：キーから情報を取得しデータを表示する
    '   補足        ：
    '   引数(I/)    ：
    '   戻り値(/O)  ：
    '=========================================================================================*/
    Private Function LP_DataReadProc(ByRef errMsg As String) As Boolean
        ' Finds the cached rows whose item code, GTIN, data code and, for buyer records, buyer
        ' code all match exactly, then judges the result by FLG_MODE. NEW returns True only if the
        ' keys are unused. UPDATE returns True only if a row exists, and binds that row into the
        ' data panel. On failure errMsg receives the text to show.
        Try
            Dim R() As DataRow = Nothing
            Dim R2 As DataRow = Nothing
            Dim w_h As IT2CommonLib.IT2EXHashTable
            Dim strOrdCD As String = String.Empty
            Dim strGTIN As String = String.Empty
            Dim SE1 As New IT2DBEngine.clsSQLEdit
            Dim w_Where As String = String.Empty
            Dim strBuyer As String = String.Empty

            strOrdCD = cmbOrd_Itmcd.Text
            strGTIN = cmbGtin.Text

            w_h = New IT2CommonLib.IT2EXHashTable
            scr.setDBWhereHashWithComboBox(cmbOrd_Itmcd, w_h, "")
            scr.setDBWhereHashWithComboBox(cmbGtin, w_h, "")

            If rbtnCommon.Checked = True Then
                w_h.Add(scr.getExtraValue("where_column1"), scr.getExtraValue("where_value1"))
                strBuyer = "【" & rbtnCommon.Text & "】"
            ElseIf rbtnOrd.Checked = True Then
                w_h.Add(scr.getExtraValue("where_column1"), scr.getExtraValue("where_value2"))
                w_h.Add(scr.getExtraValue("where_column2"), cmbOrdcd.Text.Split(CChar(":"))(0))
                strBuyer = "【" & cmbOrdcd.Text.ToString & "】"
            End If

            ' The hash becomes an SQL WHERE clause. Stripping "WHERE " turns it into a plain
            ' DataTable.Select filter that runs against the cache.
            w_Where = SE1.makeSQLWhere(w_h, "")
            w_Where = Replace(w_Where, "WHERE ", "")
            R = DtItemList.Select(w_Where)

            ' With no exact match in NEW mode, the branch depends on which key is the numeric
            ' value zero. IsNumeric is checked first and AndAlso short-circuits, so a non-numeric
            ' code never reaches the "= 0" comparison, while text such as "0" or "000" counts as
            ' zero.
            If FLG_MODE = "NEW" Then
                If R.Length = 0 Then
                    '登録されていない状態

                    If IsNumeric(strOrdCD) AndAlso strOrdCD = 0 AndAlso IsNumeric(strGTIN) AndAlso strGTIN = 0 Then

                        ' Both keys are zero: a hand-built filter checks again for a row with the
                        ' same literal key texts, type and buyer, and any match rejects the new
                        ' record.
                        w_Where = COL_ORDER_ITEM_CODE & " = " & "'" & strOrdCD & "' AND "
                        w_Where &= COL_GTIN & " = " & "'" & strGTIN & "'"

                        If rbtnCommon.Checked = True Then
                            w_Where &= " AND " & COL_DATA_CD & " = " & "'0'"
                        ElseIf rbtnOrd.Checked = True Then
                            w_Where &= " AND " & COL_DATA_CD & " = " & "'1'"
                            w_Where &= " AND " & COL_ORDER_CODE & " = " & "'" & cmbOrdcd.Text.Split(CChar(":"))(0).ToString & "'"
                        End If

                        R = DtItemList.Select(w_Where)

                        If R.Length > 0 Then
                            'データが存在していたら表示しない
                            errMsg = strBuyer & vbCrLf & _
                                     "発注者商品コード[" & strOrdCD & "]・" & _
                                     "GTIN／JAN[" & strGTIN & "]" & _
                                     "は既に登録済みです"
                            Return False
                        Else
                            Return True
                        End If

                    ElseIf IsNumeric(strOrdCD) AndAlso strOrdCD = 0 Then
                        '商品発注者コードを入力していない

                        For i As Int32 = 0 To cmbGtin.Items.Count - 1
                            ' Only the item code is zero. The GTIN is compared with the items
                            ' currently in cmbGtin, i.e. whatever list the last SetGTINCmbBox call
                            ' produced.
                            If strGTIN = cmbGtin.Items(i) Then
                                'データが存在していたら表示しない
                                errMsg = strBuyer & vbCrLf & _
                                         "GTIN／JAN[" & strGTIN & "]" & _
                                         "は既に登録済みです"
                                Return False
                            End If
                        Next
                        Return True

                    ElseIf IsNumeric(strGTIN) AndAlso strGTIN = 0 Then
                        'GTINを入力していない場合

                        For i As Int32 = 0 To cmbOrd_Itmcd.Items.Count - 1
                            ' Only the GTIN is zero. The item code is compared with the items
                            ' currently in cmbOrd_Itmcd.
                            If strOrdCD = cmbOrd_Itmcd.Items(i) Then
                                'データが存在していたら表示しない
                                errMsg = strBuyer & vbCrLf & _
                                         "発注者商品コード[" & strOrdCD & "]" & _
                                         "は既に登録済みです"
                                Return False
                            End If
                        Next
                        Return True

                    Else
                        '両方入力している場合

                        For i As Int32 = 0 To cmbOrd_Itmcd.Items.Count - 1
                            ' Both keys were entered but matched no row as a pair. The new record
                            ' is still rejected if either key alone already appears in its list,
                            ' so neither the code nor the GTIN can be reused.
                            If strOrdCD = cmbOrd_Itmcd.Items(i) Then
                                'データが存在していたら表示しない
                                errMsg = strBuyer & vbCrLf & _
                                         "発注者商品コード[" & strOrdCD & "]" & _
                                         "は既に登録済みです"
                                Return False
                            End If
                        Next

                        For i As Int32 = 0 To cmbGtin.Items.Count - 1
                            If strGTIN = cmbGtin.Items(i) Then
                                'データが存在していたら表示しない
                                errMsg = strBuyer & vbCrLf & _
                                         "GTIN／JAN[" & strGTIN & "]" & _
                                         "は既に登録済みです"
                                Return False
                            End If
                        Next
                        Return True

                    End If

                Else
                    '登録されている状態
                    If FLG_MODE = "NEW" Then
                        errMsg = strBuyer & vbCrLf & "発注者商品コード[" & strOrdCD & "]・GTIN／JAN[" & strGTIN & "]は既に登録済みです"
                    Else
                        errMsg = strBuyer & vbCrLf & "発注者商品コード[" & strOrdCD & "]・GTIN／JAN[" & strGTIN & "]は登録されていません"
                    End If
                    ' An exact match in NEW mode always ends here with the already-registered
                    ' message.
                    Return False
                End If

            Else

                ' In UPDATE mode a missing row gives the not-registered message and keeps the key
                ' panel.
                If R.Length = 0 Then
                    If FLG_MODE = "NEW" Then
                        errMsg = strBuyer & vbCrLf & "発注者商品コード[" & strOrdCD & "]・GTIN／JAN[" & strGTIN & "]は既に登録済みです"
                    Else
                        errMsg = strBuyer & vbCrLf & "発注者商品コード[" & strOrdCD & "]・GTIN／JAN[" & strGTIN & "]は登録されていません"
                    End If
                    Return False
                Else

                    ' The first matching row is bound into the data controls. cmbMeasureCd is
                    ' bound before cmbWeightCd and txtItemWeight, so any reset its change handler
                    ' performs happens before the weight values are loaded.
                    R2 = R(0)
                    scr.setSingleObjectDataBind(txtTrd_Itmcd.Name, txtTrd_Itmcd, R2)
                    scr.setSingleObjectDataBind(cmbItem_Cdtype.Name, cmbItem_Cdtype, R2)
                    scr.setSingleObjectDataBind(txtItemNM.Name, txtItemNM, R2)
                    scr.setSingleObjectDataBind(txtItemKANA.Name, txtItemKANA, R2)
                    scr.setSingleObjectDataBind(txtSpecNM.Name, txtSpecNM, R2)
                    scr.setSingleObjectDataBind(txtSpecKANA.Name, txtSpecKANA, R2)
                    scr.setSingleObjectDataBind(txtOrgnlPrice.Name, txtOrgnlPrice, R2)
                    scr.setSingleObjectDataBind(txtSellPrice.Name, txtSellPrice, R2)
                    scr.setSingleObjectDataBind(txtUnitNumber.Name, txtUnitNumber, R2)
                    scr.setSingleObjectDataBind(cmbUnitCD.Name, cmbUnitCD, R2)
                    scr.setSingleObjectDataBind(txtColorCD.Name, txtColorCD, R2)
                    scr.setSingleObjectDataBind(txtColorNM.Name, txtColorNM, R2)
                    scr.setSingleObjectDataBind(txtColorKANA.Name, txtColorKANA, R2)
                    scr.setSingleObjectDataBind(txtSizeCD.Name, txtSizeCD, R2)
                    scr.setSingleObjectDataBind(txtSizeNM.Name, txtSizeNM, R2)
                    scr.setSingleObjectDataBind(txtSizeKANA.Name, txtSizeKANA, R2)
                    scr.setSingleObjectDataBind(cmbMeasureCd.Name, cmbMeasureCd, R2)
                    scr.setSingleObjectDataBind(cmbWeightCd.Name, cmbWeightCd, R2)
                    scr.setSingleObjectDataBind(txtItemWeight.Name, txtItemWeight, R2)
                    scr.setSingleObjectDataBind(txtAdd_DT.Name, txtAdd_DT, R2)
                    scr.setSingleObjectDataBind(txtUp_DT.Name, txtUp_DT, R2)

                    Return True
                End If

            End If

        Catch ex As Exception
            Throw ex
        End Try

    End Function

    '/*=========================================================================================
    '   機能        ：コントロールイベント 
    '   補足        ：(0=戻る,1=新規,2=変更,3=確定)
    '                 
    '   引数(I/)    ：
    '   戻り値(/O)  ：
    '=========================================================================================*/
    Private Sub LP_ControlEvent(ByVal para As Integer)

        ' para comes from the toolbar button index or the function keys: 0 back, 1 new, 2 update,
        ' 3 commit.
        Try
            Dim strErrMsg As String = String.Empty

            Select Case para
                Case 0
                    FLG_MODE = String.Empty
                    PANEL_CTL = "KEY"
                    LP_InitForm()
                Case 1
                    FLG_MODE = "NEW"
                    ' When the GTIN combo is hidden it is set to "0" with handlers detached.
                    ' LP_DataReadProc then treats the GTIN as not entered and no cross-lookup
                    ' runs.
                    If Not cmbGtin.Visible Then
                        Call setComboHandle(False)
                        cmbGtin.Text = "0"
                        Call setComboHandle(True)
                    End If
                    ' A failed check exits before LP_SetDisplayStatus runs, so the panel stays as
                    ' it was while FLG_MODE keeps the value just set.
                    If LP_DataCheckProc() = False Then Exit Sub
                    If LP_DataReadProc(strErrMsg) Then
                        PANEL_CTL = "DATA"
                    Else
                        ' A read failure shows its message; PANEL_CTL stays "KEY", so the key
                        ' panel remains active.
                        MsgBox(strErrMsg, MsgBoxStyle.Information, Me.Text)
                    End If

                Case 2
                    FLG_MODE = "UPDATE"
                    If Not cmbGtin.Visible Then
                        Call setComboHandle(False)
                        cmbGtin.Text = "0"
                        Call setComboHandle(True)
                    End If
                    If LP_DataCheckProc() = False Then Exit Sub
                    If LP_DataReadProc(strErrMsg) Then
                        PANEL_CTL = "DATA"
                    Else
                        MsgBox(strErrMsg, MsgBoxStyle.Information, Me.Text)
                    End If

                Case 3
                    ' The timestamp is taken once so that the insert stores identical add and
                    ' update dates.
                    strNow = Format(Date.Now, "yyyy/MM/dd HH:mm:ss")
                    If LP_DataCheckProc() = False Then Exit Sub

                    ' A failed insert or update only shows a message; the code below still runs,
                    ' so the form returns to the key panel in both cases.
                    Select Case FLG_MODE
                        Case "NEW"
                            If LP_InsertProc() = False Then
                                MsgBox("データの追加に失敗しました", MsgBoxStyle.Exclamation, Me.Text)
                            End If
                        Case "UPDATE"
                            If LP_UpdateProc() = False Then
                                MsgBox("データの更新に失敗しました", MsgBoxStyle.Exclamation, Me.Text)
                            End If
                    End Select

                    ' The cache is reloaded from the database so that the key lists include the
                    ' record just written, and the key texts are cleared before the lists are
                    ' rebuilt without filters.
                    Call setItemMasterList()
                    cmbOrd_Itmcd.Text = String.Empty
                    cmbGtin.Text = String.Empty

                    Call SetOrderItemCodeCmbBox()
                    Call SetGTINCmbBox()

                    PANEL_CTL = "KEY"
                    LP_InitForm()
                    FLG_MODE = String.Empty
            End Select

            ' Every case ends here, except those that left early through Exit Sub.
            LP_SetDisplayStatus()

        Catch ex As Exception
            Throw ex
        End Try

    End Sub

    ''' <summary>
    ''' Builds a column-to-value hash: chain code, both keys, registration type (common records
    ''' store where_value3 in the buyer column), all data fields, four flag columns set to
    ''' where_value3, and the add and update dates. A row template from sql_id1 is then turned into
    ''' an INSERT and executed in a transaction on the MASTER engine.
    ''' </summary>
    Private Function LP_InsertProc() As Boolean
        Try
            Dim SE1 As New IT2DBEngine.clsSQLEdit
            Dim w1_h As IT2CommonLib.IT2EXHashTable
            Dim DBE As IT2DBEngine.clsBaseEngine
            Dim R2 As DataRow
            Dim SQLw As String

            w1_h = New IT2CommonLib.IT2EXHashTable
            DBE = Info.DBECTL.getEngine("MASTER")
            ' The MASTER engine is started only if it is not already running.
            If Not IsNothing(DBE) Then
                If Not DBE.engineStatus Then DBE.engineStart(True)
            End If

            w1_h = New IT2CommonLib.IT2EXHashTable

            scr.setDBWhereHashChainCode(scr.getExtraValue("table_name"), w1_h)

            scr.setDBWhereHashWithComboBox(cmbOrd_Itmcd, w1_h, "")
            scr.setDBWhereHashWithComboBox(cmbGtin, w1_h, "")
            If rbtnCommon.Checked = True Then
                w1_h.Add(scr.getExtraValue("where_column1"), scr.getExtraValue("where_value1"))
                w1_h.Add(scr.getExtraValue("where_column2"), scr.getExtraValue("where_value3"))
            ElseIf rbtnOrd.Checked = True Then
                w1_h.Add(scr.getExtraValue("where_column1"), scr.getExtraValue("where_value2"))
                scr.setDBWhereHashWithComboBox(cmbOrdcd, w1_h, "")
            End If
            scr.setDBWhereHashWithTextBox(txtTrd_Itmcd, w1_h, "")
            scr.setDBWhereHashWithComboBox(cmbItem_Cdtype, w1_h, "")
            scr.setDBWhereHashWithTextBox(txtItemNM, w1_h, "")
            scr.setDBWhereHashWithTextBox(txtItemKANA, w1_h, "")
            scr.setDBWhereHashWithTextBox(txtSpecNM, w1_h, "")
            scr.setDBWhereHashWithTextBox(txtSpecKANA, w1_h, "")
            scr.setDBWhereHashWithTextBox(txtOrgnlPrice, w1_h, "")
            scr.setDBWhereHashWithTextBox(txtSellPrice, w1_h, "")
            scr.setDBWhereHashWithTextBox(txtUnitNumber, w1_h, "")
            scr.setDBWhereHashWithComboBox(cmbUnitCD, w1_h, "")
            scr.setDBWhereHashWithTextBox(txtColorCD, w1_h, "")
            scr.setDBWhereHashWithTextBox(txtColorNM, w1_h, "")
            scr.setDBWhereHashWithTextBox(txtColorKANA, w1_h, "")
            scr.setDBWhereHashWithTextBox(txtSizeCD, w1_h, "")
            scr.setDBWhereHashWithTextBox(txtSizeNM, w1_h, "")
            scr.setDBWhereHashWithTextBox(txtSizeKANA, w1_h, "")
            scr.setDBWhereHashWithComboBox(cmbMeasureCd, w1_h, "")
            scr.setDBWhereHashWithComboBox(cmbWeightCd, w1_h, "")

            ' The weight text is written only when cmbMeasureCd.getSplitStringBf returns "01";
            ' otherwise the weight column is set to DBNull.
            If cmbMeasureCd.getSplitStringBf = "01" Then
                scr.setDBWhereHashWithTextBox(txtItemWeight, w1_h, "")
            Else
                w1_h.Add(scr.getSingleBindDBColumnName(txtItemWeight.Name), DBNull.Value)
            End If

            w1_h.Add(scr.getExtraValue("where_column5"), scr.getExtraValue("where_value3"))  'データコード
            w1_h.Add(scr.getExtraValue("where_column6"), scr.getExtraValue("where_value3"))  'EDIダウンフラグ
            w1_h.Add(scr.getExtraValue("where_column7"), scr.getExtraValue("where_value3"))  '取込フラグ
            w1_h.Add(scr.getExtraValue("where_column8"), scr.getExtraValue("where_value3"))  'アップロードフラグ

            w1_h.Add(scr.getSingleBindDBColumnName(txtAdd_DT.Name), strNow)
            w1_h.Add(scr.getSingleBindDBColumnName(txtUp_DT.Name), strNow)

            DBE.engineTransStart()
            DBE.makeDataRowInsert(R2, scr.getExtraValue("sql_id1"))

            SQLw = SE1.makeSQLInsert(R2, w1_h)
            ' A result greater than zero is treated as failure: the engine's message is shown, the
            ' transaction rolled back and False returned. Any other result commits.
            If DBE.executeSQL(SQLw) > 0 Then
                MsgBox(DBE.ERR_MSG, MsgBoxStyle.Exclamation, Me.Text)
                DBE.engineTransRollBack()
                Return False
            Else
                DBE.engineTransCommit()
            End If

            Return True

        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' w1_h holds the values to set: the data fields, weight under the same "01" rule as insert,
    ''' and the update date. The add date is left unchanged. w2_h identifies the row by chain code,
    ''' both keys, buyer combo and data code. The statement is built from the sql_id2 template and
    ''' run in a transaction.
    ''' </summary>
    Private Function LP_UpdateProc() As Boolean
        Try
            Dim SE1 As New IT2DBEngine.clsSQLEdit
            Dim w1_ud As New IT2CommonLib.IT2EXHashTable
            Dim DBE As IT2DBEngine.clsBaseEngine
            Dim R1 As DataRow
            Dim SQLw As String
            Dim w1_h As IT2CommonLib.IT2EXHashTable
            Dim w2_h As IT2CommonLib.IT2EXHashTable
            w1_h = New IT2CommonLib.IT2EXHashTable
            w2_h = New IT2CommonLib.IT2EXHashTable
            DBE = Info.DBECTL.getEngine("MASTER")
            If Not IsNothing(DBE) Then
                If Not DBE.engineStatus Then DBE.engineStart(True)
            End If

            scr.setDBWhereHashWithTextBoxForUpdate(txtTrd_Itmcd, w1_h, "")
            scr.setDBWhereHashWithComboBoxForUpdate(cmbItem_Cdtype, w1_h, "")
            scr.setDBWhereHashWithTextBoxForUpdate(txtItemNM, w1_h, "")
            scr.setDBWhereHashWithTextBoxForUpdate(txtItemKANA, w1_h, "")
            scr.setDBWhereHashWithTextBoxForUpdate(txtSpecNM, w1_h, "")
            scr.setDBWhereHashWithTextBoxForUpdate(txtSpecKANA, w1_h, "")
            scr.setDBWhereHashWithTextBoxForUpdate(txtOrgnlPrice, w1_h, "")
            scr.setDBWhereHashWithTextBoxForUpdate(txtSellPrice, w1_h, "")
            scr.setDBWhereHashWithTextBoxForUpdate(txtUnitNumber, w1_h, "")
            scr.setDBWhereHashWithComboBoxForUpdate(cmbUnitCD, w1_h, "")
            scr.setDBWhereHashWithTextBoxForUpdate(txtColorCD, w1_h, "")
            scr.setDBWhereHashWithTextBoxForUpdate(txtColorNM, w1_h, "")
            scr.setDBWhereHashWithTextBoxForUpdate(txtColorKANA, w1_h, "")
            scr.setDBWhereHashWithTextBoxForUpdate(txtSizeCD, w1_h, "")
            scr.setDBWhereHashWithTextBoxForUpdate(txtSizeNM, w1_h, "")
            scr.setDBWhereHashWithTextBoxForUpdate(txtSizeKANA, w1_h, "")
            scr.setDBWhereHashWithComboBoxForUpdate(cmbMeasureCd, w1_h, "")
            scr.setDBWhereHashWithComboBoxForUpdate(cmbWeightCd, w1_h, "")

            If cmbMeasureCd.getSplitStringBf = "01" Then
                scr.setDBWhereHashWithTextBoxForUpdate(txtItemWeight, w1_h, "")
            Else
                w1_h.Add(scr.getSingleBindDBColumnName(txtItemWeight.Name), DBNull.Value)
            End If

            w1_h.Add(scr.getSingleBindDBColumnName(txtUp_DT.Name), strNow)

            scr.setDBWhereHashChainCode(scr.getExtraValue("table_name"), w2_h)
            scr.setDBWhereHashWithComboBox(cmbOrd_Itmcd, w2_h, "")
            scr.setDBWhereHashWithComboBox(cmbGtin, w2_h, "")
            ' The buyer combo is added to the row key for both registration types.
            scr.setDBWhereHashWithComboBox(cmbOrdcd, w2_h, "")

            If rbtnCommon.Checked = True Then
                w2_h.Add(scr.getExtraValue("where_column1"), scr.getExtraValue("where_value1"))
            ElseIf rbtnOrd.Checked = True Then
                w2_h.Add(scr.getExtraValue("where_column1"), scr.getExtraValue("where_value2"))
            End If

            DBE.engineTransStart()
            DBE.makeDataRowUpdate(R1, scr.getExtraValue("sql_id2"))
            SQLw = SE1.makeSQLUpdate(R1, w1_h, w2_h, w1_ud, "")

            ' Same failure rule as insert: a result above zero shows the message, rolls back and
            ' returns False.
            If DBE.executeSQL(SQLw) > 0 Then
                MsgBox(DBE.ERR_MSG, MsgBoxStyle.Exclamation, Me.Text)
                DBE.engineTransRollBack()
                Return False
            Else
                DBE.engineTransCommit()
            End If

            Return True

        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Reloads DtItemList from the database query "GRP1" defined for this screen. Common filters by
    ''' data code "0"; buyer-specific filters by "1" plus the buyer code before ':'. With neither
    ''' radio button checked the hash is empty.
    ''' </summary>
    Private Sub setItemMasterList()

        Dim cnvDS As New DataSet
        Dim w1_h As New IT2CommonLib.IT2EXHashTable

        Try

            If rbtnCommon.Checked = True Then
                w1_h.Add(COL_DATA_CD, "0")
            ElseIf rbtnOrd.Checked = True Then
                w1_h.Add(COL_DATA_CD, "1")
                w1_h.Add(COL_ORDER_CODE, cmbOrdcd.Text.Split(CChar(":"))(0).ToString)
            End If

            scr.setSingleDBData("GRP1", w1_h)
            scr.getSingleDBDataSet(cnvDS, "GRP1")

            DtItemList = New DataTable
            ' Copy gives DtItemList a table that belongs to no DataSet, so disposing cnvDS in
            ' Finally leaves the cache intact.
            DtItemList = cnvDS.Tables(0).Copy

        Catch ex As Exception
            Throw ex
        Finally
            'Disposeでメモリ解放
            If cnvDS IsNot Nothing Then
                cnvDS.Dispose()
                cnvDS = Nothing
            End If
        End Try

    End Sub

    ''' <summary>
    ''' Returns the buyer item code for the given GTIN, but only when exactly one cached row of the
    ''' current type and buyer matches. No match or several matches return an empty string, and the
    ''' caller then clears the item code.
    ''' </summary>
    Private Function getItemCode(ByVal strGLN As String) As String
        Try
            Dim strWhere As String = COL_GTIN & " = " & "'" & Replace(strGLN, "'", "''") & "'"
            Dim R() As DataRow = Nothing

            If rbtnCommon.Checked = True Then
                strWhere &= " AND " & COL_DATA_CD & " = " & "'0' "
            ElseIf rbtnOrd.Checked = True Then
                strWhere &= " AND " & COL_DATA_CD & " = " & "'1' "
                strWhere &= " AND " & COL_ORDER_CODE & " = " & "'" & cmbOrdcd.Text.Split(CChar(":"))(0).ToString & "'"
            End If

            R = DtItemList.Select(strWhere)

            If Not (R.Length = 0 OrElse R.Length > 1) Then
                Return R(0)(COL_ORDER_ITEM_CODE).ToString
            Else
                Return String.Empty
            End If

        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Returns the GTIN for a buyer item code under the same exactly-one-row rule as getItemCode.
    ''' </summary>
    Private Function getItemGTIN(ByVal strCode As String) As String
        Try
            Dim strWhere As String = COL_ORDER_ITEM_CODE & " = " & "'" & Replace(strCode, "'", "''") & "'"
            Dim R() As DataRow = Nothing

            If rbtnCommon.Checked = True Then
                strWhere &= " AND " & COL_DATA_CD & " = " & "'0' "
            ElseIf rbtnOrd.Checked = True Then
                strWhere &= " AND " & COL_DATA_CD & " = " & "'1' "
                strWhere &= " AND " & COL_ORDER_CODE & " = " & "'" & cmbOrdcd.Text.Split(CChar(":"))(0).ToString & "'"
            End If

            R = DtItemList.Select(strWhere)

            If Not (R.Length = 0 OrElse R.Length > 1) Then
                Return R(0)(COL_GTIN).ToString
            Else
                Return String.Empty
            End If

        Catch ex As Exception
            Throw ex
        End Try
    End Function

#End Region

#Region "システムイベント"
    '機能　　　システム固有イベント（ファンクションキーを制御）
    '引数　　　CmdKey:キーコード　

    Protected Overrides Function ProcessCmdKey(ByRef msg As System.Windows.Forms.Message, ByVal keyData As System.Windows.Forms.Keys) As Boolean
        ' Function keys call LP_ControlEvent only when the matching toolbar button is enabled, so
        ' keys follow the same panel state as the toolbar. Each mapped key returns True and is
        ' consumed even when disabled. Exceptions from LP_ControlEvent are caught and shown here,
        ' and KeyPreview is set back to True in Finally.
        Try

            'ファンクションキーの制御
            Me.KeyPreview = False

            Select Case keyData

                Case Keys.F2    '新規
                    If tbbNew.Enabled Then Call LP_ControlEvent(1)
                    Return True

                Case Keys.F3    '変更
                    If tbbUpdate.Enabled Then Call LP_ControlEvent(2)
                    Return True

                Case Keys.F4    '確定
                    If tbbCommit.Enabled Then Call LP_ControlEvent(3)
                    Return True

                Case Keys.F9    '戻る
                    If tbbHome.Enabled Then Call LP_ControlEvent(0)
                    Return True

                Case Keys.F10   '印刷
                    ' F10 is consumed without any action.
                    Return True

                Case Keys.F12   '閉じる
                    Me.Close()
                    Return True

                Case Else
                    ' Unmapped keys go to the base class for normal processing.
                    Return MyBase.ProcessCmdKey(msg, keyData)

            End Select

        Catch ex As Exception

            MsgBox("画面処理に失敗しました" & vbCrLf & _
                    ex.Message & vbCrLf & ex.StackTrace, MsgBoxStyle.Critical, Me.Text)

        Finally
            Me.KeyPreview = True
        End Try

    End Function

#End Region

End Class
