''' <summary>
''' Modal dialog for editing the package-style rows that belong to one shipment detail line. The
''' caller passes a shared DataSet of package rows and the detail row. The form selects the rows
''' whose header and detail index columns match that detail row, binds them into the MultiRow grid,
''' and keeps the selection in drPackInfo. Every add, delete and reset path selects drPackInfo again
''' after it changes the table. Cell edits are written straight into those DataRows, quantity
''' columns are rounded and cross-calculated from the detail's unit, and the running total is
''' refreshed; Save validates and returns OK with the result left in dsPackInfo, while Cancel can
''' restore the snapshot taken in the constructor.
''' </summary>
Public Class FrmV7ShipPackStyleInfoInput
    Inherits System.Windows.Forms.Form

#Region "変数宣言..."
#Region "インスタンス..."
    ''' <summary>
    ''' Shared settings: supplies the DB control, chain and user codes, the XML directory,
    ''' CHAIN_MODE and the MAX_QUANT and MAX_UNIT_QUANT limits used in the quantity calculations.
    ''' </summary>
    Private info As IT2ShareInfo.clsShareInfo                   '共有情報
    ''' <summary>
    ''' Created in MakeInitDisplay; almost every method reads column names and settings through it,
    ''' so it stays Nothing until loading has run.
    ''' </summary>
    Private scr As IT2ScreenCtl.clsScreenCtl                    '画面制御用クラス
    ''' <summary>
    ''' The grid's live template, handed to scr.setMultiRow when the grid is built.
    ''' </summary>
    Private MyDefaultTemplate As GrapeCity.Win.MultiRow.Template    '定義されているテンプレート1
    ''' <summary>
    ''' An independent clone of the grid template, taken at load before setMultiRow runs.
    ''' </summary>
    Private DefTemplate As GrapeCity.Win.MultiRow.Template          '定義されているテンプレート2
    ''' <summary>
    ''' Its VerificationMaxValue is applied to the pack total and to each cross-calculated quantity.
    ''' </summary>
    Private calc As New IT2CommonLib.ClsFuncCalculation         '計算用クラス
#End Region

#Region "定数..."
    ''' <summary>
    ''' Used as the file name of the screen definition XML under info.DIR_CHAIN_XML, so changing it
    ''' changes which definition is loaded.
    ''' </summary>
    Private DISPLAY_ID As String = "DISP_FrmV7ShipPackageInfo"  '画面ID
#End Region

#Region "データ..."
    Private ListDr As DataRow = Nothing                         '出荷明細DataRow
    ''' <summary>
    ''' Supplies the D_INDEX and D_INDEX_CHILD values that select the package rows, the unit used in
    ''' AutoCalcQuant, and the data bound into the quantity and item group boxes.
    ''' </summary>
    Private drDetail As DataRow = Nothing                       '商品情報、数量情報表示用DataRow
    ''' <summary>
    ''' Public so the caller can read the result. It starts as the caller's DataSet, but initScreen
    ''' and ScreenClose replace it with a copy of dsPackInfoDef, after which it no longer refers to
    ''' the caller's object.
    ''' </summary>
    Public dsPackInfo As DataSet                                '荷姿情報DataSet
    ''' <summary>
    ''' Snapshot of the package data as it was when the form opened. It is never edited itself; each
    ''' reset takes a fresh Copy of it, so it can be reused any number of times.
    ''' </summary>
    Private dsPackInfoDef As DataSet                            '荷姿情報DataSet初期状態保持用
    ''' <summary>
    ''' Key that scr uses to find the grid definition; it is set to NEW_DATA_GRID in MakeInitDisplay
    ''' and must be the same in every scr grid call.
    ''' </summary>
    Private GRID_NAME As String = ""                            'グリッド名
    ''' <summary>
    ''' Replaced in OnLoad by a Clone of DataSet1, which carries the schema but no rows.
    ''' </summary>
    Private dsDef As New DataSet                                '初期状態保持用DataSet

    Private cancelFlag As Boolean = False                       'キャンセルフラグ

#End Region

#Region "制御用..."
    ''' <summary>
    ''' Delete mode hides the toolbars and the add button, makes the grid read-only and ignores F4,
    ''' F8 and F9; new and edit modes behave the same everywhere.
    ''' </summary>
    Private procMode As Integer = PROC_MODE_NEW                 '処理モード
    Const PROC_MODE_NEW As Integer = 0                          '処理モード 0:新規登録
    Const PROC_MODE_EDIT As Integer = 1                         '処理モード 1:修正
    Const PROC_MODE_DELETE As Integer = 2                       '処理モード 2:削除

    Private scrMode As Integer = SCREEN_MODE_EDIT               '画面モード
    Const SCREEN_MODE_EDIT As Integer = 0                       '画面モード 0:初期値　編集モード
    Const SCREEN_MODE_TEL As Integer = 1                        '画面モード 1:電話モード

    ''' <summary>
    ''' The rows of dsPackInfo.Tables(0) for this detail line, sorted by SORT_KEY. Grid row i is
    ''' assumed to be drPackInfo(i) in CellDataChanged and RowDelete, so the array must be selected
    ''' again after any row add or remove or any replacement of dsPackInfo.
    ''' </summary>
    Private drPackInfo() As DataRow = Nothing
    ''' <summary>
    ''' Name of the line-number column, read from LINE_NO; new and renumbered rows get zero-padded
    ''' numbers here.
    ''' </summary>
    Private colLineNo As String = String.Empty
    ''' <summary>
    ''' Set by cell edits, row deletes and all-delete, and cleared by a reset; while it is True, a
    ''' Cancel close asks the user for confirmation.
    ''' </summary>
    Public blnDataChange As Boolean = False                     'データ更新フラグ
    ''' <summary>
    ''' Read from TOTAL_USE through Boolean.TryParse, so only the text True or False (in any case)
    ''' counts. It drives the total field's visibility, the total calculation and the total checks
    ''' in SaveAs.
    ''' </summary>
    Private flagTotalUse As Boolean = False                     '合計情報利用可否フラグ
#End Region

#End Region


#Region "初期処理..."

    ''' <summary>
    ''' Only stores the arguments; all screen and data work waits for OnLoad. The snapshot has to be
    ''' taken here, before any handler can edit the rows.
    ''' </summary>
    Public Sub New(ByRef paraInfo As IT2ShareInfo.clsShareInfo, _
                    ByVal paraListDr As DataRow, _
                    ByVal paraDetailDr As DataRow, _
                    ByRef paraPackInfoDs As DataSet, _
                    ByVal paraScrMode As Integer, _
                    ByVal paraProcMode As Integer)

        ' この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()

        '情報格納
        info = paraInfo                                 '基本情報
        ListDr = paraListDr                             'グリッド情報：１レコード分
        drDetail = paraDetailDr                         '画面Direct情報：１レコード分

        '荷姿情報格納
        dsPackInfo = paraPackInfoDs                     '荷姿情報格納DataSet
        ' Copy duplicates both schema and rows, so later edits to dsPackInfo do not reach this
        ' snapshot.
        dsPackInfoDef = paraPackInfoDs.Copy             '初期状態保持用DataSet

        '画面制御情報格納
        scrMode = paraScrMode                           '画面モード
        procMode = paraProcMode                         '処理モード
    End Sub

    ''' <summary>
    ''' Any failure while building the screen shows the message and stack trace, then sets
    ''' DialogResult to Abort, which closes the modal dialog.
    ''' </summary>
    Protected Overrides Sub OnLoad(ByVal e As System.EventArgs)
        Try
            ''編集・入力制御
            dsDef = DataSet1.Clone()                        '初期行保持用

            ''初期表示処理
            MakeInitDisplay()

        Catch ex As Exception
            ' Shows the error and stack trace before the dialog is aborted.
            MsgBox("画面の作成に失敗しました" & ControlChars.CrLf _
                    & ex.Message & ControlChars.CrLf _
                    & ex.StackTrace, MsgBoxStyle.Critical, Me.Text)
            Me.DialogResult = Windows.Forms.DialogResult.Abort
        End Try
    End Sub

    Private Sub MakeInitDisplay()
        ' The steps run in a fixed order: scr has to exist before anything reads settings, the
        ' grid has to be built before rows are bound, and borders are set last because they style
        ' the rows that binding has created.
        Try
            ''定義体の読込、グリッドの初期化
            scr = New IT2ScreenCtl.clsScreenCtl(info.DBECTL, info.CHAIN_CODE, info.USER_CODE)           '画面情報クラスの作成
            ' For example, the definition path becomes DIR_CHAIN_XML joined with
            ' DISP_FrmV7ShipPackageInfo.xml.
            scr.initScreen(System.IO.Path.Combine(info.DIR_CHAIN_XML, DISPLAY_ID & ".xml"))             '画面情報の初期化
            Me.Text = scr.getMyTitle()                                                                  '画面ヘッダーの制御(タイトル表示)

            ' Cloned before setMultiRow receives the live template.
            DefTemplate = GcMultiRow1.Template.Clone                                                    'テンプレートの設定
            MyDefaultTemplate = GcMultiRow1.Template

            ''数量情報グループボックス内設定
            scr.setGroupBoxAllObjectProperty(Me.grpQuantInfo, False)            'データバインドのみ行う

            ''商品情報グループボックス内設定
            scr.setGroupBoxAllObjectProperty(Me.grpItemInfo, False)             'データバインドのみ行う

            ''出荷荷姿情報グループボックス内設定
            scr.setGroupBoxAllObjectProperty(Me.grpPackInfo, False)             'データバインドのみ行う

            ''行連番列を取得
            colLineNo = scr.getExtraValue("LINE_NO")                'LINE_NO列取得

            ''合計情報項目使用可否設定
            flagTotalUse = GetBoolItem(scr.getExtraValue("TOTAL_USE"))
            ' When the flag is False the total stays hidden, AutoCalcTotalPackQuant returns
            ' without writing, and SaveAs skips the total checks.
            If flagTotalUse Then
                Me.lblTotal1.Visible = True
                Me.txtTotal1.Visible = True
            Else
                Me.lblTotal1.Visible = False
                Me.txtTotal1.Visible = False
            End If

            ''ボタン設定
            setToolButton()

            ''グリッド内容設定
            GRID_NAME = "NEW_DATA_GRID"
            ' getTargetPackInfo, called after the grid is set up, assigns drPackInfo even when it
            ' returns False. AutoCalcTotalPackQuant therefore loops over an empty array rather
            ' than Nothing.
            scr.setMultiRow(Me.GcMultiRow1, MyDefaultTemplate, Me.DataSet1.Tables(0), GRID_NAME)

            ''数量情報表示処理
            showQuantInfo()

            ''商品情報表示処理
            showItemInfo()

            ''対象荷姿情報取得処理
            If getTargetPackInfo() Then
                ''対象荷姿情報表示処理
                setPackInfoShow()
            End If

            ''出荷荷姿数合計自動計算処理
            AutoCalcTotalPackQuant()

            ''データグリッドスタイル設定処理
            setMRDataGridStyle()

            ' Only when CHAIN_MODE is 22001 is a red instruction message shown; SaveAs also runs a
            ' serial-number space check for this mode alone.
            If info.CHAIN_MODE = 22001 Then
                lblMsg.Text = "荷姿コードは必ず「01：バラ」を指定し、出荷荷姿数の合計が出荷数量と" & ControlChars.CrLf _
                    & "一致するように入力してください。" & ControlChars.CrLf _
                    & "※日本生協連では出荷荷姿数の合計数量で計上します。"
                lblMsg.ForeColor = Color.Red
                lblMsg.Visible = True
            End If

        Catch ex As Exception
            ' The wrapped error reaches OnLoad, which reports it and aborts the dialog.
            Throw New Exception("画面初期化処理例外エラー(MakeInitDisplay)" & ControlChars.CrLf _
                & ex.Message & ControlChars.CrLf _
                & ex.StackTrace)
        End Try
    End Sub

    Private Sub setToolButton()
        Try
            ' Only the three defined mode values are handled; any other value leaves the toolbars
            ' as the designer set them.
            Select Case procMode
                Case PROC_MODE_NEW, PROC_MODE_EDIT
                    Me.ToolBar1.Visible = True
                    Me.ToolBar2.Visible = True
                    Me.ToolBar3.Visible = True
                    Me.btnRowAdd.Visible = True
                    Me.btnRowAdd.Enabled = True
                ' The buttons are hidden here, and the F4, F8 and F9 handlers check the same mode,
                ' so function keys cannot get round this.
                Case PROC_MODE_DELETE
                    Me.ToolBar1.Visible = False
                    Me.ToolBar2.Visible = False
                    Me.ToolBar3.Visible = False
                    Me.btnRowAdd.Visible = False
            End Select

        Catch ex As Exception
            Throw New Exception("メニューボタン表示制御処理にて例外エラー発生(setToolButton)" & ControlChars.CrLf _
                & ex.Message)
        End Try
    End Sub

#Region "表示処理..."
    Private Sub showQuantInfo()
        Try
            ' Binds only controls whose names contain lowercase txt (IndexOf is case-sensitive)
            ' and that are visible, passing the control name to scr as the binding key; labels are
            ' left alone.
            For Each ctl As Control In Me.grpQuantInfo.Controls
                If ctl.Name.ToString.IndexOf("txt") >= 0 AndAlso ctl.Visible Then
                    scr.setSingleObjectDataBind(ctl.Name, ctl, Me.drDetail)
                End If
            Next

        Catch ex As Exception
            Throw New Exception("数量情報表示処理にて例外エラー発生(showQuantInfo)" & ControlChars.CrLf _
                & ex.Message)
        End Try
    End Sub

    Private Sub showItemInfo()
        Try
            ' Same rule as showQuantInfo, applied to the item information group, with values taken
            ' from drDetail.
            For Each ctl As Control In Me.grpItemInfo.Controls
                If ctl.Name.ToString.IndexOf("txt") >= 0 AndAlso ctl.Visible Then
                    scr.setSingleObjectDataBind(ctl.Name, ctl, Me.drDetail)
                End If
            Next

        Catch ex As Exception
            Throw New Exception("商品情報表示処理にて例外エラー発生(showItemInfo)" & ControlChars.CrLf _
                & ex.Message)
        End Try
    End Sub

    '商品明細情報データ内容取得処理
    Private Function getTargetPackInfo() As Boolean
        ' Builds a filter such as hcol = '3' AND ccol = '2' from drDetail's D_INDEX and
        ' D_INDEX_CHILD, with both compared as quoted strings, and sorts by SORT_KEY. The column
        ' names hcol and ccol come from the PACK_H_INDEX and PACK_D_INDEX_CHILD settings.
        Try
            Dim keyPACK_D_INDEX_CHILD As String = scr.getExtraValue("PACK_D_INDEX_CHILD")       '商品明細行連番
            Dim dataPACK_D_INDEX_CHILD As String = GetStringItem(drDetail(scr.getExtraValue("D_INDEX_CHILD")))
            Dim keyPACK_H_INDEX As String = scr.getExtraValue("PACK_H_INDEX")                   '納品先行連番
            Dim dataPACK_H_INDEX As String = GetStringItem(drDetail(scr.getExtraValue("D_INDEX")))
            Dim strWhere As String = keyPACK_H_INDEX & " = '" & dataPACK_H_INDEX & "' " & _
                                     "AND " & keyPACK_D_INDEX_CHILD & " = '" & dataPACK_D_INDEX_CHILD & "'"
            Dim strSort As String = scr.getExtraValue("SORT_KEY")                               'ソートキー
            Me.drPackInfo = Me.dsPackInfo.Tables(0).Select(strWhere, strSort)                   '荷姿情報取得
            ' An empty selection returns True in new and edit modes, so an empty grid is still
            ' bound; it returns False only in delete mode, which skips binding.
            If Me.drPackInfo.Length = 0 AndAlso Not Me.procMode = PROC_MODE_NEW AndAlso _
               Not Me.procMode = PROC_MODE_EDIT Then
                Return False
            End If
            Return True

        Catch ex As Exception
            Throw New Exception("対象荷姿情報取得処理にて例外エラー発生(getTargetPackInfo)" & ControlChars.CrLf _
                & ex.Message)
        End Try
    End Function

    '商品明細情報　表示処理
    Private Sub setPackInfoShow()
        Try
            ' Copies the selected package rows into DataSet1 Table1 through scr; the grid shows
            ' Table1, not dsPackInfo itself.
            scr.setGirdDataBind(Me.GRID_NAME, Me.DataSet1.Tables("Table1"), Me.drPackInfo)
        Catch ex As Exception
            Throw New Exception("対象荷姿情報表示処理にて例外エラー発生(setPackInfoShow)" & ControlChars.CrLf _
                & ex.Message)
        End Try
    End Sub

    '出荷荷姿数合計自動計算処理
    Private Sub AutoCalcTotalPackQuant()
        ' Sums the pack quantity column over the selected rows into txtTotal1. Example: rows
        ' holding 3, 5 and blank give 8, because a DBNull value becomes 0.
        Try
            Dim totalPACK_QUANT As Decimal = 0      '出荷荷姿数合計算用変数

            If Not Me.flagTotalUse Then
                Exit Sub                                                                '合計情報利用不可の場合、終了
            End If

            ' Reads the column from PACK_QUANT with the NonErr accessor, which AutoCalcQuant does
            ' not share: it reads PACK_QUANT_COL.
            Dim packQuantCol As String = scr.getExtraValueNonErr("PACK_QUANT")
            Dim totalMax As Decimal = GetDecimalItem(scr.getExtraValueNonErr("PACK_QUANT_TOTAL_MAX"))
            For Each dr As DataRow In Me.drPackInfo
                totalPACK_QUANT += GetDecimalItem(dr(packQuantCol))                     '出荷荷姿数合計算出
            Next
            ' The sum is passed through calc.VerificationMaxValue together with the
            ' PACK_QUANT_TOTAL_MAX setting before it is shown.
            totalPACK_QUANT = Me.calc.VerificationMaxValue(totalPACK_QUANT, totalMax)

            If Me.txtTotal1.Visible Then
                Me.txtTotal1.Text = totalPACK_QUANT                                     '表示(出荷荷姿数合計)
            End If

        Catch ex As Exception
            Throw New Exception("合計自動計算処理にて例外エラー発生(AutoCalcTotalPackQuant)" & ControlChars.CrLf _
                & ex.Message)
        End Try
    End Sub

    '入力モード(必須、読取専用、背景色など)データグリッド設定処理　(呼び出し元：onLoad、その他)
    Private Sub setMRDataGridStyle()
        ' Gives each grid row the same dotted blue top and bottom border, matching grid rows by
        ' index to the rows of DataSet1 Table1. It is called again after every rebind so new rows
        ' get the border too.
        Try
            Dim count As Integer = 0

            '境界線用
            Dim border As New GrapeCity.Win.MultiRow.Border()
            border.Top = New GrapeCity.Win.MultiRow.Line(GrapeCity.Win.MultiRow.LineStyle.Dotted, Color.Blue)
            border.Bottom = New GrapeCity.Win.MultiRow.Line(GrapeCity.Win.MultiRow.LineStyle.Dotted, Color.Blue)

            ''境界線用パレット色設定
            count = 0
            For Each dr As DataRow In DataSet1.Tables("Table1").Rows
                Me.GcMultiRow1.Rows(count).Border = border      '境界線設定
                count += 1
            Next

            ' In delete mode every cell is locked after the borders are drawn.
            If Me.procMode = PROC_MODE_DELETE Then
                AllControlNotInput()
                Exit Sub
            End If

        Catch ex As Exception
            Throw New Exception("データグリッド表示設定処理にて例外エラー発生(setMRDataGridStyle)" & ControlChars.CrLf _
                & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Locks the whole grid: button cells whose text is 削除 are disabled, other buttons stay
    ''' clickable, and every other cell becomes read-only with a white background.
    ''' </summary>
    Private Sub AllControlNotInput()
        Try
            Dim r As GrapeCity.Win.MultiRow.Row
            For Each r In Me.GcMultiRow1.Rows
                For Each c As GrapeCity.Win.MultiRow.Cell In r.Cells
                    If TypeOf c Is GrapeCity.Win.MultiRow.ButtonCell Then
                        If c.Value = "削除" Then
                            c.Enabled = False
                        End If
                    Else
                        c.ReadOnly = True
                        c.Style.BackColor = Color.White
                    End If
                Next
            Next
        Catch ex As Exception
            Throw New Exception("全コントロール読取専用処理エラー" & ControlChars.CrLf _
                    & ex.Message)
        End Try
    End Sub

#End Region

#End Region


#Region "詳細処理..."

#Region "ツールボタン"

    ''' <summary>
    ''' Save button; an exception from SaveAs is shown and the dialog ends with Abort.
    ''' </summary>
    Private Sub ToolBar1_ButtonClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles ToolBar1.ButtonClick
        Try
            Call SaveAs()
        Catch ex As Exception
            MsgBox("保存処理にて例外エラー発生" & ControlChars.CrLf _
                & ex.Message, MsgBoxStyle.Critical, Me.Text)
            Me.DialogResult = Windows.Forms.DialogResult.Abort
        End Try
    End Sub

    ''' <summary>
    ''' All-delete button; it has the same error handling as save.
    ''' </summary>
    Private Sub ToolBar2_ButtonClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles ToolBar2.ButtonClick
        Try
            Call AllDelete()
        Catch ex As Exception
            MsgBox("全削除処理にて例外エラー発生" & ControlChars.CrLf _
                & ex.Message, MsgBoxStyle.Critical, Me.Text)
            Me.DialogResult = Windows.Forms.DialogResult.Abort
        End Try
    End Sub

    ''' <summary>
    ''' Cancel-edits button: resets the grid to the state the form opened with.
    ''' </summary>
    Private Sub ToolBar3_ButtonClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles ToolBar3.ButtonClick
        Try
            Call initScreen()
        Catch ex As Exception
            MsgBox("取消処理にて例外エラー発生" & ControlChars.CrLf _
                & ex.Message, MsgBoxStyle.Critical, Me.Text)
            Me.DialogResult = Windows.Forms.DialogResult.Abort
        End Try
    End Sub

    ''' <summary>
    ''' Close button: the Cancel result sends the close through OnClosing, where ScreenClose may ask
    ''' for confirmation.
    ''' </summary>
    Private Sub ToolBar4_ButtonClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles ToolBar4.ButtonClick
        Try
            Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Catch ex As Exception
            MsgBox("閉じる処理にて例外エラー発生" & ControlChars.CrLf _
                & ex.Message, MsgBoxStyle.Critical, Me.Text)
            Me.DialogResult = Windows.Forms.DialogResult.Abort
        End Try
    End Sub

