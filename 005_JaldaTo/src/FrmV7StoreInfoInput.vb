' Edits, in a dialog form, the store rows of one order detail line, filtered out of a shared store
' DataSet that is changed in place. OnLoad runs MakeInitDisplay, which picks toolbars and the grid
' definition from the two modes, restores the saved grid page, binds the filtered rows and shows
' totals. Each grid edit flows through CellDataChanged into AutoCalcQuant, which writes the value
' and its derived quantities, cases, amounts and weights to both the store row and the grid row.
' Saving only sets DialogResult OK; cancel and close restore the copies taken at open.
Option Explicit On 
Option Strict Off

Imports IT2ShareInfo.clsShareInfo
Imports IT2CommonLib.ClsFuncCalculation
Imports IT2CommonLib.clsCommon
Imports IT2CommonLib.clsGeneralXml

Imports GrapeCity.Win.MultiRow

''' <summary>
''' Works along two axes: procMode (new, edit, delete) and scrMode (edit screen or TEL screen).
''' Together they choose the grid definition, which toolbars show, whether rows can be added and
''' whether every cell is locked.
''' </summary>
Public Class FrmV7StoreInfoInput
    Inherits System.Windows.Forms.Form

    '******************************************************************************
    'クラス名      :   FrmV7StoreInfoInput
    '
    '処理概要      :   店舗情報削除/編集クラス
    '
    'スーパークラス:   System.Windows.Forms.Form
    '******************************************************************************

    'メンバー定数宣言****************************************************************
    Private INFO As IT2ShareInfo.clsShareInfo
    ''' <summary>
    ''' Screen controller created in MakeInitDisplay from the screen XML. Almost every method reads
    ''' column names and grid settings through it, so none of them can run before OnLoad.
    ''' </summary>
    Private SRC As IT2ScreenCtl.clsScreenCtl
    ''' <summary>
    ''' Template handed to setMultiRow. It starts as the grid's live template, and
    ''' makeStoreCodeComboBox replaces it with a fresh clone of DefTemplate holding the store-code
    ''' items. CellDataChanged later checks chosen store codes against that clone's item list.
    ''' </summary>
    Private MyDefaultTemplate As Template
    ''' <summary>
    ''' Untouched clone of the grid template, taken before any setup, so each combobox build starts
    ''' from the designer layout.
    ''' </summary>
    Private DefTemplate As Template
    Private CALC As New IT2CommonLib.ClsFuncCalculation
    ''' <summary>
    ''' Per-user settings file that remembers which grid page was last shown for DISPLAY_ID. It is
    ''' read in GetDetailSwitchXML and written in OnClosed.
    ''' </summary>
    Private GnXml As IT2CommonLib.clsGeneralXml
    ''' <summary>
    ''' Serves both as the screen XML file name and as the key of this screen's page entry in the
    ''' switch settings file.
    ''' </summary>
    Private DISPLAY_ID As String = "DISP_FrmV7StoreInfoInput"
    ''' <summary>
    ''' List-level row. It is only read in AutoCalcQuant, for the weight measure code that selects
    ''' the price calculation mode.
    ''' </summary>
    Private ListDr As DataRow = Nothing
    ''' <summary>
    ''' The order detail row being broken down by store. It supplies the filter value for the store
    ''' rows, the item fields shown at the top, the unit quantity, the weight data and, when
    ''' configured, the detail sell price.
    ''' </summary>
    Private drDetail As DataRow = Nothing
    ''' <summary>
    ''' Shared store table covering all detail lines. Edits go straight into its rows; initScreen
    ''' and ScreenClose replace the field with a copy of dsStoreInfoDef.
    ''' </summary>
    Public dsStoreInfo As DataSet
    ''' <summary>
    ''' Copy taken in the constructor before any edit. It is copied again on every restore, so the
    ''' baseline itself never changes and cancel can be repeated.
    ''' </summary>
    Private dsStoreInfoDef As DataSet
    Private Const c_GN_DETAIL_SWITCH_XML As String = "GN_DETAIL_SWITCH"
    ''' <summary>
    ''' Zero-based grid page index, kept between 0 and MaxPage - 1. It selects which column layout
    ''' setMultiRow and the column-number lookups use.
    ''' </summary>
    Private viewID As Integer
    ''' <summary>
    ''' Filled with the one-based page and the page count, so viewID 1 of 3 pages reads 明細表示切替 2/3.
    ''' </summary>
    Private Const BTN_SWITCH_TITLE As String = "明細表示切替 {0}/{1}"
    ''' <summary>
    ''' Grid definition name set by setToolButton. It must be set before getGridMaxPage and
    ''' setMultiRow read it, and it stays empty if the modes match no case.
    ''' </summary>
    Private GRID_NAME As String = ""
    Private MaxPage As Integer
    ''' <summary>
    ''' Schema-only clone of DataSet1, taken in OnLoad before any data is loaded. btnSwitch_Click
    ''' clones it again to rebuild the grid source for a new page.
    ''' </summary>
    Private dsDef As DataSet = New DataSet
    ''' <summary>
    ''' Set once the user accepts a shipment over the ordered amount, so the question is not asked
    ''' again within the same edit. MultiRow_CellBeginEdit clears it.
    ''' </summary>
    Private overFlag As Boolean
    Private cancelFlag As Boolean = False
    Private procMode As Integer = 0
    Private Const PROC_MODE_NEW As Integer = 0
    Private Const PROC_MODE_EDIT As Integer = 1
    Private Const PROC_MODE_DELETE As Integer = 2
    Private scrMode As Integer = 0
    Private Const SCREEN_MODE_EDIT As Integer = 0
    Private Const SCREEN_MODE_TEL As Integer = 1
    ''' <summary>
    ''' Store rows of this detail line, ordered by the numeric sort column. Grid row i is bound from
    ''' drStoreInfo(i), and CellDataChanged, RowDelete and the totals rely on that index match.
    ''' </summary>
    Private drStoreInfo() As DataRow = Nothing
    ''' <summary>
    ''' Column holding the zero-padded line number. Its value is also the key of editStoreInfoAry.
    ''' </summary>
    Private colLineNo As String = String.Empty
    ''' <summary>
    ''' Cell name of the store-code combobox, e.g. Cbo_Cell7 when the store code is grid column 7.
    ''' It stays empty on the edit screen, where no combobox is built.
    ''' </summary>
    Private STORE_CODE_CMB_CELL As String = String.Empty
    ''' <summary>
    ''' Set by any accepted edit, all-delete or row delete. Only initScreen and ScreenClose clear
    ''' it, and it decides whether ScreenClose asks before discarding.
    ''' </summary>
    Public blnDataChange As Boolean = False
    ''' <summary>
    ''' Totals rebuilt from drStoreInfo by AutoCalcTotalProc after each quantity recalculation. The
    ''' weight totals stay 0 when WEIGHT_USE is off.
    ''' </summary>
    Public valTotalOrderQuant As Decimal = 0
    Public valTotalShipQuant As Decimal = 0
    Public valTotalOrderWeight As Decimal = 0
    Public valTotalShipWeight As Decimal = 0
    ''' <summary>
    ''' Maps line numbers touched in this session to the store code current when each was first
    ''' recorded. It is the caller's table until initScreen or ScreenClose replaces it with a
    ''' rebuilt one.
    ''' </summary>
    Public editStoreInfoAry As IT2CommonLib.IT2EXHashTable
    ''' <summary>
    ''' Snapshot of editStoreInfoAry's entries when the screen opened, used to rebuild that table on
    ''' cancel and close.
    ''' </summary>
    Private defEditStoreInfoAry As New IT2CommonLib.IT2EXHashTable

    ''' <summary>
    ''' Keeps the caller's DataSet and hash table by reference, so row edits reach them directly,
    ''' and copies the DataSet as the restore baseline. The hash table snapshot is taken later, in
    ''' MakeInitDisplay.
    ''' </summary>
    Sub New(ByRef paraInfo As IT2ShareInfo.clsShareInfo, _
            ByVal paraListDr As DataRow, ByVal paraDetailDr As DataRow, ByRef paraStoreInfoDs As DataSet, _
            ByVal paraScrMode As Integer, ByVal paraProcMode As Integer, _
            ByRef paraEditStoreInfoAry As IT2CommonLib.IT2EXHashTable)

        MyBase.New()

        '処理記述 ******************************
        'フォームの初期化
        Me.InitializeComponent()
        'フォームオープン時に指定された情報を保持する。
        INFO = paraInfo
        ListDr = paraListDr
        drDetail = paraDetailDr
        dsStoreInfo = paraStoreInfoDs
        ' DataSet.Copy duplicates schema and rows, so later edits to dsStoreInfo leave this
        ' baseline unchanged.
        dsStoreInfoDef = paraStoreInfoDs.Copy
        scrMode = paraScrMode
        procMode = paraProcMode
        editStoreInfoAry = paraEditStoreInfoAry
    End Sub

    ''' <summary>
    ''' Takes the empty schema of DataSet1 first, then builds the screen. Any failure shows the
    ''' message with its stack trace and disposes the form.
    ''' </summary>
    Protected Overrides Sub OnLoad(ByVal e As System.EventArgs)
        Try

            dsDef = Me.DataSet1.Clone

            'オブジェクト作成、画面初期設定など初期表示関連の処理
            MakeInitDisplay()
        Catch ex As Exception
            MsgBox("画面の作成に失敗しました" & vbCrLf & ex.Message & vbCrLf & ex.StackTrace, MsgBoxStyle.Critical, Me.Text)
            MyBase.Dispose()
        End Try

    End Sub

#Region "<画面の作成に係る処理>"
    '==============================================================================
    '= 機能： 1.オブジェクト作成
    '=        2.コントロールの属性をXMLファイルからプロパティエクステンダープロパティにセット
    '=     　 3.データグリッドの初期設定
    '=        4.(その他、必要な処理)
    '=============================================================================
    Private Sub MakeInitDisplay()

        ' Order matters here. SRC must exist and load the screen XML before any extra value is
        ' read. setToolButton must set GRID_NAME before the page count is fetched.
        ' GetDetailSwitchXML needs MaxPage to clamp the saved page. getTargetStoreInfo must fill
        ' drStoreInfo before the grid is bound and totals are summed.
        Try
            'オブジェクトの作成・初期表示処理
            SRC = New IT2ScreenCtl.clsScreenCtl(INFO.DBECTL, INFO.CHAIN_CODE, INFO.USER_CODE)
            'XMLファイルを読み込み、コントロールの設定
            SRC.initScreen(System.IO.Path.Combine(INFO.DIR_CHAIN_XML, DISPLAY_ID & ".xml"))

            'タイトルバーに表示する文字列を設定するメソッドの呼び出し
            Me.Text = SRC.getMyTitle()

            ' DefTemplate is cloned before makeStoreCodeComboBox, called from setToolButton, can
            ' touch the template. MyDefaultTemplate refers to the live template until that method
            ' replaces it.
            DefTemplate = Me.GcMultiRow1.Template.Clone()
            MyDefaultTemplate = Me.GcMultiRow1.Template
            SRC.setGroupBoxAllObjectProperty(grpSumInfo, False)
            SRC.setGroupBoxAllObjectProperty(grpItemInfo, False)
            SRC.setGroupBoxAllObjectProperty(grpStoreInfo, False)
            'The first step: make combobox before datamember changed

            colLineNo = SRC.getExtraValue("LINE_NO")
            'ツールバー出力制御
            Call setToolButton()
            ' Copies each key and item into the separate defEditStoreInfoAry, so later additions
            ' to editStoreInfoAry do not reach the snapshot.
            If editStoreInfoAry.Count > 0 Then
                Dim i As Integer
                For i = 0 To editStoreInfoAry.Count - 1
                    Me.defEditStoreInfoAry.Add(Me.editStoreInfoAry.getKey(i), Me.editStoreInfoAry.getItem(i))
                Next
            End If

            'XML読込
            GnXml = Nothing
            GnXml = New IT2CommonLib.clsGeneralXml(System.IO.Path.Combine(INFO.DIR_CHAIN_XML, c_GN_DETAIL_SWITCH_XML & ".xml"))

            '表示ページ数の取得
            MaxPage = SRC.getGridMaxPage(GRID_NAME)
            GetDetailSwitchXML()
            ' With a single page, the switch button is hidden and page 0 is forced. Otherwise the
            ' label shows the restored page; viewID 2 of MaxPage 3 gives 3/3.
            If MaxPage <= 1 Then
                btnSwitch.Visible = False
                viewID = 0
            Else
                btnSwitch.Visible = True
                btnSwitch.Text = String.Format(BTN_SWITCH_TITLE, viewID + 1, MaxPage)
            End If

            'マルチロー設定－－－－－
            SRC.setMultiRow(Me.GcMultiRow1, MyDefaultTemplate, Me.DataSet1.Tables(0), GRID_NAME, viewID.ToString)

            '商品情報関連処理
            Call showItemInfo()


            ' When no store rows exist and rows may not be created, the grid is left unbound.
            ' Totals still run over the empty array and show 0 stores.
            If getTargetStoreInfo() Then
                Call setStoreInfoShow()
            End If

            '合計情報関連処理
            Call showSumInfo()
            '罫線設定処理
            Call setMRDataGridStyle()

        Catch ex As Exception
            MsgBox("画面の作成に失敗しました" & vbCrLf & ex.Message & vbCrLf & ex.StackTrace, MsgBoxStyle.Critical, Me.Text)
            MyBase.Dispose()
        End Try

    End Sub
    '******************************************************************************
    '処理概要     ：メニューボタンの押下可否を制御する処理
    '
    '戻り値:  　　　なし
    '引数 :  　　　なし
    '******************************************************************************
    Private Sub setToolButton()
        ' Maps the mode pair onto the toolbars; per their click handlers, ToolBar1 saves, ToolBar2
        ' deletes all rows and ToolBar3 cancels. The edit screen uses EDIT_DATA_GRID without row
        ' add or all-delete. The TEL screen and delete mode use NEW_DATA_GRID and build the
        ' store-code combobox, and delete mode hides all three toolbars. ToolBar4 is never hidden
        ' here.
        Try
            'ツールバーのボタンの初期化
            Select Case procMode
                Case PROC_MODE_NEW, PROC_MODE_EDIT
                    Select Case scrMode
                        Case SCREEN_MODE_EDIT
                            ToolBar1.Visible = True
                            ToolBar2.Visible = False
                            ToolBar3.Visible = True
                            btnRowAdd.Visible = False
                            GRID_NAME = "EDIT_DATA_GRID"
                        Case SCREEN_MODE_TEL
                            ToolBar1.Visible = True
                            ToolBar2.Visible = True
                            ToolBar3.Visible = True
                            btnRowAdd.Visible = True
                            btnRowAdd.Enabled = True
                            GRID_NAME = "NEW_DATA_GRID"
                            ' makeStoreCodeComboBox reads GRID_NAME, so it is called only after
                            ' the name is set. viewID is still 0 at this point, so the combobox
                            ' column number is looked up on the first page's layout.
                            Call makeStoreCodeComboBox()
                    End Select
                Case PROC_MODE_DELETE
                    ToolBar1.Visible = False
                    ToolBar2.Visible = False
                    ToolBar3.Visible = False
                    btnRowAdd.Visible = False
                    GRID_NAME = "NEW_DATA_GRID"
                    Call makeStoreCodeComboBox()
            End Select
        Catch ex As Exception
            Throw New Exception("メニューボタン表示制御処理にて例外エラー発生(setToolButton)" & vbCrLf & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Binds each visible control in the item group whose name contains txt (case-sensitive) to
    ''' drDetail, passing the control's own name to SRC. Hidden controls and controls without txt in
    ''' the name are skipped.
    ''' </summary>
    Private Sub showItemInfo()
        Try
            Dim tmpCtl As System.Windows.Forms.Control
            For Each tmpCtl In grpItemInfo.Controls
                If tmpCtl.Name.ToString.IndexOf("txt") >= 0 Then
                    If tmpCtl.Visible = True Then
                        Call SRC.setSingleObjectDataBind(tmpCtl.Name, tmpCtl, drDetail)
                    End If
                End If
            Next tmpCtl

        Catch ex As Exception
            Throw New Exception("商品情報表示処理にて例外エラー発生(showItemInfo)" & vbCrLf & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Selects this detail line's store rows into drStoreInfo by matching the picking line column
    ''' to the detail's order line number, ordered numerically by the sort key. It returns False
    ''' only when nothing matches and the modes forbid creating a row.
    ''' </summary>
    Private Function getTargetStoreInfo() As Boolean
        Try
            Dim FilterStr As String = String.Empty
            Dim strPlineNo As String = SRC.getExtraValue("PIKKING_LINE_NO")
            Dim strOlineNo As String = Me.GetStringItem(drDetail(SRC.getExtraValue("ORDER_LINE_NO")))
            Dim strSortKey As String = SRC.getExtraValue("SORT_KEY")
            Dim strSortKeyINT As String = strSortKey & "_INT"
            ' If PIKKING_LINE_NO names column P and the order line is 003, the filter reads P =
            ' '003', so the comparison is made as text.
            FilterStr = strPlineNo & " = '" & strOlineNo & "'"

            If dsStoreInfo.Tables(0).Columns.Contains(strSortKeyINT) Then
                dsStoreInfo.Tables(0).Columns.Remove(strSortKeyINT)
            End If
            ' This computed Int32 column keeps the order numeric ("10" follows "9") whatever type the
            ' sort key column has. It is removed first because adding a column under an existing
            ' name throws.
            dsStoreInfo.Tables(0).Columns.Add(strSortKeyINT, Type.GetType("System.Int32"), "Convert(" & strSortKey & ",'System.Int32')")

            '対象伝票の抽出
            drStoreInfo = dsStoreInfo.Tables(0).Select(FilterStr, strSortKeyINT)

            If drStoreInfo.Length = 0 Then
                If procMode = PROC_MODE_NEW OrElse _
                (procMode = PROC_MODE_EDIT AndAlso scrMode = SCREEN_MODE_TEL) Then
                    Call procRowAdd(1)
                Else
                    MsgBox("店舗情報が存在しません", MsgBoxStyle.Exclamation, Me.Text)
                    Return False
                End If
            End If

            Return True
        Catch ex As Exception
            Throw New Exception("対象店舗情報取得処理にて例外エラー発生(getTargetStoreInfo)" & vbCrLf & ex.Message)
        End Try
    End Function

    Private Sub setStoreInfoShow()
        Try
            ' Hands drStoreInfo to SRC for binding into Table1 of DataSet1 on the current page.
            ' The switch button is enabled only when rows exist.
            SRC.setGirdDataBind(GRID_NAME, Me.DataSet1.Tables("Table1"), drStoreInfo, viewID.ToString)
            If drStoreInfo.Length <= 0 Then
                btnSwitch.Enabled = False
                MsgBox("予期せぬエラーが発生しました。該当する店舗情報が存在しません", MsgBoxStyle.Exclamation, Me.Text)
            Else
                btnSwitch.Enabled = True
            End If

        Catch ex As Exception
            Throw New Exception("店舗情報表示処理にて例外エラー発生(setStoreInfoShow)" & vbCrLf & ex.Message)
        End Try
    End Sub

    Private Sub showSumInfo()
        Try
            ' Computes the store count first, then the quantity and weight totals. Both read
            ' drStoreInfo, so it must be current.
            Call UpdateStoreTotal()
            Call AutoCalcTotalProc()

        Catch ex As Exception
            Throw New Exception("合計情報表示処理にて例外エラー発生(showSumInfo)" & vbCrLf & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Fills the store-code combobox of a fresh template clone with the distinct R_DELV_CD values
    ''' from the grpReciever rows, after a leading blank entry.
    ''' </summary>
    Private Sub makeStoreCodeComboBox()
        Try
            Dim tmpHashTable As New IT2CommonLib.IT2EXHashTable
            Dim cmrtStoreData() As DataRow = Nothing

            Dim dbColName As String = SRC.getExtraValueNonErr("STORE_CODE_DB_COL")

            Dim tmpGridDbColNo As Integer = SRC.getGridDBColNoFromBindColName(GRID_NAME, dbColName, viewID.ToString)
            Dim strRDelvCode As String = SRC.getExtraValue("R_DELV_CD")
            Dim strRDelvCodeName As String = SRC.getExtraValue("R_DELV_NAME")
            Dim tmpComboCell As GrapeCity.Win.MultiRow.ComboBoxCell

            Dim MakeAryList As ArrayList
            STORE_CODE_CMB_CELL = "Cbo_Cell" & tmpGridDbColNo

            SRC.setSingleDBData("grpReciever", tmpHashTable)
            SRC.getSingleDBDataRowAry(cmrtStoreData, "grpReciever", tmpHashTable)
            ' Each build replaces MyDefaultTemplate with a new clone of DefTemplate, so items
            ' never pile up on a template from an earlier build.
            MyDefaultTemplate = Nothing
            MyDefaultTemplate = DefTemplate.Clone

            tmpComboCell = CType(MyDefaultTemplate.Row.Cells(STORE_CODE_CMB_CELL), GrapeCity.Win.MultiRow.ComboBoxCell)
            ' A hidden combobox cell gets no items. STORE_CODE_CMB_CELL is already set, so
            ' CellDataChanged still treats that cell name as the store code.
            If tmpComboCell.Visible = False Then Exit Sub
            tmpComboCell.Items.Clear()
            tmpComboCell.Items.Add(String.Empty)
            MakeAryList = New ArrayList
            Dim dtr As DataRow
            For Each dtr In cmrtStoreData
                ' MakeAryList filters duplicates: codes A, B, A add the items blank, A, B. Sorted
                ' then orders the items.
                If Not MakeAryList.Contains(dtr(strRDelvCode)) Then
                    tmpComboCell.Items.Add(dtr(strRDelvCode))
                    MakeAryList.Add(dtr(strRDelvCode))
                End If
            Next

            tmpComboCell.Sorted = True

        Catch ex As Exception
            Throw New Exception("店舗コードコンボボックス作成処理にて例外エラー発生(makeStoreCodeComboBox)" & vbCrLf & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Gives every grid row a blue top and bottom border. It counts the rows of Table1 and indexes
    ''' grid rows with the same counter, so both must have the same row count. In delete mode it
    ''' then relocks the cells, so every rebind followed by this call leaves delete mode locked.
    ''' </summary>
    Private Sub setMRDataGridStyle()
        Try
            Dim rowCnt As Integer = 0
            Dim bd1 As New GrapeCity.Win.MultiRow.Border
            bd1.Top = New GrapeCity.Win.MultiRow.Line(CType(6, GrapeCity.Win.MultiRow.LineStyle), Color.Blue)
            bd1.Bottom = New GrapeCity.Win.MultiRow.Line(CType(6, GrapeCity.Win.MultiRow.LineStyle), Color.Blue)

            '表示件数分ループ
            rowCnt = 0
            Dim dr As DataRow
            For Each dr In Me.DataSet1.Tables("Table1").Rows
                Me.GcMultiRow1.Rows(rowCnt).Border = bd1
                rowCnt = rowCnt + 1
            Next
            If procMode = PROC_MODE_DELETE Then
                Call AllControlNotInput()
            End If

        Catch ex As Exception
            Throw New Exception("データグリッド表示設定処理にて例外エラー発生(setMRDataGridStyle)" & vbCrLf & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Locks the grid for delete mode. Button cells showing 削除 are disabled, and
    ''' GcMultiRow1_CellContentClick ignores disabled buttons. Every non-button cell becomes
    ''' read-only with a white background; other button cells are left as they are.
    ''' </summary>
    Private Sub AllControlNotInput()
        Try
            Dim tmpRow As Row
            Dim tmpCell As Cell
            For Each tmpRow In Me.GcMultiRow1.Rows
                For Each tmpCell In tmpRow.Cells
                    If TypeOf tmpCell Is GrapeCity.Win.MultiRow.ButtonCell Then
                        If tmpCell.Value = "削除" Then
                            tmpCell.Enabled = False
                        End If
                    Else
                        tmpCell.ReadOnly = True
                        tmpCell.Style.BackColor = Color.White
                    End If
                Next
            Next
        Catch ex As Exception
            Throw New Exception("全コントロール読取専用処理エラー(AllControlNotInput)" & vbCrLf & ex.Message)
        End Try
    End Sub



#End Region


#Region "<メニューボタン関連処理>"

    ''' <summary>
    ''' Each toolbar handler acts without looking at e.Button, so any button on ToolBar1 saves,
    ''' ToolBar2 deletes all rows, ToolBar3 cancels and ToolBar4 closes. Exceptions are reported in
    ''' a message box.
    ''' </summary>
    Private Sub ToolBar1_ButtonClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles ToolBar1.ButtonClick
        Try
            '保存
            Call SaveAs()
        Catch ex As Exception
            MsgBox("保存処理にて例外エラー発生" & vbCrLf & ex.Message, MsgBoxStyle.Critical, Me.Text)
        End Try
    End Sub

    Private Sub ToolBar2_ButtonClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles ToolBar2.ButtonClick
        Try
            Call AllDelete()
        Catch ex As Exception
            MsgBox("全削除処理にて例外エラー発生" & vbCrLf & ex.Message, MsgBoxStyle.Critical, Me.Text)
        End Try
    End Sub

    Private Sub ToolBar3_ButtonClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles ToolBar3.ButtonClick
        Try
            Call initScreen()
        Catch ex As Exception
            MsgBox("取消処理にて例外エラー発生" & vbCrLf & ex.Message, MsgBoxStyle.Critical, Me.Text)
        End Try
    End Sub

    Private Sub ToolBar4_ButtonClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles ToolBar4.ButtonClick
        Try
            '閉じる
            Call ScreenClose()
        Catch ex As Exception
            MsgBox("閉じる処理にて例外エラー発生" & vbCrLf & ex.Message, MsgBoxStyle.Critical, Me.Text)
        End Try
    End Sub

    ''' <summary>
    ''' Stops at the first problem: grid validation errors first, then the first message from the
    ''' required-input check. Passing both only sets DialogResult OK. The edits were already written
    ''' into dsStoreInfo's rows as they were made, so nothing is copied here.
    ''' </summary>
    Private Sub SaveAs()
        Try
            Dim ArrList As New ArrayList
            If GcMultiRow1.ValidateError Then
                MsgBox("入力エラーが存在します" & vbCrLf & "エラー箇所を修正してください", MsgBoxStyle.Exclamation, Me.Text)
                Exit Sub
            Else
                ArrList = SRC.checkInputMultiRowMustBe(Me.GcMultiRow1, GRID_NAME)
                If ArrList.Count > 0 Then
                    MsgBox(ArrList.Item(0), MsgBoxStyle.Exclamation, Me.Text)
                    Exit Sub
                End If
            End If


            Me.DialogResult = Windows.Forms.DialogResult.OK

        Catch ex As Exception
            Throw New Exception("保存処理にて例外エラー発生(SaveAs)" & vbCrLf & ex.Message)
        End Try
    End Sub

    Private Sub AllDelete()
        Try
            ' When the line has no rows, nothing is removed and no change is flagged.
            If drStoreInfo.Length = 0 Then Exit Sub
            Dim dr As DataRow
            For Each dr In drStoreInfo
                dsStoreInfo.Tables(0).Rows.Remove(dr)
            Next

            dsStoreInfo.AcceptChanges()
            getTargetStoreInfo()
            Call setStoreInfoShow()
            Call setMRDataGridStyle()
            Call showSumInfo()
            blnDataChange = True
        Catch ex As Exception
            Throw New Exception("全削除処理にて例外エラー発生(AllDelete)" & vbCrLf & ex.Message)
        End Try
    End Sub

    Private Sub initScreen()
        Try
            ' Restores from a new copy of the baseline, so the copy taken at open stays intact for
            ' the next cancel. getTargetStoreInfo then adds the numeric sort column to the new
            ' copy and reselects.
            dsStoreInfo = Me.dsStoreInfoDef.Copy

            Call getTargetStoreInfo()
            Call setStoreInfoShow()
            Call showSumInfo()
            Call setMRDataGridStyle()
            ' A new table is built from the snapshot. The public field then refers to it, not to
            ' the instance given to the constructor.
            editStoreInfoAry = New IT2CommonLib.IT2EXHashTable
            If defEditStoreInfoAry.Count > 0 Then
                Dim i As Integer
                For i = 0 To defEditStoreInfoAry.Count - 1
                    editStoreInfoAry.Add(defEditStoreInfoAry.getKey(i), defEditStoreInfoAry.getItem(i))
                Next
            End If
            blnDataChange = False
        Catch ex As Exception
            Throw New Exception("画面初期化処理にて例外エラー発生(initScreen)" & vbCrLf & ex.Message)
        End Try
    End Sub

    Private Sub ScreenClose()
        Try
            ' Asks only when blnDataChange is set; answering No keeps the form open with the edits
            ' intact. Otherwise dsStoreInfo and editStoreInfoAry are put back to their opening
            ' state before DialogResult becomes Cancel.
            If blnDataChange = True Then
                If MsgBox("情報が更新されています" & vbCrLf & "保存をせず閉じますがよろしいですか？", MsgBoxStyle.YesNo + MsgBoxStyle.Question + MsgBoxStyle.Critical, Me.Text) = MsgBoxResult.No Then
                    Exit Sub
                End If
            End If

            editStoreInfoAry = New IT2CommonLib.IT2EXHashTable
            If defEditStoreInfoAry.Count > 0 Then
                Dim i As Integer
                For i = 0 To defEditStoreInfoAry.Count - 1
                    editStoreInfoAry.Add(defEditStoreInfoAry.getKey(i), defEditStoreInfoAry.getItem(i))
                Next
            End If
            dsStoreInfo = Me.dsStoreInfoDef.Copy
            blnDataChange = False
            Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Catch ex As Exception
            Throw New Exception("画面閉じる処理にて例外エラー発生(ScreenClose)" & vbCrLf & ex.Message)
        End Try
    End Sub

#End Region

#Region "<データグリッドイベント>"
    ''' <summary>
    ''' Pushes each change of the edited value into the store row at once, so the derived values and
    ''' totals follow the input before the edit ends.
    ''' </summary>
    Private Sub GcMultiRow1_CellEditedFormattedValueChanged(ByVal sender As System.Object, ByVal e As GrapeCity.Win.MultiRow.CellEditedFormattedValueChangedEventArgs) Handles GcMultiRow1.CellEditedFormattedValueChanged
        Try

            Call CellDataChanged(e.RowIndex, e.CellName)

        Catch ex As Exception
            MsgBox("データの更新に失敗しました" & vbCrLf & ex.Message & vbCrLf & ex.StackTrace, MsgBoxStyle.Critical, Me.Text)
        End Try
    End Sub

    ''' <summary>
    ''' Writes an edited cell back to drStoreInfo(RowIndex), using the DataSet1 row at the same
    ''' index for derived values. The cell name's numeric suffix is the grid column number; SRC maps
    ''' it to the database column (item 1) and, for text cells, the input type (item 2). It returns
    ''' False when input is rejected, and also after an exception, once the message is shown.
    ''' </summary>
    Private Function CellDataChanged(ByVal RowIndex As Integer, ByVal CellName As String) As Boolean
        Try
            Dim tmpGridCount As Integer = 0
            Dim tmpPurInptCol As String = String.Empty
            Dim tmpInptDbType As Integer = 0
            Dim dr As DataRow = drStoreInfo(RowIndex)
            Dim ds As DataRow = Me.DataSet1.Tables(0).Rows(RowIndex)

            If TypeOf Me.GcMultiRow1.CurrentCell Is GrapeCity.Win.MultiRow.ComboBoxCell Then
                ' Cbo_Cell12 yields 12. A suffix that is not numeric yields 0.
                tmpGridCount = Me.GetIntegerItem(Replace(CellName, "Cbo_Cell", ""))
                tmpPurInptCol = SRC.getDBColInfoFromColNo(GRID_NAME, tmpGridCount, 1, viewID.ToString)
                Dim tmpValue As Object = Me.GcMultiRow1.CurrentCell.EditedFormattedValue
                ' A store code is accepted only when it is one of the combobox items. The linked
                ' grpReciever columns are then filled before the code is stored and the store
                ' count refreshed. A value outside the list changes nothing.
                If CellName = STORE_CODE_CMB_CELL Then
                    If Not tmpValue Is System.DBNull.Value Then
                        If tmpValue <> Nothing Then
                            If CType(MyDefaultTemplate.Row.Cells(STORE_CODE_CMB_CELL), GrapeCity.Win.MultiRow.ComboBoxCell).Items.Contains(tmpValue) Then
                                Call comboLink(tmpPurInptCol, tmpValue, dr, ds)
                                dr(tmpPurInptCol) = tmpValue
                                dr.AcceptChanges()
                                UpdateStoreTotal()
                            End If
                        End If
                    End If
                Else
                    ' Other comboboxes store the part before the first colon, so 01:abc stores 01.
                    ' A value without a colon is stored whole, and an empty value becomes DBNull.
                    If Not tmpValue = Nothing Then
                        Dim arr() As String
                        arr = Split(tmpValue, ":")

                        dr(tmpPurInptCol) = arr(0)
                        dr.AcceptChanges()
                    Else
                        dr(tmpPurInptCol) = System.DBNull.Value
                        dr.AcceptChanges()
                    End If
                End If
            ElseIf TypeOf Me.GcMultiRow1.CurrentCell Is GrapeCity.Win.MultiRow.TextBoxCell Then
                ' Text cells use the Txt_Cell prefix in the same way to find the column number.
                tmpGridCount = Me.GetIntegerItem(Replace(CellName, "Txt_Cell", ""))
                tmpPurInptCol = SRC.getDBColInfoFromColNo(GRID_NAME, tmpGridCount, 1, viewID.ToString)
                tmpInptDbType = Me.GetIntegerItem(SRC.getDBColInfoFromColNo(GRID_NAME, tmpGridCount, 2, viewID.ToString))
                Dim tmpValue As String = ""
                If Not IsDBNull(Me.GcMultiRow1.CurrentCell.EditedFormattedValue) Then tmpValue = Me.GcMultiRow1.CurrentCell.EditedFormattedValue

                ' Input types 1 and 2 are numeric and go through the checks below and then
                ' AutoCalcQuant. Every other type is stored as typed.
                If tmpInptDbType = 1 OrElse tmpInptDbType = 2 Then
                    ' A Nothing value sets the bound grid field to 0 and continues as 0. An empty
                    ' string is not Nothing in this test, so it goes on to IsNumeric and is
                    ' rejected there.
                    If tmpValue Is Nothing Then
                        Dim tmpDataField As String = Me.GcMultiRow1.CurrentCell.DataField
                        Me.DataSet1.Tables(0).Rows(RowIndex)(tmpDataField) = 0
                        Me.DataSet1.Tables(0).AcceptChanges()
                        Call setMRDataGridStyle()
                        tmpValue = "0"
                    End If
                    If Len(tmpValue) > 0 Then
                        '「.」のみ入力された場合はエラー
                        If Len(tmpValue) = 1 AndAlso Mid$(tmpValue, 1, 1) = "." Then
                            MsgBox("入力された値は不正です", MsgBoxStyle.Exclamation, Me.Text)
                            GcMultiRow1.CancelEdit()
                            Return False
                        End If
                        If Mid$(tmpValue, Len(tmpValue), 1) = "." Then
                            Return False
                        End If
                        If InStr(tmpValue, "-", CompareMethod.Text) > 0 Then
                            MsgBox("マイナスは入力できません", MsgBoxStyle.Exclamation, Me.Text)
                            GcMultiRow1.CancelEdit()
                            Return False
                        End If
                    End If

                    '数値以外が入力されていないか確認する
                    If Not IsNumeric(tmpValue) Then
                        MsgBox("許可されていない文字列が入力されました" & vbCrLf & "この項目は数値のみ入力できます", MsgBoxStyle.Exclamation, Me.Text)
                        GcMultiRow1.CancelEdit()
                        Return False
                    End If

                    ' When AutoCalcQuant refuses an overrun, this returns True without recording
                    ' the line or setting blnDataChange.
                    If Not AutoCalcQuant(dr, ds, tmpPurInptCol, tmpValue) Then
                        Return True
                    End If

                Else
                    dr(tmpPurInptCol) = tmpValue
                    dr.AcceptChanges()
                End If
            End If
            ' Records each line number once, with the store code current at that moment. Later
            ' changes to that row's store code do not update the entry.
            If Not editStoreInfoAry.Contains(GetStringItem(dr(Me.colLineNo))) Then
                editStoreInfoAry.Add(GetStringItem(dr(Me.colLineNo)), GetStringItem(dr(SRC.getExtraValue("STORE_CODE_DB_COL"))))
            End If
            Me.blnDataChange = True
            Return True
        Catch ex As Exception
            MsgBox(ex.Message & vbCrLf & ex.StackTrace, MsgBoxStyle.Critical, Me.Text)

        End Try

    End Function

    ''' <summary>
    ''' Copies grpReciever fields into the row when a store code is picked. Each GRID_COMBO_LINK
    ''' property row for the column names a target column and a source column. The value is looked
    ''' up by code and written to the store row and, if the column is on this page, to the grid row.
    ''' With no link rows, nothing is copied.
    ''' </summary>
    Private Sub comboLink(ByVal dbColName As String, ByVal value As String, ByRef dadr As DataRow, ByRef dsdr As DataRow)
        Try
            Dim objectName As String = "GRID_COMBO_LINK"
            Dim RecieverLinkDr() As DataRow = Nothing
            Dim val As String = String.Empty
            Dim targetCol As String = String.Empty

            SRC.getObjectPropertyAry(RecieverLinkDr, objectName, dbColName)

            If RecieverLinkDr.Length = 0 Then
                Exit Sub
            End If

            'ReceiverDrを使用してデータを取得
            Dim sdr As DataRow
            For Each sdr In RecieverLinkDr
                targetCol = SRC.getObjectPropertyName(sdr)
                val = getRecieverData(value, SRC.getObjectPropertyValue(sdr))
                dadr(targetCol) = val
                DataSetUpdateString(dsdr, targetCol, val)
                dadr.AcceptChanges()
                dsdr.AcceptChanges()
            Next
        Catch ex As Exception
            Throw ex
        End Try

    End Sub

    ''' <summary>
    ''' Writes a value to the grid row by its column number on the current page. Column number 0
    ''' means the column is not on this page, and the write is skipped. The caller always writes the
    ''' store row, so values off this page are still kept there.
    ''' </summary>
    Private Sub DataSetUpdate(ByVal dsdr As DataRow, ByVal colName As String, ByVal value As Decimal)
        Try
            Dim tmpGridDbColNo As Integer = SRC.getGridDBColNoFromBindColName(GRID_NAME, colName, viewID)
            If tmpGridDbColNo = 0 Then Exit Sub
            dsdr(SRC.getGridDBColNoFromBindColName(GRID_NAME, colName, viewID)) = value
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' Same as DataSetUpdate, but for text values; used by comboLink.
    ''' </summary>
    Private Sub DataSetUpdateString(ByVal dsdr As DataRow, ByVal colName As String, ByVal value As String)
        Try
            Dim tmpGridDbColNo As Integer = SRC.getGridDBColNoFromBindColName(GRID_NAME, colName, viewID)
            If tmpGridDbColNo = 0 Then Exit Sub
            dsdr(SRC.getGridDBColNoFromBindColName(GRID_NAME, colName, viewID)) = value
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' Handles the end of every edit but acts only on cancelled ones, re-running CellDataChanged on
    ''' the cell so the store row is rewritten from the cell. AutoCalcQuant stores the new value
    ''' before its overrun checks, so a refused value can already be in the row.
    ''' </summary>
    Private Sub EditCancel(ByVal sender As System.Object, ByVal e As GrapeCity.Win.MultiRow.CellEndEditEventArgs) Handles GcMultiRow1.CellEndEdit
        Try
            If e.EditCanceled Then

                Call CellDataChanged(e.RowIndex, e.CellName)
            End If

        Catch ex As Exception
            Throw New Exception("編集キャンセル処理失敗" & vbCrLf & ex.Message)

        End Try
    End Sub

    ''' <summary>
    ''' Stores a numeric entry and recalculates what depends on it, chosen by the edited column:
    ''' order quantity, ship quantity, order weight, ship weight, sell price or ship sell price.
    ''' Each result goes to the store row (dadr) and, through DataSetUpdate, to the grid row (dsdr).
    ''' It returns False only when an overrun is refused; otherwise it recalculates the totals and
    ''' returns True.
    ''' </summary>
    Private Function AutoCalcQuant(ByVal dadr As DataRow, ByVal dsdr As DataRow, ByVal dbCol As String, ByVal objValue As Object) As Boolean
        Try
            Dim tmpSendQuant As Decimal = 0                                                             '入力値
            Dim tmpOverFlgInt As Integer = 0                                                            '数量超過区分
            Dim tmpDiffQuant As Decimal = 0                                                             '欠品数
            Dim tmpDiffCaseQuant As Decimal = 0                                                         '欠品ケース数
            Dim tmpTgtQuantLineNo As String = SRC.getExtraValueNonErr("ORDER_QUANT")                    '発注数項目
            Dim tmpSendQuantLineNo As String = SRC.getExtraValueNonErr("SHIP_QUANT")                    '出荷数項目
            Dim tmpDiffQuantLineNo As String = SRC.getExtraValueNonErr("STOCKOUT_QUANT")                '欠品数項目
            Dim tmpOrderUnitColName As String = SRC.getExtraValueNonErr("ORDER_UNIT")                   '入数項目
            Dim tmpCaseUseFlg As Boolean = GetBoolItem(SRC.getExtraValueNonErr("CASE_USE"))             'ケース発注有無
            Dim tmpTgtCaseQuant_ColName As String = SRC.getExtraValueNonErr("ORDER_CASE_QUANT")         '発注ケース数項目
            Dim tmpSendCaseQuant_ColName As String = SRC.getExtraValueNonErr("SHIP_CASE_QUANT")         '出荷ケース数項目
            Dim tmpDiffCaseQuant_ColName As String = SRC.getExtraValueNonErr("STOCKOUT_CASE_QUANT")     '欠品ケース数項目
            Dim tmpPriceUseFlq As Boolean = GetBoolItem(SRC.getExtraValueNonErr("AS_PRICE_USE"))        '金額計算有無
            Dim tmpSalePriceColName As String = SRC.getExtraValueNonErr("SELL_PRICE")                   '売単価項目
            Dim tmpTgtAmounColName As String = SRC.getExtraValueNonErr("AMOUNT_SELL_PRICE")             '発注金額項目
            Dim tmpSendPriceColName As String = SRC.getExtraValueNonErr("SHIP_SELL_PRICE")              '出荷売単価項目
            Dim tmpSendAmounColName As String = SRC.getExtraValueNonErr("SHIP_AMOUNT_SELL_PRICE")       '出荷金額項目
            Dim tmpWeightUseFlq As Boolean = GetBoolItem(SRC.getExtraValueNonErr("WEIGHT_USE"))         '重量発注有無
            Dim tmpWeightMesureCD As String = SRC.getExtraValueNonErr("VAR_MEASURE_CD")                 '重量単位CD項目
            Dim tmpWeightCDColName As String = SRC.getExtraValueNonErr("WEIGHT_CD")                     '重量計CD項目
            Dim tmpItemWeightColName As String = SRC.getExtraValueNonErr("ITEM_WEIGHT")                 '1SU重量項目
            Dim tmpWeigntTgtLineNo As String = SRC.getExtraValueNonErr("ORDER_WEIGHT")                  '発注重量項目
            Dim tmpWeightSendLineNo As String = SRC.getExtraValueNonErr("SHIP_WEIGHT")                  '出荷重量項目
            ' These are read before the entered value is written, so they hold the pre-edit
            ' figures. The branches below use them as the other side of each comparison, such as
            ' the old ship quantity when the order quantity changes.
            Dim tmpTgtQuant As Decimal = GetDecimalItem(dadr(tmpTgtQuantLineNo), 0)                     '発注数
            Dim tmpTgtCaseQuant As Decimal = GetDecimalItem(dadr(tmpTgtCaseQuant_ColName), 0)           '発注ケース数
            Dim tmpSendQuantB As Decimal = GetDecimalItem(dadr(tmpSendQuantLineNo), 0)                  '出荷数
            Dim tmpSendCaseQuantB As Decimal = GetDecimalItem(dadr(tmpSendCaseQuant_ColName), 0)        '出荷ケース数
            ' DETAIL_SELL_PRICE のある定義（店ごとの単価を持たない、電話受注で打つ店舗）は、明細の売単価を店の売単価・出荷売単価として（一覧にも出し）金額を出す
            If SRC.getExtraValueNonErr("DETAIL_SELL_PRICE") <> String.Empty Then
                dadr(tmpSalePriceColName) = drDetail(SRC.getExtraValue("DETAIL_SELL_PRICE")) : dadr(tmpSendPriceColName) = dadr(tmpSalePriceColName)
                Call DataSetUpdate(dsdr, tmpSalePriceColName, GetDecimalItem(dadr(tmpSalePriceColName), 0)) : Call DataSetUpdate(dsdr, tmpSendPriceColName, GetDecimalItem(dadr(tmpSendPriceColName), 0))
            End If
            Dim tmpSalePriceValue As Decimal = GetDecimalItem(dadr(tmpSalePriceColName), 0)             '売単価
            Dim tmpSendPriceValue As Decimal = GetDecimalItem(dadr(tmpSendPriceColName), 0)             '出荷売単価
            ' Read through GetIntegerItem, so a fractional unit such as 2.5 becomes 0, and every
            ' case count below is then set to 0.
            Dim tmpUnitQuant As Decimal = GetIntegerItem(drDetail(tmpOrderUnitColName))                 '入数
            Dim tmpTgtAmounValue As Decimal = 0                                                         '発注金額
            Dim tmpSendAmounValue As Decimal = 0                                                        '出荷金額
            Dim tmpSendWeight As Decimal = 0                                                            '出荷重量
            Dim tmpWeightCnt As Decimal = 0                                                             '発注重量
            Dim tmpCalcMode As String = String.Empty                                                    '算出方法
            Dim tmpWeightCD As String = String.Empty                                                    '重量計CD
            Dim tmpItemWeightDec As Decimal = 0                                                         '1SU重量
            Dim tmpCalcQuantint As Integer = 0
            Dim tmpCalcOrigPricet As Integer = 0
            Dim tmpCalcSellPrice As Integer = 0
            Dim tmpCalcWeight As Integer = 0
            Dim tmpDecimalCalc As Integer = 0
            Dim tmpTaxRate As Integer = 0
            Dim tmpDecimalCalcTel As Integer = 0
            Dim tmpTaxRateTel As Integer = 0
            ' Fraction type handed to calcCase: ROUND, FLOOR or CEILING.
            Dim tmpCalcFraction As Decimal = GetIntegerItem(SRC.getExtraValueNonErr("CASE_CALC_FRACTION"))

            '重量計算
            If tmpWeightUseFlq Then
                tmpWeightCD = GetStringItem(drDetail(tmpWeightCDColName))
                tmpItemWeightDec = GetDecimalItem(drDetail(tmpItemWeightColName), 0)
                tmpWeightCnt = GetDecimalItem(dadr(tmpWeigntTgtLineNo), 0)
                tmpSendWeight = GetDecimalItem(dadr(tmpWeightSendLineNo), 0)
            End If

            ' The calculation mode is 00 when no measure column is configured or the list row
            ' leaves it blank. Mode 01 selects the no-measure overrun setting and makes price
            ' edits compute amounts from weight.
            If tmpWeightMesureCD.Equals(String.Empty) Then
                tmpCalcMode = "00"
            Else
                tmpCalcMode = Me.GetStringItem(ListDr(tmpWeightMesureCD))
                If tmpCalcMode.Equals(String.Empty) Then
                    tmpCalcMode = "00"
                End If
            End If

            tmpSendQuant = GetDecimalItem(objValue, 0)

            '数量編集データ小数点自動調整
            Select Case dbCol
                Case tmpTgtQuantLineNo, tmpSendQuantLineNo
                    tmpSendQuant = GetDecRound(tmpSendQuant, GetIntegerItem(SRC.getExtraValue("QUANT_ROUND_VALUE")))
                Case tmpWeigntTgtLineNo, tmpWeightSendLineNo
                    tmpSendQuant = GetDecRound(tmpSendQuant, GetIntegerItem(SRC.getExtraValue("WEIGHT_ROUND_VALUE")))
                Case tmpSalePriceColName
                    tmpSendQuant = GetDecRound(tmpSendQuant, GetIntegerItem(SRC.getExtraValue("SELL_PRICE_ROUND_VALUE")))
            End Select

            ' Overrun policy taken from INFO, split by screen mode and calc mode. Value 1 asks
            ' once per edit, 2 forbids, and any other value lets the overrun pass silently.
            If scrMode = SCREEN_MODE_TEL Then
                If tmpCalcMode = "01" Then
                    tmpOverFlgInt = INFO.CHAIN_OVER_ORDER_NO_MEASURE_TEL
                Else
                    tmpOverFlgInt = INFO.CHAIN_OVER_ORDER_TEL
                End If
            Else
                If tmpCalcMode = "01" Then
                    tmpOverFlgInt = INFO.CHAIN_OVER_ORDER_NO_MEASURE
                Else
                    tmpOverFlgInt = INFO.CHAIN_OVER_ORDER
                End If
            End If

            ' Calculation settings for the current screen mode, passed to the CALC price, weight
            ' and quantity conversions.
            If scrMode = SCREEN_MODE_TEL Then
                tmpCalcQuantint = INFO.CHAIN_CAL_QUANT_TEL
                tmpCalcOrigPricet = INFO.CHAIN_CAL_ORIGNL_PRICE_TEL
                tmpCalcSellPrice = INFO.CHAIN_CAL_SELL_PRICE_TEL
                tmpCalcWeight = INFO.CHAIN_CAL_WEIGHT_TEL
                tmpDecimalCalcTel = INFO.CHAIN_DECIMAL_TAX_CALC_TEL
                tmpTaxRateTel = INFO.CHAIN_TAX_RATE_TEL
            Else
                tmpCalcQuantint = INFO.CHAIN_CAL_QUANT
                tmpCalcOrigPricet = INFO.CHAIN_CAL_ORIGNL_PRICE
                tmpCalcSellPrice = INFO.CHAIN_CAL_SELL_PRICE
                tmpCalcWeight = INFO.CHAIN_CAL_WEIGHT
                tmpDecimalCalc = INFO.CHAIN_DECIMAL_TAX_CALC
                tmpTaxRate = INFO.CHAIN_TAX_RATE
            End If

            ' The entry is stored and committed before the overrun checks below, so a refusal
            ' returns with the entry already in the row. EditCancel re-runs CellDataChanged for
            ' cancelled edits.
            dadr(dbCol) = tmpSendQuant
            dadr.AcceptChanges()
            Select Case dbCol
                ' Order quantity edited: the shortage is the new order minus the old ship
                ' quantity, or 0 when enough has shipped. Order 10 with 7 shipped gives 3; with 12
                ' shipped it gives 0. Order cases, case shortage, order amount and order weight
                ' follow from the new quantity.
                Case tmpTgtQuantLineNo
                    '発注数（ケース数）⇒出荷数⇒欠品数
                    If tmpSendQuantB >= tmpSendQuant Then
                        tmpDiffQuant = 0
                    Else
                        tmpDiffQuant = tmpSendQuant - tmpSendQuantB
                        tmpDiffQuant = CALC.VerificationMaxValue(tmpDiffQuant, INFO.MAX_QUANT)
                    End If

                    If tmpCaseUseFlg = True Then        '発注ケース数算出処理
                        If tmpSendQuant <> 0 AndAlso tmpUnitQuant <> 0 Then
                            tmpTgtCaseQuant = calcCase(tmpCalcFraction, tmpSendQuant, tmpUnitQuant)
                            tmpTgtCaseQuant = CALC.VerificationMaxValue(tmpTgtCaseQuant, INFO.MAX_UNIT_QUANT)
                        Else
                            tmpTgtCaseQuant = 0
                        End If

                        Call DataSetUpdate(dsdr, tmpTgtCaseQuant_ColName, tmpTgtCaseQuant)
                        dadr(tmpTgtCaseQuant_ColName) = tmpTgtCaseQuant
                    End If
                    Call DataSetUpdate(dsdr, tmpDiffQuantLineNo, tmpDiffQuant)
                    dadr(tmpDiffQuantLineNo) = tmpDiffQuant


                    ' Case shortage uses the old ship case count: 4 order cases against 3 shipped
                    ' gives 1, and no order cases gives 0.
                    If tmpCaseUseFlg = True Then        '欠品ケース数算出処理
                        If tmpTgtCaseQuant <> 0 AndAlso tmpTgtCaseQuant > tmpSendCaseQuantB Then
                            tmpDiffCaseQuant = tmpTgtCaseQuant - tmpSendCaseQuantB
                        Else
                            tmpDiffCaseQuant = 0
                        End If

                        Call DataSetUpdate(dsdr, tmpDiffCaseQuant_ColName, tmpDiffCaseQuant)
                        dadr(tmpDiffCaseQuant_ColName) = tmpDiffCaseQuant
                    End If

                    '発注数⇒発注金額
                    If tmpPriceUseFlq = True Then
                        tmpTgtAmounValue = CALC.GetMoneyOfSalePrice(tmpSendQuant, tmpSalePriceValue, tmpCalcSellPrice, INFO.MAX_AMOUNT_SELL_PRICE)
                        Call DataSetUpdate(dsdr, tmpTgtAmounColName, tmpTgtAmounValue)
                        dadr(tmpTgtAmounColName) = tmpTgtAmounValue
                    End If

                    '発注数（重量）算出
                    If tmpWeightUseFlq Then
                        tmpWeightCnt = CALC.GetWeightFromQuant(tmpSendQuant, tmpItemWeightDec, tmpWeightCD, tmpCalcWeight, INFO.MAX_WEIGHT)

                        Call DataSetUpdate(dsdr, tmpWeigntTgtLineNo, tmpWeightCnt)
                        dadr(tmpWeigntTgtLineNo) = tmpWeightCnt
                    End If

                ' Ship quantity edited: shipping more than was ordered runs the overrun policy
                ' and, if allowed, leaves the shortage at 0. Otherwise the shortage is order minus
                ' ship, so 10 ordered and 7 shipped gives 3. Ship cases are recomputed from the
                ' new quantity, while case shortage compares them with the existing order cases.
                Case tmpSendQuantLineNo
                    '出荷数⇒発注欠品数　発注数オーバーチェック
                    If tmpTgtQuant < tmpSendQuant Then
                        Select Case tmpOverFlgInt
                            Case 1
                                ' Under policy 1 the question appears once per edit. Yes sets
                                ' overFlag so later changes in the same edit pass without asking;
                                ' No cancels the edit and returns False.
                                If Not overFlag Then
                                    If MsgBox("出荷数量が発注数量を超過しました" & vbCrLf & "数量の超過を許可しますか？", MsgBoxStyle.YesNo + MsgBoxStyle.Question, Me.Text) = MsgBoxResult.No Then
                                        Me.GcMultiRow1.CancelEdit()
                                        Return False
                                    End If
                                    overFlag = True
                                End If
                            Case 2
                                MsgBox("出荷数量が発注数量を超過しました" & vbCrLf & "数量の超過は禁止されています", MsgBoxStyle.Exclamation, Me.Text)
                                Me.GcMultiRow1.CancelEdit()
                                Return False
                        End Select
                        tmpDiffQuant = 0
                    Else
                        tmpDiffQuant = tmpTgtQuant - tmpSendQuant
                        tmpDiffQuant = CALC.VerificationMaxValue(tmpDiffQuant, INFO.MAX_QUANT)
                    End If

                    If tmpCaseUseFlg = True Then        '出荷ケース数算出処理
                        If tmpSendQuant <> 0 AndAlso tmpUnitQuant <> 0 Then
                            tmpSendCaseQuantB = calcCase(tmpCalcFraction, tmpSendQuant, tmpUnitQuant)
                            tmpSendCaseQuantB = CALC.VerificationMaxValue(tmpSendCaseQuantB, INFO.MAX_UNIT_QUANT)
                        Else
                            tmpSendCaseQuantB = 0
                        End If

                        Call DataSetUpdate(dsdr, tmpSendCaseQuant_ColName, tmpSendCaseQuantB)
                        dadr(tmpSendCaseQuant_ColName) = tmpSendCaseQuantB
                    End If
                    Call DataSetUpdate(dsdr, tmpDiffQuantLineNo, tmpDiffQuant)
                    dadr(tmpDiffQuantLineNo) = tmpDiffQuant


                    If tmpCaseUseFlg = True Then        '欠品ケース数算出処理
                        If tmpTgtCaseQuant <> 0 AndAlso tmpTgtCaseQuant > tmpSendCaseQuantB Then
                            tmpDiffCaseQuant = tmpTgtCaseQuant - tmpSendCaseQuantB
                        Else
                            tmpDiffCaseQuant = 0
                        End If

                        Call DataSetUpdate(dsdr, tmpDiffCaseQuant_ColName, tmpDiffCaseQuant)
                        dadr(tmpDiffCaseQuant_ColName) = tmpDiffCaseQuant
                    End If


                    '出荷数⇒出荷金額
                    If tmpPriceUseFlq = True Then
                        tmpSendAmounValue = CALC.GetMoneyOfSalePrice(tmpSendQuant, tmpSendPriceValue, tmpCalcSellPrice, INFO.MAX_AMOUNT_SELL_PRICE)
                        Call DataSetUpdate(dsdr, tmpSendAmounColName, tmpSendAmounValue)
                        dadr(tmpSendAmounColName) = tmpSendAmounValue
                    End If

                    If tmpWeightUseFlq Then
                        tmpSendWeight = CALC.GetWeightFromQuant(tmpSendQuant, tmpItemWeightDec, tmpWeightCD, tmpCalcWeight, INFO.MAX_WEIGHT)
                        Call DataSetUpdate(dsdr, tmpWeightSendLineNo, tmpSendWeight)
                        dadr(tmpWeightSendLineNo) = tmpSendWeight
                    End If

                ' Order weight edited: the order quantity is derived from the weight, and the
                ' shortage compares it with the old ship quantity. Cases are computed from the
                ' derived quantity, but the zero test is on the entered weight. The order amount
                ' comes from the weight.
                Case tmpWeigntTgtLineNo
                    '発注数（重量）⇒発注数　発注数⇒発注欠品数
                    tmpTgtQuant = CALC.GetQuantFromWeight(tmpSendQuant, tmpItemWeightDec, tmpWeightCD, tmpCalcQuantint, INFO.MAX_QUANT)

                    If tmpTgtQuant < tmpSendQuantB Then
                        tmpDiffQuant = 0
                    Else
                        tmpDiffQuant = tmpTgtQuant - tmpSendQuantB
                        tmpDiffQuant = CALC.VerificationMaxValue(tmpDiffQuant, INFO.MAX_QUANT)
                    End If
                    Call DataSetUpdate(dsdr, tmpTgtQuantLineNo, tmpTgtQuant)
                    dadr(tmpTgtQuantLineNo) = tmpTgtQuant


                    If tmpCaseUseFlg = True Then        '発注ケース数算出処理
                        If tmpSendQuant <> 0 AndAlso tmpUnitQuant <> 0 Then
                            tmpTgtCaseQuant = calcCase(tmpCalcFraction, tmpTgtQuant, tmpUnitQuant)
                            tmpTgtCaseQuant = CALC.VerificationMaxValue(tmpTgtCaseQuant, INFO.MAX_UNIT_QUANT)
                        Else
                            tmpTgtCaseQuant = 0
                        End If

                        Call DataSetUpdate(dsdr, tmpTgtCaseQuant_ColName, tmpTgtCaseQuant)
                        dadr(tmpTgtCaseQuant_ColName) = tmpTgtCaseQuant
                    End If
                    Call DataSetUpdate(dsdr, tmpDiffQuantLineNo, tmpDiffQuant)
                    dadr(tmpDiffQuantLineNo) = tmpDiffQuant


                    If tmpCaseUseFlg = True Then        '欠品ケース数算出処理
                        If tmpTgtCaseQuant <> 0 AndAlso tmpTgtCaseQuant > tmpSendCaseQuantB Then
                            tmpDiffCaseQuant = tmpTgtCaseQuant - tmpSendCaseQuantB
                        Else
                            tmpDiffCaseQuant = 0
                        End If

                        Call DataSetUpdate(dsdr, tmpDiffCaseQuant_ColName, tmpDiffCaseQuant)
                        dadr(tmpDiffCaseQuant_ColName) = tmpDiffCaseQuant
                    End If

                    If tmpPriceUseFlq = True Then
                        tmpTgtAmounValue = CALC.GetMoneyOfSalePriceFromWeight(tmpSendQuant, tmpSalePriceValue, tmpWeightCD, tmpCalcSellPrice, INFO.MAX_AMOUNT_SELL_PRICE)
                        Call DataSetUpdate(dsdr, tmpTgtAmounColName, tmpTgtAmounValue)
                        dadr(tmpTgtAmounColName) = tmpTgtAmounValue
                    End If

                ' Ship weight edited: the ship quantity is derived from the weight. The overrun
                ' test compares the entered weight with the pre-edit order weight. The shortage is
                ' the old order quantity minus the derived ship quantity, floored at 0; ship
                ' cases, case shortage and the ship amount from weight follow.
                Case tmpWeightSendLineNo
                    '出荷数（重量）⇒出荷数　出荷数⇒出荷欠品数
                    tmpSendQuantB = CALC.GetQuantFromWeight(tmpSendQuant, tmpItemWeightDec, tmpWeightCD, tmpCalcQuantint, INFO.MAX_QUANT)
                    '発注重量オーバーチェック
                    If tmpWeightCnt < tmpSendQuant Then
                        Select Case tmpOverFlgInt
                            Case 1
                                If Not overFlag Then
                                    If MsgBox("出荷重量が発注重量を超過しました" & vbCrLf & "重量の超過を許可しますか？", MsgBoxStyle.YesNo + MsgBoxStyle.Question, Me.Text) = MsgBoxResult.No Then
                                        Me.GcMultiRow1.CancelEdit()
                                        Return False
                                    End If
                                    overFlag = True
                                End If
                            Case 2
                                MsgBox("出荷重量が発注重量を超過しました" & vbCrLf & "重量の超過は禁止されています", MsgBoxStyle.Exclamation, Me.Text)
                                Me.GcMultiRow1.CancelEdit()
                                Return False
                        End Select

                        If tmpTgtQuant > tmpSendQuantB Then
                            tmpDiffQuant = tmpTgtQuant - tmpSendQuantB
                        Else
                            tmpDiffQuant = 0
                        End If
                    Else
                        If tmpTgtQuant > tmpSendQuantB Then
                            tmpDiffQuant = tmpTgtQuant - tmpSendQuantB
                        Else
                            tmpDiffQuant = 0
                        End If
                        tmpDiffQuant = CALC.VerificationMaxValue(tmpDiffQuant, INFO.MAX_QUANT)
                    End If

                    Call DataSetUpdate(dsdr, tmpSendQuantLineNo, tmpSendQuantB)
                    dadr(tmpSendQuantLineNo) = tmpSendQuantB

                    If tmpCaseUseFlg = True Then        '出荷ケース数算出処理
                        If tmpSendQuantB <> 0 AndAlso tmpUnitQuant <> 0 Then
                            tmpSendCaseQuantB = calcCase(tmpCalcFraction, tmpSendQuantB, tmpUnitQuant)
                            tmpSendCaseQuantB = CALC.VerificationMaxValue(tmpSendCaseQuantB, INFO.MAX_UNIT_QUANT)
                        Else
                            tmpSendCaseQuantB = 0
                        End If

                        Call DataSetUpdate(dsdr, tmpSendCaseQuant_ColName, tmpSendCaseQuantB)
                        dadr(tmpSendCaseQuant_ColName) = tmpSendCaseQuantB
                    End If
                    Call DataSetUpdate(dsdr, tmpDiffQuantLineNo, tmpDiffQuant)
                    dadr(tmpDiffQuantLineNo) = tmpDiffQuant


                    If tmpCaseUseFlg = True Then        '欠品ケース数算出処理
                        If tmpTgtCaseQuant <> 0 AndAlso tmpTgtCaseQuant > tmpSendCaseQuantB Then
                            tmpDiffCaseQuant = tmpTgtCaseQuant - tmpSendCaseQuantB
                        Else
                            tmpDiffCaseQuant = 0
                        End If

                        Call DataSetUpdate(dsdr, tmpDiffCaseQuant_ColName, tmpDiffCaseQuant)
                        dadr(tmpDiffCaseQuant_ColName) = tmpDiffCaseQuant
                    End If

                    '出荷重量⇒出荷金額
                    If tmpPriceUseFlq = True Then
                        tmpSendAmounValue = CALC.GetMoneyOfSalePriceFromWeight(tmpSendQuant, tmpSendPriceValue, tmpWeightCD, tmpCalcSellPrice, INFO.MAX_AMOUNT_SELL_PRICE)
                        Call DataSetUpdate(dsdr, tmpSendAmounColName, tmpSendAmounValue)
                        dadr(tmpSendAmounColName) = tmpSendAmounValue
                    End If

                ' Sell price edited: tmpSendQuant holds the entered price here. Mode 01 prices the
                ' order weight; any other mode prices the pre-edit order quantity through CALC.
                Case tmpSalePriceColName
                    If tmpCalcMode = "01" Then
                        tmpTgtAmounValue = CALC.GetMoneyOfSalePriceFromWeight(tmpWeightCnt, tmpSendQuant, tmpWeightCD, tmpCalcSellPrice, INFO.MAX_AMOUNT_SELL_PRICE)
                        Call DataSetUpdate(dsdr, tmpTgtAmounColName, tmpTgtAmounValue)
                        dadr(tmpTgtAmounColName) = tmpTgtAmounValue
                    Else
                        tmpTgtAmounValue = CALC.GetMoneyOfSalePrice(tmpTgtQuant, tmpSendQuant, tmpCalcSellPrice, INFO.MAX_AMOUNT_SELL_PRICE)
                        Call DataSetUpdate(dsdr, tmpTgtAmounColName, tmpTgtAmounValue)
                        dadr(tmpTgtAmounColName) = tmpTgtAmounValue
                    End If

                ' Ship sell price edited: mode 01 prices the ship weight and other modes the
                ' pre-edit ship quantity, again with tmpSendQuant holding the entered price.
                Case tmpSendPriceColName
                    If tmpCalcMode = "01" Then
                        tmpSendAmounValue = CALC.GetMoneyOfSalePriceFromWeight(tmpSendWeight, tmpSendQuant, tmpWeightCD, tmpCalcSellPrice, INFO.MAX_AMOUNT_SELL_PRICE)
                        Call DataSetUpdate(dsdr, tmpSendAmounColName, tmpSendAmounValue)
                        dadr(tmpSendAmounColName) = tmpSendAmounValue
                    Else
                        tmpSendAmounValue = CALC.GetMoneyOfSalePrice(tmpSendQuantB, tmpSendQuant, tmpCalcSellPrice, INFO.MAX_AMOUNT_SELL_PRICE)
                        Call DataSetUpdate(dsdr, tmpSendAmounColName, tmpSendAmounValue)
                        dadr(tmpSendAmounColName) = tmpSendAmounValue
                    End If
            End Select


            dadr.AcceptChanges()

            ' Every successful recalculation refreshes the quantity and weight totals, but not the
            ' store count.
            Call AutoCalcTotalProc()

            Return True
        Catch ex As Exception
            Throw New Exception("自動計算処理が失敗しました" & vbCrLf & ex.Message)
        End Try
    End Function

    ''' <summary>
    ''' Sums order and ship quantities over drStoreInfo into the public total fields, and weights
    ''' too when WEIGHT_USE is on; ship quantities 2, 3 and 5 give 10. txtTotal2 shows the ship
    ''' quantity for CALC_MODE 0 and the ship weight for 1. Other modes, or a hidden box, leave it
    ''' untouched.
    ''' </summary>
    Private Sub AutoCalcTotalProc()
        Try
            Dim tmpTgtQuantLineNo As String = SRC.getExtraValueNonErr("ORDER_QUANT")
            Dim tmpSendQuantLineNo As String = SRC.getExtraValueNonErr("SHIP_QUANT")    '出荷数項目
            Dim tmpWeightUseFlq As Boolean = GetBoolItem(SRC.getExtraValueNonErr("WEIGHT_USE"))
            Dim tmpWeigntTgtLineNo As String = SRC.getExtraValueNonErr("ORDER_WEIGHT")  '発注重量項目
            Dim tmpWeightSendLineNo As String = SRC.getExtraValueNonErr("SHIP_WEIGHT")  '出荷重量項目
            Dim tmpCalcMode As Integer = GetIntegerItem(SRC.getExtraValueNonErr("CALC_MODE"))

            valTotalOrderQuant = 0
            valTotalShipQuant = 0
            valTotalOrderWeight = 0
            valTotalShipWeight = 0

            Dim dr As DataRow
            For Each dr In drStoreInfo
                valTotalOrderQuant += GetDecimalItem(dr(tmpTgtQuantLineNo), 0)
                valTotalShipQuant += GetDecimalItem(dr(tmpSendQuantLineNo), 0)
                If tmpWeightUseFlq Then
                    valTotalOrderWeight += GetDecimalItem(dr(tmpWeigntTgtLineNo), 0)
                    valTotalShipWeight += GetDecimalItem(dr(tmpWeightSendLineNo), 0)
                End If
            Next
            valTotalOrderQuant = CALC.VerificationMaxValue(valTotalOrderQuant, INFO.MAX_QUANT)
            valTotalShipQuant = CALC.VerificationMaxValue(valTotalShipQuant, INFO.MAX_QUANT)
            If tmpWeightUseFlq Then
                valTotalOrderWeight = CALC.VerificationMaxValue(valTotalOrderWeight, INFO.MAX_WEIGHT)
                valTotalShipWeight = CALC.VerificationMaxValue(valTotalShipWeight, INFO.MAX_WEIGHT)
            End If

            If Me.txtTotal2.Visible Then
                If tmpCalcMode = 0 Then
                    Me.txtTotal2.Text = valTotalShipQuant
                ElseIf tmpCalcMode = 1 Then
                    Me.txtTotal2.Text = valTotalShipWeight
                End If
            End If

        Catch ex As Exception
            Throw New Exception("合計項目自動計算処理にてエラー" & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Clears overFlag at the start of every edit, so AutoCalcQuant asks its overrun question again
    ''' for each new edit, but only once within it.
    ''' </summary>
    Private Sub MultiRow_CellBeginEdit() Handles GcMultiRow1.CellBeginEdit
        '編集開始時にオーバーフラグをOFFする
        overFlag = False

    End Sub

    ''' <summary>
    ''' Turns a piece quantity into cases: quantity divided by units per case, then rounded by the
    ''' fraction type. 25 pieces at 12 per case (2.083) give 2 under ROUND and FLOOR and 3 under
    ''' CEILING; 30 pieces (2.5) round to 3, and -2.5 rounds to -3. An unknown type returns 0. Every
    ''' caller checks the unit count for zero first.
    ''' </summary>
    Private Function calcCase(ByVal caseCalcType As Integer, ByVal quantValue As Decimal, ByVal unitValue As Decimal) As Decimal
        Try
            Dim tmpValue As Decimal = 0
            Dim calcValue As Decimal = 0

            tmpValue = quantValue / unitValue

            Select Case caseCalcType
                Case IT2CommonLib.FRACTION_TYPE.ROUND
                    calcValue = Fix(tmpValue + 0.5 * Math.Sign(tmpValue))
                Case IT2CommonLib.FRACTION_TYPE.FLOOR
                    calcValue = Math.Floor(tmpValue)
                Case IT2CommonLib.FRACTION_TYPE.CEILING
                    calcValue = Math.Ceiling(tmpValue)

            End Select


            Return calcValue
        Catch ex As Exception
            Throw ex
        End Try
    End Function
#End Region

#Region "<その他処理>"
    ''' <summary>
    ''' Refuses a new row while the grid has validation errors or a required field is empty, showing
    ''' the first message. Otherwise it adds the next line, rebinds and restyles, then moves to the
    ''' first cell of the last grid row and focuses the grid.
    ''' </summary>
    Private Sub btnRowAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRowAdd.Click
        Try
            Dim ArrList As New ArrayList
            If GcMultiRow1.ValidateError Then
                MsgBox("入力エラーが存在します" & vbCrLf & "エラー箇所を修正してください", MsgBoxStyle.Exclamation, Me.Text)
                Exit Sub
            Else
                ArrList = SRC.checkInputMultiRowMustBe(Me.GcMultiRow1, GRID_NAME)
                If ArrList.Count > 0 Then
                    MsgBox(ArrList.Item(0), MsgBoxStyle.Exclamation, Me.Text)
                    Exit Sub
                End If
            End If

            procRowAdd()
            Me.setStoreInfoShow()
            Me.setMRDataGridStyle()

            Me.GcMultiRow1.CurrentCellPosition = New CellPosition(GcMultiRow1.RowCount - 1, 0)
            Me.GcMultiRow1.Focus()

        Catch ex As Exception
            MsgBox("行追加処理にて例外エラー発生" & vbCrLf & ex.Message, MsgBoxStyle.Critical, Me.Text)
        End Try
    End Sub

    ''' <summary>
    ''' Creates a store row for this detail line with the given line number, or the next one when
    ''' rowNo is 0; with 2 rows and LINE_NO_LENGTH 3, the new line is 003. Default values come from
    ''' the LINE_ADD_SET_DATA properties.
    ''' </summary>
    Private Sub procRowAdd(Optional ByVal rowNo As Integer = 0)
        Try
            Dim FilterStr As String = String.Empty
            Dim strPlineNo As String = SRC.getExtraValue("PIKKING_LINE_NO")
            Dim strOlineNo As String = Me.GetStringItem(drDetail(SRC.getExtraValue("ORDER_LINE_NO")))
            Dim strSortKey As String = SRC.getExtraValue("SORT_KEY")
            FilterStr = strPlineNo & " = '" & strOlineNo & "'"
            Dim maxLineLength As Integer = GetIntegerItem(SRC.getExtraValue("LINE_NO_LENGTH"))
            Dim dr As DataRow = dsStoreInfo.Tables(0).NewRow
            Dim objectName As String = "LINE_ADD_SET_DATA"
            Dim lineAddSetDr() As DataRow = Nothing

            If rowNo = 0 Then
                rowNo = drStoreInfo.Length + 1
            End If

            dr(Me.colLineNo) = rowNo.ToString.PadLeft(maxLineLength, "0"c)
            dr(strPlineNo) = strOlineNo

            SRC.getObjectPropertyAry(lineAddSetDr, objectName, String.Empty)

            '初期設定されている項目を設定
            Dim sdr As DataRow
            For Each sdr In lineAddSetDr
                Dim tmpCol As DataColumn = dsStoreInfo.Tables(0).Columns(SRC.getObjectPropertyName(sdr))
                ' The type test looks for INT32 or DOUBLE in the column's full type name. Such
                ' columns get numbers, where unparseable defaults become 0, and all other columns
                ' get text.
                If tmpCol.DataType.FullName.ToUpper.IndexOf("INT32") >= 0 OrElse tmpCol.DataType.FullName.ToUpper.IndexOf("DOUBLE") >= 0 Then
                    dr(SRC.getObjectPropertyName(sdr)) = GetDecimalItem(SRC.getObjectPropertyValue(sdr), 0)
                Else
                    dr(SRC.getObjectPropertyName(sdr)) = GetStringItem(SRC.getObjectPropertyValue(sdr))
                End If
            Next

            ' After adding, the sort column is rebuilt and drStoreInfo is reselected the same way
            ' as in getTargetStoreInfo. The new row thus takes its sorted place, and the index
            ' match with the grid holds after the next bind.
            dsStoreInfo.Tables(0).Rows.Add(dr)
            If dsStoreInfo.Tables(0).Columns.Contains(strSortKey & "_INT") Then
                dsStoreInfo.Tables(0).Columns.Remove(strSortKey & "_INT")
            End If
            dsStoreInfo.Tables(0).Columns.Add(strSortKey & "_INT", Type.GetType("System.Int32"), "Convert(" & strSortKey & ",'System.Int32')")
            drStoreInfo = dsStoreInfo.Tables(0).Select(FilterStr, strSortKey & "_INT")

        Catch ex As Exception
            Throw New Exception("行追加処理にて例外エラー発生(procRowAdd)" & vbCrLf & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Counts rows whose store code column is non-empty, so three rows with one blank code show 2.
    ''' DBNull counts as blank.
    ''' </summary>
    Private Sub UpdateStoreTotal()
        Try
            Dim tmpLineNo As String = SRC.getExtraValueNonErr("STORE_CODE_DB_COL")
            Dim tmpTotal1 As Integer = 0


            Dim dr As DataRow
            For Each dr In drStoreInfo
                If Not GetStringItem(dr(tmpLineNo)).Equals(String.Empty) Then
                    tmpTotal1 += 1
                End If
            Next

            Me.txtTotal1.Text = tmpTotal1.ToString


        Catch ex As Exception
            Throw New Exception("店舗合計自動計算処理にて例外エラー発生(UpdateStoreTotal)" & vbCrLf & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Returns one column of the grpReciever row found by R_DELV_CD. A blank or whitespace code
    ''' returns an empty string without a lookup. No matching row, or a DBNull value, also gives an
    ''' empty string.
    ''' </summary>
    Private Function getRecieverData(ByVal KeyCode As String, ByVal targetCol As String) As String
        Try

            Dim tmpMstInfo As New IT2CommonLib.IT2EXHashTable
            Dim tmpRDr As DataRow = Nothing
            Dim tmpReturnVal As Object = Nothing

            If KeyCode.Trim = String.Empty Then
                Return String.Empty
            End If
            tmpMstInfo.Add(SRC.getExtraValue("R_DELV_CD"), KeyCode)

            SRC.getSingleDBDataRow(tmpRDr, "grpReciever", tmpMstInfo, 0)

            If tmpRDr Is Nothing Then
                tmpReturnVal = String.Empty
            Else
                tmpReturnVal = tmpRDr(targetCol)
            End If

            If tmpReturnVal Is DBNull.Value Then
                tmpReturnVal = String.Empty
            End If
            Return CStr(tmpReturnVal)

        Catch ex As Exception
            Throw New Exception("店舗情報取得処理にて例外エラー発生(getRecieverData)" & vbCrLf & ex.Message)
        End Try
    End Function

    ''' <summary>
    ''' Only enabled button cells inside a row count. A click deletes the row only when the button's
    ''' value equals the BUTTON_1 setting; every other click is ignored.
    ''' </summary>
    Private Sub GcMultiRow1_CellContentClick(ByVal sender As System.Object, ByVal e As GrapeCity.Win.MultiRow.CellEventArgs) Handles GcMultiRow1.CellContentClick
        Try

            Dim grid As GrapeCity.Win.MultiRow.GcMultiRow = DirectCast(sender, GrapeCity.Win.MultiRow.GcMultiRow)
            If e.Scope <> GrapeCity.Win.MultiRow.CellScope.Row Then
                Return
            End If

            Dim buttonCell As GrapeCity.Win.MultiRow.ButtonCell = TryCast(grid(e.RowIndex, e.CellIndex), GrapeCity.Win.MultiRow.ButtonCell)
            If buttonCell Is Nothing Then
                Return
            End If
            If Not buttonCell.Enabled Then
                Return
            End If


            If grid(e.RowIndex, e.CellIndex).Value = SRC.getExtraValue("BUTTON_1") Then
                RowDelete(sender, e)

            Else
                Return
            End If
        Catch ex As Exception
            MsgBox("画面処理に失敗しました" & vbCrLf & ex.Message & vbCrLf & ex.StackTrace, MsgBoxStyle.Critical, Me.Text)
        End Try

    End Sub

    Private Sub RowDelete(ByVal sender As System.Object, ByVal e As GrapeCity.Win.MultiRow.CellEventArgs)
        Try
            ' Blocks deletion while any validation error sits on another row; error keys are
            ' compared on their row-index prefix. Deleting row 2 allows a key 2:5, but a key 3:1
            ' stops it. The row is taken from drStoreInfo by the grid row index before the check.
            Dim drDel As DataRow = drStoreInfo(e.RowIndex)
            For Each strKey As String In Me.GcMultiRow1.ValidateErrorCells.Keys
                If strKey.Substring(0, CStr(e.RowIndex).Length + 1) <> CStr(e.RowIndex) & ":" Then
                    MsgBox("他行に入力エラーが存在します" & vbCrLf & "エラー修正後、削除してください", MsgBoxStyle.Exclamation, Me.Text)
                    Exit Sub
                End If
            Next
            dsStoreInfo.Tables(0).Rows.Remove(drDel)
            dsStoreInfo.AcceptChanges()
            Call getTargetStoreInfo()
            Dim LineNoLength As Integer = GetIntegerItem(SRC.getExtraValue("LINE_NO_LENGTH"))
            Dim intLineNo As Integer = 1
            Dim dr As DataRow
            For Each dr In drStoreInfo
                dr(colLineNo) = intLineNo.ToString.PadLeft(LineNoLength, "0"c)
                intLineNo += 1
            Next
            ' Only errors of the removed row can remain at this point, and they are cleared before
            ' rebinding.
            GcMultiRow1.ValidateErrorCells.Clear()
            Call setStoreInfoShow()
            Call setMRDataGridStyle()
            Call AutoCalcTotalProc()
            blnDataChange = True
        Catch ex As Exception
            Throw New Exception("行削除処理にて例外エラー発生(RowDelete)" & vbCrLf & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Returns True when every column listed under INPUT_CHECK_COL is empty or DBNull in the row,
    ''' and also when no columns are listed. The first non-empty column returns False.
    ''' </summary>
    Private Function NoInputDataRow(ByVal dr As DataRow) As Boolean
        Try
            Dim objectName As String = "INPUT_CHECK_COL"
            Dim selectColDr() As DataRow = Nothing
            Dim sdr As DataRow

            SRC.getObjectPropertyAry(selectColDr, objectName, String.Empty)
            For Each sdr In selectColDr
                If Not Me.GetStringItem(dr(SRC.getObjectPropertyName(sdr))) = String.Empty Then
                    Return False
                End If
            Next

            Return True
        Catch ex As Exception
            Throw New Exception("行未入力チェック処理にて例外エラー発生(NoInputDataRow)" & vbCrLf & ex.Message)
        End Try
    End Function

    ''' <summary>
    ''' Restores the page last shown by this user. When initWriteXml succeeds and there is no entry
    ''' for the user and screen, page 0 is written and saved first. A saved page outside 0 to
    ''' MaxPage - 1 falls back to 0, e.g. page 3 when only 2 pages exist, so MaxPage must be set
    ''' before this runs.
    ''' </summary>
    Private Sub GetDetailSwitchXML()
        Try
            '表示中画面の前回起動時のページを取得する
            Dim tmpDrGN() As DataRow = Nothing
            If GnXml.initWriteXml Then
                GnXml.getDataRowAry(tmpDrGN, INFO.USER_CODE, DISPLAY_ID)

                If tmpDrGN.Length = 0 Then
                    GnXml.setEditValue(INFO.USER_CODE, DISPLAY_ID, "0")
                    GnXml.xmlFileMake()
                End If
                tmpDrGN = Nothing
            End If

            viewID = GetIntegerItem(GnXml.getValue(INFO.USER_CODE, DISPLAY_ID))
            If viewID < 0 OrElse viewID > MaxPage - 1 Then
                viewID = 0
            End If

        Catch ex As Exception
            Throw New Exception("XMLファイル作成失敗" & vbCrLf & ex.Message)
        End Try

    End Sub


    ''' <summary>
    ''' Cycles pages; with MaxPage 3, the view goes 0, 1, 2 and back to 0. The switch is refused
    ''' while validation errors exist.
    ''' </summary>
    Private Sub btnSwitch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSwitch.Click
        Try
            If GcMultiRow1.ValidateError Then
                MsgBox("表示ページの入力項目にエラーあるため[明細表示切替]処理は行えません" & vbCrLf & "エラー箇所を修正してください", MsgBoxStyle.Exclamation, Me.Text)
                Return
            End If
            If viewID = MaxPage - 1 Then
                viewID = 0
            Else
                viewID += 1
            End If
            btnSwitch.Text = String.Format(BTN_SWITCH_TITLE, viewID + 1, MaxPage)

            'DataSource解放
            GcMultiRow1.DataSource = Nothing
            ' DataSet1 is thrown away and rebuilt from the empty schema in dsDef. The new page
            ' layout is then applied, and the rows are bound again from drStoreInfo, where
            ' accepted values are held.
            Me.DataSet1.Dispose()
            Me.DataSet1 = Nothing

            Me.DataSet1 = Me.dsDef.Clone
            GcMultiRow1.DataSource = Me.DataSet1.Tables(0)
            SRC.setMultiRow(Me.GcMultiRow1, MyDefaultTemplate, Me.DataSet1.Tables(0), GRID_NAME, viewID.ToString)

            Call setStoreInfoShow()
            Call setMRDataGridStyle()

        Catch ex As Exception
            MsgBox("画面の作成に失敗しました(明細画面切替)" & vbCrLf & ex.Message & vbCrLf & ex.StackTrace, MsgBoxStyle.Critical, Me.Text)
            ' On failure, the page is reset to 0 before closing, so OnClosed saves page 0 rather
            ' than the page that failed.
            viewID = 0
            Me.Close()
        End Try
    End Sub
    ''' <summary>
    ''' Saves the current page for this user whenever the form closes, whether by save, cancel or
    ''' failure. A save error is only reported.
    ''' </summary>
    Protected Overrides Sub OnClosed(ByVal e As System.EventArgs)
        Try
            'XML保存
            GnXml.setEditValue(INFO.USER_CODE, DISPLAY_ID, viewID.ToString)
            GnXml.xmlFileMake()
        Catch ex As Exception
            MsgBox("画面設定の保存に失敗しました", MsgBoxStyle.Critical, Me.Text)
        End Try
    End Sub
#End Region
#Region "<汎用関数>"
    '******************************************************************************
    '処理概要     ：オブジェクトを文字列に変換する
    '　　　　　　　　例外は空文字列を返却する
    '
    '戻り値:  　　　空文字列
    '             　入力オブジェクトの文字列化
    '引数 :  　　　文字列化したいオブジェクト
    '******************************************************************************
    Private Function GetStringItem(ByVal obj As Object) As String
        ' DBNull gives an empty string. Nothing makes ToString throw, and the Catch also turns
        ' that into an empty string.
        Try
            If IsDBNull(obj) Then
                Return String.Empty
            End If
            Return obj.ToString
        Catch ex As Exception
            Return String.Empty
        End Try
    End Function

    '******************************************************************************
    '処理概要     ：オブジェクトをデシマルに変換する
    '　　　　　　　　例外は0を返却する
    '
    '戻り値:  　　　0
    '             　入力オブジェクトのデシマル化
    '引数 :  　　　デシマル化するオブジェクト
    '             　オーバーフロー時の値
    '******************************************************************************
    Private Function GetDecimalItem(ByVal obj As Object, Optional ByVal OverFlowDec As Decimal = 0) As Decimal

        ' DBNull gives 0, and text that Decimal.TryParse rejects gives OverFlowDec, which every
        ' caller here passes as 0. Parsing uses the current culture, so 1,234 reads as 1234 where
        ' a comma groups digits.
        Try
            Dim ret As Decimal = 0I
            If IsDBNull(obj) Then
                Return 0
            End If
            If Decimal.TryParse(obj, ret) Then
                Return ret
            Else
                Return OverFlowDec
            End If
        Catch ex As Exception
            Return 0
        End Try


    End Function
    ''' <summary>
    ''' Only whole-number text parses: 12 gives 12, while 12.0 and 2.5 give 0, as do DBNull and
    ''' Nothing.
    ''' </summary>
    Private Function GetIntegerItem(ByVal obj As Object) As Integer
        Try
            Dim ret As Integer = 0I
            If IsDBNull(obj) Then
                Return 0
            End If
            If Integer.TryParse(obj, ret) Then
                Return ret
            Else
                Return 0
            End If

        Catch ex As Exception
            Return 0
        End Try

    End Function

    '******************************************************************************
    '処理概要     ：オブジェクトを真理値に変換する
    '　　　　　　　　例外はFalseを返却する
    '
    '戻り値:  　　　False
    '             　入力オブジェクトの真理値化
    '引数 :  　　　真理値化するオブジェクト
    '******************************************************************************
    Private Function GetBoolItem(ByVal obj As Object) As Boolean
        ' Only True or False text, in any letter case, parses. Values such as 1, Yes or an empty
        ' setting give False, so a flag must be written as True to switch a feature on.
        Try
            Dim ret As Boolean = False
            If IsDBNull(obj) Then
                Return False
            End If
            If Boolean.TryParse(obj, ret) Then
                Return ret
            Else
                Return False
            End If

        Catch ex As Exception
            Return False
        End Try

    End Function


    '******************************************************************************
    '処理概要     ：小数点丸め関数
    '処理説明     ：指定された値を指定された桁数で四捨五入する
    '戻り値:  　　　丸めた結果の値
    '引数 :  　　　
    '             　value   :変換元の値
    '             　digits :小数点以下digits桁に四捨五入する
    '******************************************************************************
    Private Function GetDecRound(ByVal value As Decimal, ByVal digits As Integer) As Decimal
        ' Rounds half away from zero at the given number of decimal digits, using Double
        ' arithmetic. With 1 digit, 1.25 gives floor(12.5 + 0.5) / 10 = 1.3, and -1.25 gives -1.3.
        ' Zero takes the Ceiling branch and stays 0.
        Dim lvl As Double
        Try
            lvl = 10 ^ digits

            If value > 0 Then
                Return Math.Floor(value * lvl + 0.5) / lvl
            Else
                Return Math.Ceiling(value * lvl - 0.5) / lvl
            End If

        Catch ex As Exception
            Throw New Exception(ex.Message & vbCrLf & ex.StackTrace)
        End Try
    End Function

    ''' <summary>
    ''' Handles F4 save, F8 delete-all, F9 cancel and F12 close, returning True so the key goes no
    ''' further; other keys go to the base form. The Finally leaves KeyPreview True after every key.
    ''' An exception shows a message and returns False.
    ''' </summary>
    Protected Overrides Function ProcessCmdKey(ByRef msg As System.Windows.Forms.Message, ByVal keyData As System.Windows.Forms.Keys) As Boolean
        Try
            Me.KeyPreview = False
            Select Case keyData
                'F4キー　実行
                Case Keys.F4
                    KEY_F4_Press()
                    Return True
                Case Keys.F8
                    KEY_F8_Press()
                    Return True
                Case Keys.F9
                    KEY_F9_Press()
                    Return True
                Case Keys.F12
                    KEY_F12_Press()
                    Return True

                Case Else
                    Return MyBase.ProcessCmdKey(msg, keyData)

            End Select

        Catch ex As Exception
            MsgBox("画面処理に失敗しました" & vbCrLf & ex.Message & vbCrLf & ex.StackTrace, MsgBoxStyle.Critical, Me.Text)

        Finally
            Me.KeyPreview = True

        End Try

    End Function

    ''' <summary>
    ''' The function keys follow the toolbars' visibility. Delete mode blocks F4, F8 and F9, F8 also
    ''' needs the TEL screen, and F12 always runs ScreenClose.
    ''' </summary>
    Private Sub KEY_F4_Press()
        Try

            If procMode <> PROC_MODE_DELETE Then
                '登録処理実行
                Call SaveAs()
            End If
        Catch ex As Exception
            MsgBox("保存処理にて例外エラー発生" & vbCrLf & ex.Message, MsgBoxStyle.Critical, Me.Text)
        End Try
    End Sub

    Private Sub KEY_F8_Press()
        Try
            If procMode <> PROC_MODE_DELETE AndAlso scrMode = SCREEN_MODE_TEL Then
                '全削除
                Call AllDelete()
            End If
        Catch ex As Exception
            MsgBox("全削除処理にて例外エラー発生" & vbCrLf & ex.Message, MsgBoxStyle.Critical, Me.Text)
        End Try
    End Sub

    Private Sub KEY_F9_Press()
        Try
            If procMode <> PROC_MODE_DELETE Then
                Call initScreen()
            End If
        Catch ex As Exception
            MsgBox("取消処理にて例外エラー発生" & vbCrLf & ex.Message, MsgBoxStyle.Critical, Me.Text)
        End Try
    End Sub

    ''' <summary>
    ''' Has no Try of its own, so exceptions from ScreenClose reach the Catch in ProcessCmdKey.
    ''' </summary>
    Private Sub KEY_F12_Press()
        Call ScreenClose()
    End Sub
#End Region
End Class