#End Region


    '項目チェックと保存処理をセットで行う
    Private Sub SaveAs()
        ' Runs every check first and leaves the form open with a message on the first failure.
        ' Only when all checks pass does it drop a trailing blank row and return OK.
        Try
            Dim blnDeleteRow As Boolean = False
            Dim dr_Deleted As DataRow = Nothing
            Dim blnAllDelete As Boolean = False

            '現在編集中なら終了(値を確定)させる
            If Me.GcMultiRow1.IsCurrentCellInEditMode Then
                ' Commits the value being typed so that the row checks below see it.
                Me.GcMultiRow1.EndEdit()
            End If

            ''荷姿情報一行文ＤｏＬｏｏｐ
            Dim intCnt As Integer = 1           '行カウンタ
            ' A blank row is allowed only as the last row. Example with three rows: a blank row 3
            ' is removed on save, but a blank row 2 stops the save with a message.
            For Each dr As DataRow In Me.drPackInfo
                If NoInputDataRow(dr) Then                              '１行未入力チェック処理
                    '未入力行の場合、荷姿全行中の一番下の行が未入力行の場合、
                    '行削除フラグを立て、該当データ行を一旦保持し、
                    '後に行削除処理を行う
                    If intCnt = Me.drPackInfo.Length Then
                        blnDeleteRow = True
                        dr_Deleted = dr
                    Else
                        MsgBox("データ未入力の行が存在するため保存できません" & ControlChars.CrLf _
                                & "不要な行を削除してから保存を行ってください", MsgBoxStyle.Exclamation, Me.Text)
                        Exit Sub
                    End If
                    ' A single row that is blank means everything is being cleared, so the grid
                    ' validation and the total checks are skipped.
                    If Me.drPackInfo.Length = 1 Then
                        blnAllDelete = True
                    End If
                ElseIf MustCheckDataRow(dr) Then
                    MsgBox("必須項目が未入力です", MsgBoxStyle.Exclamation, Me.Text)
                    Exit Sub
                End If
                intCnt += 1                     '行カウンタ インクリメント
            Next

            ''入力エラーチェック
            If blnAllDelete = False Then
                ' Any cell the grid has flagged as invalid blocks saving.
                If Me.GcMultiRow1.ValidateError Then
                    MsgBox("入力エラーが存在します" & ControlChars.CrLf _
                            & "エラー箇所を修正してください", MsgBoxStyle.Exclamation, Me.Text)
                    Exit Sub
                End If
            End If

            '連鎖別個別処理×××××××××××××××××××××××
            Select Case info.CHAIN_MODE
                ' Every selected row is checked, including a trailing blank one, whose empty value
                ' passes; only half-width spaces in SP_LOT_NUMBER stop the save.
                Case 22001      'telnonix
                    For Each pdr As DataRow In Me.drPackInfo
                        Dim serialNo As String = GetStringItem(pdr("SP_LOT_NUMBER"))
                        If HalfSpaceCheck(serialNo) Then
                            MsgBox("入力項目[製造番号]に半角スペースが設定されているため保存できません。" & ControlChars.CrLf _
                                    & "製造番号に設定されている半角スペースを除去してください。", _
                                    MsgBoxStyle.Exclamation, "製造番号入力チェック")
                            Exit Sub
                        End If
                    Next
            End Select
            '連鎖別個別処理××××××××××××××××××××××××

            '合計情報使用時入力整合チェック                  '2008.5.13
            If Me.flagTotalUse AndAlso Not blnAllDelete Then
                ' For an over or under total, setting 0 ignores it, 1 asks and saves on Yes, and 2
                ' refuses to save. Example: quantity 10, total 12 and both settings 2 gives a
                ' message asking for the totals to be made equal.
                Dim stTOTAL_OVER_SET As Integer = GetIntegerItem(scr.getExtraValue("TOTAL_OVER_SET"))       '合計超過時処理種別取得
                Dim stTOTAL_UNDER_SET As Integer = GetIntegerItem(scr.getExtraValue("TOTAL_UNDER_SET"))     '合計不足時処理種別取得
                ' Both values come from the displayed text; text that does not parse counts as 0.
                Dim QuantPack As Decimal = GetDecimalItem(Me.txtQuantInfo1.Text, 0)                         '明細出荷数量合計値
                Dim TotalPack As Decimal = GetDecimalItem(Me.txtTotal1.Text, 0)                             '荷姿出荷数量合計値
                Dim strMsg As String = String.Empty                                                         '確認メッセージ文字列

                ' Equal totals, or no rows at all, skip the check.
                If TotalPack <> QuantPack AndAlso drPackInfo.Length <> 0 Then                               '荷姿合計値明細不一致　＆＆　データ一件以上
                    If TotalPack > QuantPack Then                                                            '荷姿合計値明細超過
                        Select Case stTOTAL_OVER_SET
                            Case 0          '特に判断を行わない
                            Case 1          '警告メッセージを表示し、受け入れる
                                strMsg = Me.lblTotal1.Text & "が明細の「" & Me.lblQuantInfo1.Text & "」を超過しています" & ControlChars.CrLf
                                strMsg = strMsg & "このまま保存してもよろしいですか？"
                                ' Answering Yes continues the save; No leaves the form open.
                                If Not (MsgBox(strMsg, MsgBoxStyle.Critical + MsgBoxStyle.YesNo + MsgBoxStyle.Question, Me.Text) = MsgBoxResult.No) Then
                                Else
                                    Exit Sub
                                End If
                            Case 2          '警告メッセージを表示し、受け入れない
                                strMsg = Me.lblTotal1.Text & "が明細の「" & Me.lblQuantInfo1.Text & "」を超過しています" & ControlChars.CrLf
                                If stTOTAL_UNDER_SET = 2 Then       '合計不足不足時処理種別が同数該当時
                                    strMsg = strMsg & Me.lblTotal1.Text & "が明細の「" & Me.lblQuantInfo1.Text & "」と同数になるよう変更してください"
                                Else
                                    strMsg = strMsg & Me.lblTotal1.Text & "が明細の「" & Me.lblQuantInfo1.Text & "」以下になるよう変更してください"
                                End If
                                MsgBox(strMsg, MsgBoxStyle.Exclamation, Me.Text)
                                Exit Sub
                        End Select
                    ElseIf TotalPack < QuantPack Then                                           '荷姿合計値明細不足
                        Select Case stTOTAL_UNDER_SET
                            Case 0          '特に判断を行わない
                            Case 1          '警告メッセージを表示し、受け入れる
                                strMsg = Me.lblTotal1.Text & "が明細の「" & Me.lblQuantInfo1.Text & "」に対して不足しています" & ControlChars.CrLf
                                strMsg = strMsg & "このまま保存してもよろしいですか？"
                                If Not (MsgBox(strMsg, MsgBoxStyle.Critical + MsgBoxStyle.YesNo + MsgBoxStyle.Question, Me.Text) = MsgBoxResult.No) Then
                                Else
                                    Exit Sub
                                End If
                            Case 2          '警告メッセージを表示し、受け入れない
                                strMsg = Me.lblTotal1.Text & "が明細の「" & Me.lblQuantInfo1.Text & "」に対して不足しています" & ControlChars.CrLf
                                ' The wording asks for equality when the other direction is also
                                ' set to refuse, and otherwise asks only for at least the
                                ' quantity.
                                If stTOTAL_OVER_SET = 2 Then                                '合計超過時処理種別が同数該当時
                                    strMsg = strMsg & Me.lblTotal1.Text & "が明細の「" & Me.lblQuantInfo1.Text & "」と同数になるよう変更してください"
                                Else
                                    strMsg = strMsg & Me.lblTotal1.Text & "が明細の「" & Me.lblQuantInfo1.Text & "」以上になるよう変更してください"
                                End If
                                MsgBox(strMsg, MsgBoxStyle.Exclamation, Me.Text)
                                Exit Sub
                        End Select
                    End If
                End If
            End If

            ' The trailing blank row is removed only after every check has passed, so a refused
            ' save keeps it. AcceptChanges then commits all pending row states.
            If blnDeleteRow Then                                            '行削除フラグ on の場合、行削除処理を行う
                Me.dsPackInfo.Tables(0).Rows.Remove(dr_Deleted)
                Me.dsPackInfo.AcceptChanges()
            End If

            ' An OK result closes the dialog without the OnClosing prompt, which reacts only to
            ' Cancel.
            Me.DialogResult = Windows.Forms.DialogResult.OK
        Catch ex As Exception
            Throw New Exception("保存処理にて例外エラー発生(SaveAs)" & ControlChars.CrLf _
                & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Removes only this detail's rows; other rows of the shared table stay. With nothing selected
    ''' it returns at once and the change flag stays as it was.
    ''' </summary>
    Private Sub AllDelete()
        Try
            If Me.drPackInfo.Length = 0 Then
                Exit Sub
            End If

            ''データグリッドの編集を完了させる
            Me.GcMultiRow1.EndEdit()

            For Each dr As DataRow In Me.drPackInfo
                Me.dsPackInfo.Tables(0).Rows.Remove(dr)         '荷姿情報行削除
            Next

            ' Committed straight after removal so the table holds no pending changes.
            Me.dsPackInfo.AcceptChanges()                       '削除後に必ずＤａｔａＳｅｔをコミットする
            Me.GcMultiRow1.ValidateErrorCells.Clear()           '行削除時、入力エラー情報削除
            ' Selecting again now yields an empty array; the remaining calls clear the grid,
            ' restyle it and reset the total to 0.
            getTargetPackInfo()                                 '対象荷姿情報取得処理
            setPackInfoShow()                                   '対象荷姿情報表示処理
            setMRDataGridStyle()                                'データグリッドスタイル設定処理
            AutoCalcTotalPackQuant()                            '出荷荷姿数合計自動計算処理
            blnDataChange = True                                'データ更新フラグセット

        Catch ex As Exception
            Throw New Exception("全削除処理にて例外エラー発生(AllDelete)" & ControlChars.CrLf _
                & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Reverts to the state at open by replacing dsPackInfo with a new copy of the snapshot.
    ''' drPackInfo must be selected again, because its old rows belong to the DataSet that was
    ''' discarded.
    ''' </summary>
    Private Sub initScreen()
        Try
            Me.dsPackInfo = Me.dsPackInfoDef.Copy                   '荷姿情報DataSet初期状態保持用にて初期化
            Me.GcMultiRow1.EndEdit()
            Me.GcMultiRow1.ValidateErrorCells.Clear()               '行削除時、入力エラー情報削除
            getTargetPackInfo()                                     '対象荷姿情報取得処理
            setPackInfoShow()                                       '対象荷姿情報表示処理
            AutoCalcTotalPackQuant()                                '出荷荷姿数合計自動計算処理
            setMRDataGridStyle()                                    'データグリッドスタイル設定処理
            Me.blnDataChange = False                                'データ更新フラグオフ
        Catch ex As Exception
            Throw New Exception("画面初期化処理にて例外エラー発生(initScreen)" & ControlChars.CrLf _
    & ex.Message)
        End Try
    End Sub

#Region "フォーム閉じる処理"
    ''' <summary>
    ''' Returns False when the user chooses to keep editing. Otherwise it restores dsPackInfo from
    ''' the snapshot so the caller reads the original data, and returns True.
    ''' </summary>
    Private Function ScreenClose() As Boolean
        Try
            If Me.blnDataChange Then
                If MsgBox("情報が更新されています" & ControlChars.CrLf _
                        & "保存をせず閉じますがよろしいですか？", MsgBoxStyle.Critical + MsgBoxStyle.YesNo + MsgBoxStyle.Question, Me.Text) = MsgBoxResult.No Then
                    Return False
                End If
            End If

            Me.dsPackInfo = Me.dsPackInfoDef.Copy               '荷姿情報DataSet初期状態保持用にて初期化
            Me.blnDataChange = False                            'データ更新フラグオフ
            Return True
        Catch ex As Exception
            Throw New Exception("画面閉じる処理にて例外エラー発生(ScreenClose)" & ControlChars.CrLf _
            & ex.Message)
        End Try
    End Function
#End Region

#Region "フォーム閉じる処理"
    ''' <summary>
    ''' Only a Cancel result triggers the check; OK and Abort close at once. Setting e.Cancel keeps
    ''' the dialog open when the user backs out.
    ''' </summary>
    Protected Overrides Sub OnClosing(ByVal e As System.ComponentModel.CancelEventArgs)
        Try
            If Me.DialogResult = Windows.Forms.DialogResult.Cancel Then
                If Not ScreenClose() Then
                    e.Cancel = True
                End If
            End If
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, Me.Text)
            Me.DialogResult = Windows.Forms.DialogResult.Abort
        End Try
    End Sub

#End Region

    ''' <summary>
    ''' The checks run in order (grid errors, required cells, then blank rows) before a row is
    ''' added; the new row is then bound, styled, made current at column 0 and focused.
    ''' </summary>
    Private Sub btnRowAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRowAdd.Click

        Try
            Dim Msg As New ArrayList                                            '必須入力チェック用リスト

            If Me.GcMultiRow1.ValidateError Then                                'データグリッド内入力エラー存在チェック
                MsgBox("入力エラーが存在します" & ControlChars.CrLf _
                        & "エラー箇所を修正してください", MsgBoxStyle.Exclamation, Me.Text)
                Exit Sub
            End If

            ' Returns the messages for every missing required cell, but only the first is shown.
            Msg = scr.checkInputMultiRowMustBe(Me.GcMultiRow1, Me.GRID_NAME)    '必須入力チェックの実行
            If Msg.Count > 0 Then                                               '必須入力がなされていない場合
                MsgBox(Msg(0), MsgBoxStyle.Exclamation, Me.Text)                '警告情報を表示し、処理終了
                Exit Sub
            End If

            ' Only one blank row may exist at a time, which matches SaveAs allowing a single
            ' trailing blank row.
            For Each dr As DataRow In Me.drPackInfo
                If NoInputDataRow(dr) Then
                    MsgBox("データ未入力の行が存在するため行追加できません", MsgBoxStyle.Exclamation, Me.Text)
                    Exit Sub
                End If
            Next

            procRowAdd()            '行追加処理　呼び出し

            setPackInfoShow()       '対象荷姿情報表示処理  呼び出し
            setMRDataGridStyle()    'データグリッドスタイル設定処理  呼び出し

            '行追加の場合、末尾にスクロールさせる      2008.1.19
            Me.GcMultiRow1.CurrentCellPosition = New GrapeCity.Win.MultiRow.CellPosition(Me.GcMultiRow1.RowCount - 1, 0)
            Me.GcMultiRow1.Focus()                          '明細部データグリッドにフォーカス再設定    2008.1.21

        Catch ex As Exception
            MsgBox("行追加処理にて例外エラー発生" & ControlChars.CrLf _
                & ex.Message, MsgBoxStyle.Critical, Me.Text)
            Me.DialogResult = Windows.Forms.DialogResult.Abort
        End Try
    End Sub

    ''' <summary>
    ''' Appends a row keyed to this detail line. With the default rowNo of 0 the number is the row
    ''' count plus one; example: two rows and LINE_NO_LENGTH 3 give 003.
    ''' </summary>
    Private Sub procRowAdd(Optional ByVal rowNo As Integer = 0)
        Try
            Dim keyPACK_D_INDEX_CHILD As String = scr.getExtraValue("PACK_D_INDEX_CHILD")       '商品明細行連番
            Dim dataPACK_D_INDEX_CHILD As String = GetStringItem(drDetail(scr.getExtraValue("D_INDEX_CHILD")))   '商品明細行連番

            Dim keyPACK_H_INDEX As String = scr.getExtraValue("PACK_H_INDEX")                   '納品先行連番
            Dim dataPACK_H_INDEX As String = GetStringItem(drDetail(scr.getExtraValue("D_INDEX")))              '納品先行連番
            Dim strWhere As String = keyPACK_H_INDEX & " = '" & dataPACK_H_INDEX & "' " & _
                                     "AND " & keyPACK_D_INDEX_CHILD & " = '" & dataPACK_D_INDEX_CHILD & "'"
            Dim strSort As String = scr.getExtraValue("SORT_KEY")                               '荷姿情報ソートキー
            Dim intLINE_NO_LENGTH As Integer = GetIntegerItem(scr.getExtraValue("LINE_NO_LENGTH"))  '行連番最大桁数
            Dim drPackInfoNew As DataRow = Me.dsPackInfo.Tables(0).NewRow                       '新行用DataRow
            Dim strWhich_Data As String = "LINE_ADD_SET_DATA"                                   '設定格納行連番
            Dim objAryDr As DataRow() = Nothing

            If rowNo = 0 Then
                rowNo = Me.drPackInfo.Length + 1
            End If

            drPackInfoNew(colLineNo) = rowNo.ToString.PadLeft(intLINE_NO_LENGTH, "0"c)               '行連番設定
            drPackInfoNew(keyPACK_H_INDEX) = dataPACK_H_INDEX                                   '納品先行連番
            drPackInfoNew(keyPACK_D_INDEX_CHILD) = dataPACK_D_INDEX_CHILD                       '商品明細行連番
            scr.getObjectPropertyAry(objAryDr, strWhich_Data)                                   'データセットREAD
            ' Defaults come from LINE_ADD_SET_DATA. Int32 and Double columns get the value parsed
            ' as a number (text that does not parse becomes 0); other columns get it as text. A
            ' named column missing from the table leaves dc as Nothing and raises an error.
            For Each dr As DataRow In objAryDr                                                  'データセット設定
                Dim dc As DataColumn = Me.dsPackInfo.Tables(0).Columns(scr.getObjectPropertyName(dr))
                If dc.DataType.FullName.ToUpper.IndexOf("INT32") >= 0 OrElse dc.DataType.FullName.ToUpper.IndexOf("DOUBLE") >= 0 Then
                    drPackInfoNew(scr.getObjectPropertyName(dr)) = GetDecimalItem(scr.getObjectPropertyValue(dr))
                Else
                    drPackInfoNew(scr.getObjectPropertyName(dr)) = GetStringItem(scr.getObjectPropertyValue(dr))
                End If
            Next
            ' After the add the rows are selected again so the new row takes its sorted place; the
            ' caller rebinds the grid.
            Me.dsPackInfo.Tables(0).Rows.Add(drPackInfoNew)                                     '行追加
            Me.drPackInfo = Me.dsPackInfo.Tables(0).Select(strWhere, strSort)                   '荷姿情報取得

        Catch ex As Exception
            Throw New Exception("行追加処理にて例外エラー発生(procRowAdd)" & ControlChars.CrLf _
                & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' True only when every column listed in INPUT_CHECK_COL is null or empty. If the list is
    ''' empty, no row ever counts as blank. Example: with columns A and B, a row with A empty and B
    ''' set is not blank.
    ''' </summary>
    Private Function NoInputDataRow(ByVal dr As DataRow) As Boolean
        '１行未入力チェック処理
        Try
            Dim strWhich_Data As String = "INPUT_CHECK_COL"                                     '入力必須チェック対象項目指定項目
            Dim objAryDr As DataRow() = Nothing
            scr.getObjectPropertyAry(objAryDr, strWhich_Data)                                   '入力必須チェック対象項目績取得
            If objAryDr.Length = 0 Then
                Return False
            End If
            For Each drMRow As DataRow In objAryDr
                If GetStringItem(dr(scr.getObjectPropertyName(drMRow))) <> String.Empty Then       '１項目でも値が存在する場合
                    Return False
                End If
            Next
            Return True
        Catch ex As Exception
            Throw New Exception("データ未入力チェック処理にて例外エラー発生(NoInputDataRow)" & ControlChars.CrLf _
                & ex.Message)
        End Try
    End Function

    ''' <summary>
    ''' True as soon as any column listed in INPUT_MUST_COL is null or empty; an empty list means
    ''' nothing is required.
    ''' </summary>
    Private Function MustCheckDataRow(ByVal dr As DataRow) As Boolean
        Try
            Dim strWhich_Data As String = "INPUT_MUST_COL"                                      '入力必須項目指定項目
            Dim objAryDr As DataRow() = Nothing
            scr.getObjectPropertyAry(objAryDr, strWhich_Data)                                   '入力必須項目抽出
            If objAryDr.Length = 0 Then
                Return False
            End If
            For Each drMRow As DataRow In objAryDr
                If GetStringItem(dr(scr.getObjectPropertyName(drMRow))) = String.Empty Then      'エラー項目がある場合
                    Return True
                End If
            Next
            Return False
        Catch ex As Exception
            Throw New Exception("データ未入力チェック処理にて例外エラー発生(NoInputDataRow)" & ControlChars.CrLf _
                & ex.Message)
        End Try
    End Function

#Region "商品明細情報データグリッド操作関係処理"
    'セル値変更処理イベント
    Private Sub GcMultiRow1_CellEditedFormattedValueChanged(ByVal sender As System.Object, ByVal e As GrapeCity.Win.MultiRow.CellEditedFormattedValueChangedEventArgs) Handles GcMultiRow1.CellEditedFormattedValueChanged
        ' The grid is repainted only when CellDataChanged accepted the value.
        Try
            '値が変更されているか
            If Not Me.CellDataChanged(e.RowIndex, e.CellName) Then
                Exit Sub
            End If
            '再表示
            Me.GcMultiRow1.Refresh()                                '再描画
        Catch ex As Exception
            MsgBox("データの更新に失敗しました" & ControlChars.CrLf _
                    & ex.Message & ControlChars.CrLf _
                    & ex.StackTrace, MsgBoxStyle.Critical, Me.Text)
            Me.DialogResult = Windows.Forms.DialogResult.Abort
        End Try
    End Sub

    ''' <summary>
    ''' Writes the edited cell value back into the package DataRow. Combo cells store a code;
    ''' quantity text cells are validated, rounded and cross-calculated; other text cells are stored
    ''' as typed. It returns False when the value is refused or not yet complete.
    ''' </summary>
    Private Function CellDataChanged(ByVal RowIndex As Integer, ByVal CellName As String) As Boolean
        Try
            Dim intCol_No As Integer = 0        '列インデックス
            Dim strDBColName As String = String.Empty                                   'データベース項目名
            Dim intPre_Cell_Len As Integer = 0  '変換前桁数

            ' Relies on grid row order matching drPackInfo order, which holds because both come
            ' from the same sorted selection.
            Dim dr As DataRow = drPackInfo(RowIndex)
            Dim drDs As DataRow = Me.DataSet1.Tables(0).Rows(RowIndex)                  'データセットのDataRow

            If TypeOf Me.GcMultiRow1.CurrentCell Is GrapeCity.Win.MultiRow.ComboBoxCell Then  'コンボボックスの場合
                '**値更新処理
                intCol_No = GetIntegerItem(Replace(CellName, "Cbo_Cell", ""))
                strDBColName = scr.getDBColInfoFromColNo(Me.GRID_NAME, intCol_No, 1)

                Dim CellItem As Object = Me.GcMultiRow1.CurrentCell.EditedFormattedValue    '選択項目
                If Not (CellItem = Nothing) Then
                    ' A combo entry such as 01:Name stores 01; an empty selection stores DBNull.
                    Dim sgItemAry() As String = Split(CellItem, ":")                        '選択項目の文字列を":"区切りで配列にする
                    dr(strDBColName) = sgItemAry(0)                                         '配列の0番目をDBに登録する
                    ' AcceptChanges after each edit keeps the row in the Unchanged state, so no
                    ' edit shows up as pending change tracking.
                    dr.AcceptChanges()
                Else
                    dr(strDBColName) = DBNull.Value                                         '選択項目→DBに登録する
                    dr.AcceptChanges()
                End If

            ElseIf TypeOf Me.GcMultiRow1.CurrentCell Is GrapeCity.Win.MultiRow.TextBoxCell Then  'テキストボックスの場合
                '項目が編集されたとき、データソースを更新
                intCol_No = GetIntegerItem(Replace(CellName, "Txt_Cell", ""))
                strDBColName = scr.getDBColInfoFromColNo(Me.GRID_NAME, intCol_No, 1)
                ' Attribute 2 of the column definition marks quantity columns with the value 1 or
                ' 2.
                intPre_Cell_Len = GetIntegerItem(scr.getDBColInfoFromColNo(Me.GRID_NAME, intCol_No, 2))

                Dim CellItem As String = ""
                If Not IsDBNull(Me.GcMultiRow1.CurrentCell.EditedFormattedValue) Then
                    CellItem = Me.GcMultiRow1.CurrentCell.EditedFormattedValue              '選択項目
                End If

                If intPre_Cell_Len = 1 OrElse intPre_Cell_Len = 2 Then                  '数量情報項目時
                    ' A Nothing value is written as 0 in the grid's DataSet1 and then handled as
                    ' the text 0.
                    If CellItem Is Nothing Then
                        Dim strColumn As String = Me.GcMultiRow1.CurrentCell.DataField
                        Me.DataSet1.Tables(0).Rows(RowIndex).Item(strColumn) = 0
                        Me.DataSet1.Tables(0).AcceptChanges()
                        setMRDataGridStyle()
                        CellItem = "0"
                    End If
                    If Len(CellItem) > 0 Then
                        ' A lone dot is refused. A trailing dot returns False quietly, so a value
                        ' like 12. is not stored yet. Any minus sign is refused.
                        If Len(CellItem) = 1 AndAlso Mid(CellItem, 1, 1) = "." Then
                            MsgBox("入力された値は不正です", MsgBoxStyle.Exclamation, Me.Text)
                            Me.GcMultiRow1.CancelEdit()
                            Return False
                        End If

                        If Mid(CellItem, Len(CellItem), 1) = "." Then
                            Return False
                        End If

                        If InStr(CellItem, "-", CompareMethod.Text) > 0 Then
                            MsgBox("マイナスは入力できません", MsgBoxStyle.Exclamation, Me.Text)
                            Me.GcMultiRow1.CancelEdit()
                            Return False
                        End If
                    End If

                    ' Anything not numeric is refused and the edit is reverted.
                    If Not IsNumeric(CellItem) Then
                        MsgBox("許可されていない文字列が入力されました" & ControlChars.CrLf _
                                & "この項目は数値のみ入力できます", MsgBoxStyle.Exclamation, Me.Text)
                        Me.GcMultiRow1.CancelEdit()
                        Return False
                    End If

                    ' Only quantity columns reach the rounding and cross-calculation, followed by
                    ' a new total.
                    If Not AutoCalcQuant(dr, drDs, strDBColName, CellItem) Then        '自動計算処理
                        Return False
                    End If

                    AutoCalcTotalPackQuant()                                                '出荷荷姿数合計自動計算処理
                Else
                    dr(strDBColName) = CellItem                                             '値をDBに登録
                    dr.AcceptChanges()
                End If
            End If

            Me.blnDataChange = True

            Return True
        Catch ex As Exception
            ' After an exception the dialog is aborted and the function returns its default,
            ' False.
            MsgBox(ex.Message & ControlChars.CrLf _
                    & ex.StackTrace, MsgBoxStyle.Critical, Me.Text)
            Me.DialogResult = Windows.Forms.DialogResult.Abort
        End Try
    End Function

    ''' <summary>
    ''' When an edit ends as canceled, runs CellDataChanged again for that cell so the data matches
    ''' what the cell now shows, then repaints.
    ''' </summary>
    Private Sub EditCancel(ByVal sender As Object, ByVal e As GrapeCity.Win.MultiRow.CellEndEditEventArgs) Handles GcMultiRow1.CellEndEdit
        Try
            If e.EditCanceled Then
                'キャンセルされていた時、確定であった場合はデータの更新を行う.
                CellDataChanged(e.RowIndex, e.CellName)
                Me.GcMultiRow1.Refresh()
            End If

        Catch ex As Exception
            MsgBox("編集キャンセル処理失敗" & ControlChars.CrLf _
                    & ex.Message & ControlChars.CrLf _
                    & ex.StackTrace, MsgBoxStyle.Critical, Me.Text)
            Me.DialogResult = Windows.Forms.DialogResult.Abort
        End Try
    End Sub

    ''' <summary>
    ''' Rounds the edited quantity, stores it, then derives the paired column from the detail's
    ''' unit. Example with unit 12: a pack count of 3 gives a quantity of 36, and a quantity of 30
    ''' gives a pack count from 2.5 according to CASE_CALC_FRACTION.
    ''' </summary>
    Private Function AutoCalcQuant(ByVal dadr As DataRow, ByVal dsdr As DataRow, ByVal dbCol As String, ByVal objValue As Object) As Boolean
        Try
            Dim decValue As Decimal = 0     '入力値
            Dim packQuantCol As String = scr.getExtraValueNonErr("PACK_QUANT_COL")    '出荷荷姿数
            Dim pshipQuantCol As String = scr.getExtraValueNonErr("SHIP_QUANT_COL")   '出荷数量
            Dim unitCol As String = scr.getExtraValueNonErr("UNIT_COL")               '発注単位

            Dim quantPack As Decimal = 0                                '出荷数量自動計算用
            Dim unitPack As Decimal = 0                                 '出荷荷姿数自動計算用

            Dim intUNIT As Integer = _
                GetIntegerItem(Me.drDetail(unitCol))                    '出荷単位読込
            Dim decCALC_TYPE As Decimal = _
                GetIntegerItem(scr.getExtraValueNonErr("CASE_CALC_FRACTION"))   '端数処理種別読込

            decValue = GetDecimalItem(objValue, 0)                      '入力値出し
            Select Case dbCol                                           '端数処理
                Case pshipQuantCol                                      '出荷数量時
                    ' The quantity is rounded half away from zero to QUANT_ROUND_VALUE digits;
                    ' example with 1 digit: 1.25 becomes 1.3. The pack count is rounded to a whole
                    ' number.
                    decValue = GetDecRound(decValue, GetIntegerItem(scr.getExtraValue("QUANT_ROUND_VALUE")))    '設定桁数で四捨五入
                Case packQuantCol                                       '出荷荷姿数時
                    decValue = GetDecRound(decValue, 0)                 '整数四捨五入
            End Select

            dadr(dbCol) = decValue                                      'データセット変更
            dadr.AcceptChanges()                                        'データセットコミット

            '-----------------------------------------自動計算処理
            Select Case dbCol
                Case packQuantCol                                       '出荷荷姿数
                    If Not pshipQuantCol.Equals(String.Empty) Then      '出荷数量項目が有ればquantPack計算
                        quantPack = 0
                        ' A zero value or a zero unit gives 0 rather than dividing by the unit.
                        If Not decValue = 0 AndAlso Not intUNIT = 0 Then    '０以上なら数量計算　（０減し、０の場合）
                            quantPack = decValue * intUNIT
                            quantPack = calc.VerificationMaxValue(quantPack, info.MAX_QUANT)
                        Else
                            quantPack = 0
                        End If
                        ' Both the grid's DataSet1 row and the package row receive the derived
                        ' value, so the display and the data agree.
                        DataSetUpdate(dsdr, pshipQuantCol, quantPack)       'データソース設定処理
                        dadr(pshipQuantCol) = quantPack                     'データテーブル変更
                    End If

                Case pshipQuantCol                                      '出荷数量
                    If Not packQuantCol.Equals(String.Empty) Then       '出荷荷姿数項目が有ればunitPack計算
                        unitPack = 0
                        If Not decValue = 0 AndAlso Not intUNIT = 0 Then    '０以上なら数量計算　（０減し、０の場合）
                            ' With unit 12, a quantity of 30 gives a pack count of 3 under type 0,
                            ' 2 under type 1 and 3 under type 2.
                            unitPack = calcCase(decCALC_TYPE, decValue, intUNIT)
                            unitPack = calc.VerificationMaxValue(unitPack, info.MAX_UNIT_QUANT)
                        Else
                            unitPack = 0
                        End If
                        DataSetUpdate(dsdr, packQuantCol, unitPack)         'データソース設定処理
                        dadr(packQuantCol) = unitPack                       'データテーブル変更
                    End If
            End Select
            dadr.AcceptChanges()
            Return True

        Catch ex As Exception
            Throw New Exception("自動計算処理が失敗しました" & ControlChars.CrLf & ex.Message)
        End Try
    End Function

    ''' <summary>
    ''' Writes a value into the grid's DataSet1 row at the position scr reports for the bound
    ''' column. A returned 0 is treated as not bound, so position 0 is never written.
    ''' </summary>
    Private Sub DataSetUpdate(ByVal dsdr As DataRow, ByVal colName As String, ByVal value As Decimal)
        Try
            If scr.getGridDBColNoFromBindColName(Me.GRID_NAME, colName) = 0 Then
                Exit Sub
            End If
            dsdr(scr.getGridDBColNoFromBindColName(Me.GRID_NAME, colName)) = value

        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    '端数処理種別に応じたケース数算出
    Private Function calcCase(ByVal caseCalcType As Integer, ByVal quantValue As Decimal, ByVal unitValue As Decimal) As Decimal
        ' Divides the quantity by the unit and rounds by type: 0 rounds half away from zero, 1
        ' floors and 2 takes the ceiling. Any other type returns 0.
        Try
            Dim dec_Fig As Decimal = 0
            Dim dec_Case As Decimal = 0
            dec_Fig = quantValue / unitValue
            Select Case caseCalcType
                Case 0      '四捨五入
                    ' Adding half with the value's sign, then truncating, turns 2.5 into 3 and
                    ' -2.5 into -3.
                    dec_Case = Fix(CDbl(dec_Fig) + 0.5 * Math.Sign(dec_Fig))
                Case 1      '切り捨て
                    dec_Case = Math.Floor(dec_Fig)
                Case 2      '切り上げ
                    dec_Case = Math.Ceiling(dec_Fig)
            End Select
            Return dec_Case
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    '削除ボタン押下時の行削除処理呼び出し
    Private Sub GcMultiRow1_CellContentClick(ByVal sender As Object, ByVal e As GrapeCity.Win.MultiRow.CellEventArgs) Handles GcMultiRow1.CellContentClick
        ' Deletes a row when an enabled button in that row shows the BUTTON_1 setting's text.
        ' Header and footer cells are ignored, and the buttons disabled in delete mode never
        ' trigger it.
        Try
            Dim mr As GrapeCity.Win.MultiRow.GcMultiRow = CType(sender, GrapeCity.Win.MultiRow.GcMultiRow)

            If e.Scope <> GrapeCity.Win.MultiRow.CellScope.Row Then
                Return
            End If

            If TypeOf mr(e.RowIndex, e.CellIndex) Is GrapeCity.Win.MultiRow.ButtonCell Then
                If mr(e.RowIndex, e.CellIndex).Enabled Then
                    If mr(e.RowIndex, e.CellIndex).Value = scr.getExtraValue("BUTTON_1") Then
                        RowDelete(sender, e)
                    End If
                End If
            End If

        Catch ex As Exception
            MsgBox("画面処理に失敗しました" & ControlChars.CrLf _
                    & ex.Message & ControlChars.CrLf _
                    & ex.StackTrace, MsgBoxStyle.Critical, Me.Text)
            Me.DialogResult = Windows.Forms.DialogResult.Abort
        End Try
    End Sub

#End Region

#Region "商品明細情報データグリッド削除ボタン押下時削除処理"
    '引数は削除ボタンが押された行インデックスがあるCellイベントの引数を使用
    Private Sub RowDelete(ByVal sender As Object, ByVal e As GrapeCity.Win.MultiRow.CellEventArgs)
        ' Refuses to delete while another row has input errors. Otherwise it removes the row,
        ' selects again, renumbers the line numbers from 1, and refreshes the grid and the total.
        Try
            '押された行インデックスの行削除
            Dim dr As DataRow = drPackInfo(e.RowIndex)  '削除行Row
            ' Error keys start with the row index and a colon. Deleting row 2 passes a key like
            ' 2:cell, but a key starting with 1: stops the delete.
            For Each skey As String In CType(Me.GcMultiRow1.ValidateErrorCells, Hashtable).Keys
                If skey.Substring(0, CStr(e.RowIndex).Length + 1) <> CStr(e.RowIndex) & ":" Then
                    MsgBox("他行に入力エラーが存在します" & ControlChars.CrLf _
                            & "エラー修正後、削除してください", MsgBoxStyle.Exclamation, Me.Text)
                    Exit Sub                                            '削除行、他行エラーの場合は中止
                End If
            Next
            Me.dsPackInfo.Tables(0).Rows.Remove(dr)                     '荷姿情報行削除
            Me.dsPackInfo.AcceptChanges()                               '削除後に必ずＤａｔａＳｅｔをコミットする
            getTargetPackInfo()                                         '対象荷姿情報取得処理
            '行連番付替処理
            Dim intLINE_NO_LENGTH As Integer = GetIntegerItem(scr.getExtraValue("LINE_NO_LENGTH"))              '行連番最大桁数
            Dim intIdx As Integer = 1
            ' The rows are renumbered in sorted order; example: deleting the middle of 001, 002
            ' and 003 leaves 001 and 002.
            For Each dr_PackInfo As DataRow In drPackInfo               '行ソート後　行連番振り直し
                dr_PackInfo(colLineNo) = intIdx.ToString.PadLeft(intLINE_NO_LENGTH, "0"c)   '行連番取得
                intIdx += 1
            Next
            ' The stored errors are cleared because their row indexes no longer match after the
            ' delete.
            Me.GcMultiRow1.ValidateErrorCells.Clear()                   '行削除時、入力エラー情報削除
            setPackInfoShow()                                           '対象荷姿情報表示処理
            setMRDataGridStyle()                                        'データグリッドスタイル設定処理
            AutoCalcTotalPackQuant()                                    '出荷荷姿数合計自動計算処理
            Me.blnDataChange = True                                     'データ更新フラグセット

        Catch ex As Exception
            Throw New Exception("行削除処理にて例外エラー発生(RowDelete)" & ControlChars.CrLf _
                & ex.Message)
        End Try
    End Sub
#End Region

    '半角スペースチェック処理
    Private Function HalfSpaceCheck(ByVal strTraget As String) As Boolean
        ' True only when the text contains U+0020; an empty string is False, and full-width spaces
        ' are not detected.
        Try
            If strTraget.Equals(String.Empty) Then
                Return False
            ElseIf 0 <= strTraget.IndexOf(" ") Then
                Return True
            End If
            Return False
        Catch ex As Exception
            Throw New Exception("半角スペースチェック処理にて例外エラー発生：" & ControlChars.CrLf _
                                & ex.Message)
        End Try
    End Function

    'DBデータ変換関数群
    Private Function GetStringItem(ByVal obj As Object) As String
        ' Converts DBNull to an empty string; a Nothing value throws in ToString, and that error
        ' is also caught and returned as an empty string.
        Try
            If IsDBNull(obj) Then
                Return String.Empty
            Else
                Return obj.ToString()
            End If

        Catch ex As Exception
            Return String.Empty
        End Try
    End Function

    ''' <summary>
    ''' DBNull gives 0 whatever OverFlowDec is; text that does not parse gives OverFlowDec, and any
    ''' other error gives 0.
    ''' </summary>
    Private Function GetDecimalItem(ByVal obj As Object, Optional ByVal OverFlowDec As Decimal = 0) As Decimal
        Try
            Dim decWork As Decimal = 0
            If IsDBNull(obj) Then
                Return 0
            ElseIf Decimal.TryParse(obj, decWork) Then
                Return CType(decWork, Decimal)
            Else
                Return OverFlowDec              'オーバーフロー時はOverFlowDecを返却
            End If
        Catch ex As Exception
            Return 0
        End Try
    End Function

    ''' <summary>
    ''' DBNull and unparsable text both give 0; Integer.TryParse refuses decimals, so 12.5 also
    ''' gives 0.
    ''' </summary>
    Private Function GetIntegerItem(ByVal obj As Object) As Integer
        Try
            Dim intWork As Integer = 0
            If IsDBNull(obj) Then
                Return 0
            ElseIf Integer.TryParse(obj, intWork) Then
                Return CType(intWork, Integer)
            Else
                Return 0
            End If
        Catch ex As Exception
            Return 0
        End Try
    End Function

    ''' <summary>
    ''' Only text that Boolean.TryParse accepts (True or False) can give True; 1, yes or DBNull give
    ''' False.
    ''' </summary>
    Private Function GetBoolItem(ByVal obj As Object) As Boolean
        Try
            Dim boolWork As Boolean = False
            If IsDBNull(obj) Then
                Return False
            ElseIf Boolean.TryParse(obj, boolWork) Then
                Return CType(boolWork, Boolean)
            Else
                Return False
            End If
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Rounds half away from zero at the given number of digits using Double arithmetic. Examples
    ''' with 1 digit: 1.25 becomes 1.3 and -1.25 becomes -1.3.
    ''' </summary>
    Private Function GetDecRound(ByVal value As Decimal, ByVal digits As Integer) As Decimal
        Try
            Dim Work As Double = CType(Math.Pow(10, digits), Double)
            If value > 0 Then
                Return CType(Math.Floor(CType(value, Double) * Work + 0.5) / Work, Decimal)
            Else
                Return CType(Math.Ceiling(CType(value, Double) * Work - 0.5) / Work, Decimal)
            End If
        Catch ex As Exception
            Throw New Exception(ex.Message & ControlChars.CrLf _
             & ex.StackTrace)
        End Try
    End Function

#Region "ファンクションキー定義　プロパティの KeyPreview を True にしておく"

    ''' <summary>
    ''' F4 saves, F8 deletes all, F9 resets and F12 cancels; returning True consumes the key, and
    ''' every other key goes to the base class. KeyPreview is turned off while a handler runs and
    ''' back on in Finally.
    ''' </summary>
    Protected Overrides Function ProcessCmdKey(ByRef msg As System.Windows.Forms.Message, ByVal keyData As System.Windows.Forms.Keys) As Boolean
        Try
            Me.KeyPreview = False
            Select Case keyData
                Case Windows.Forms.Keys.F4
                    KEY_F4_Press()
                    Return True
                Case Windows.Forms.Keys.F8
                    KEY_F8_Press()
                    Return True
                Case Windows.Forms.Keys.F9
                    KEY_F9_Press()
                    Return True
                Case Windows.Forms.Keys.F12
                    KEY_F12_Press()
                    Return True

                Case Else
                    Return MyBase.ProcessCmdKey(msg, keyData)
            End Select
        Catch ex As Exception
            ' After an exception the function returns its default, False, so the key is not
            ' reported as handled.
            MsgBox("画面処理に失敗しました" & ControlChars.CrLf _
                    & ex.Message & ControlChars.CrLf _
                    & ex.StackTrace, MsgBoxStyle.Critical, Me.Text)
        Finally
            Me.KeyPreview = True
        End Try

    End Function

    ''' <summary>
    ''' Ignored in delete mode, matching the hidden save button.
    ''' </summary>
    Private Sub KEY_F4_Press()
        Try
            If Me.procMode = PROC_MODE_DELETE Then
                Exit Sub
            End If
            Call SaveAs()
        Catch ex As Exception
            MsgBox("保存処理にて例外エラー発生" & ControlChars.CrLf _
                & ex.Message, MsgBoxStyle.Critical, Me.Text)
            Me.DialogResult = Windows.Forms.DialogResult.Abort
        End Try
    End Sub

    ''' <summary>
    ''' Ignored in delete mode, matching the hidden all-delete button.
    ''' </summary>
    Private Sub KEY_F8_Press()
        Try
            If Me.procMode = PROC_MODE_DELETE Then
                Exit Sub
            End If
            Call AllDelete()
        Catch ex As Exception
            MsgBox("全削除処理にて例外エラー発生" & ControlChars.CrLf _
                & ex.Message, MsgBoxStyle.Critical, Me.Text)
            Me.DialogResult = Windows.Forms.DialogResult.Abort
        End Try
    End Sub

    ''' <summary>
    ''' Ignored in delete mode, matching the hidden reset button.
    ''' </summary>
    Private Sub KEY_F9_Press()
        Try
            If Me.procMode = PROC_MODE_DELETE Then
                Exit Sub
            End If
            Call initScreen()
        Catch ex As Exception
            MsgBox("取消処理にて例外エラー発生" & ControlChars.CrLf _
                & ex.Message, MsgBoxStyle.Critical, Me.Text)
            Me.DialogResult = Windows.Forms.DialogResult.Abort
        End Try
    End Sub

    ''' <summary>
    ''' Works in every mode; the Cancel result routes through OnClosing.
    ''' </summary>
    Private Sub KEY_F12_Press()
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
    End Sub

    ''' <summary>
    ''' When the grid cannot commit the typed value during an edit, the cell is set to DBNull
    ''' instead, and any error from that is swallowed.
    ''' </summary>
    Private Sub gcMultiRow1_DataError(ByVal sender As Object, ByVal e As GrapeCity.Win.MultiRow.DataErrorEventArgs) Handles GcMultiRow1.DataError
        Try
            If GcMultiRow1.IsCurrentCellInEditMode Then
                GcMultiRow1.SetValue(GcMultiRow1.CurrentCell.RowIndex, GcMultiRow1.CurrentCell.CellIndex, DBNull.Value)
            End If
        Catch ex As Exception
        End Try
    End Sub

#End Region

#End Region

End Class
