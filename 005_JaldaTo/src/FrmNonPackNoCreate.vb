' Lets the user edit the package-number list of one packing index, whose rows live in the table
' held by NonPack.dsNonPackInfo. OnLoad builds the screen controller from its XML definition,
' fills both combo boxes, styles the grid and fills it from the shared rows with a matching
' packing index. Insert, update and delete change only the grid's own table and keep intCount and
' blnEditFlg current; delete also flags the matching shared row DEL. The confirm toolbar writes
' every grid row back as NEW or UPDATE, turns DEL into DELETE and closes, while the other toolbar
' rebuilds the grid from the shared rows.
Imports IT2ScreenCtl.clsScreenCtl
Imports IT2ShareInfo.clsShareInfo
Imports IT2DBctl.clsDBCtl
Imports IT2CommonLib.ClsFuncString
Imports IT2CommonLib.ClsCommon
Imports IT2CommonLib.IT2EXCcmbBox
Imports IT2CommonLib.IT2EXCtextBox
Imports IT2CommonLib.IT2EXCtxtFormat
Imports IT2CommonLib.IT2EXDataGridTextBoxColumn
Imports IT2CommonLib.IT2EXHashTable
Imports System.Windows.Forms
''' <summary>
''' All state is kept in form fields, and every method after MakeInitDisplay reads scr, which is
''' only created there.
''' </summary>
Public Class FrmNonPackNoCreate
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Base name of the screen definition file: MakeInitDisplay reads DISPLAY_ID &amp; ".xml", that
    ''' is "DISP_FrmNonPackNoCreate.xml", from the chain XML folder.
    ''' </summary>
    Dim DISPLAY_ID As String = "DISP_FrmNonPackNoCreate"
    Dim DISPLAY_NAME As String = "FrmNonPackNoCreate"

    Dim Info As IT2ShareInfo.clsShareInfo
    Dim scr As IT2ScreenCtl.clsScreenCtl
    ''' <summary>
    ''' Holds the shared state. Its date name, packing index and seller, branch and ship codes shape
    ''' every query, and its dsNonPackInfo table 0 is what SetGridData reads and what delete and
    ''' confirm write.
    ''' </summary>
    Dim NonPack As clsNonPack
    ''' <summary>
    ''' Source row for the delivery codes, names, kana and delivery date copied into each shared row
    ''' that confirm creates.
    ''' </summary>
    Dim ListDataRowAry As DataRow
    ''' <summary>
    ''' Only the item count of this list box is used, as the package count shown after a load.
    ''' </summary>
    Dim tempLstPackageNoList As ListBox

    ''' <summary>
    ''' Filled by the "dgdLIST" query in DataReadProc. The grid itself is built from
    ''' NonPack.dsNonPackInfo.
    ''' </summary>
    Dim dsPackageList As DataSet
    Dim cmnFunc As IT2CommonLib.ClsFuncDataSet
    ''' <summary>
    ''' Used both as the name of the grid's table in SetGridData and as the MappingName of the grid
    ''' style, so the column widths and headers apply only while the two agree.
    ''' </summary>
    Dim GRID_NAME As String = "MULTIUSER"

    ''' <summary>
    ''' True between the first and second click of the update button. While it is set, the grid,
    ''' insert and delete are disabled, and closing, reloading or confirming asks before discarding.
    ''' </summary>
    Dim blnSelectMode As Boolean
    ''' <summary>
    ''' Set after each successful insert, update or delete. Closing and reloading ask before
    ''' discarding these edits; confirm does not check it.
    ''' </summary>
    Dim blnEditFlg As Boolean = False
    ''' <summary>
    ''' Working row for confirm, which assigns a fresh shared-table row here for every grid row it
    ''' has to add.
    ''' </summary>
    Dim drSelectData As DataRow              '追加モード時の登録データ格納
    ''' <summary>
    ''' Number of rows in the grid's table. SetGridData sets it, insert and delete adjust it, and
    ''' confirm uses it as its loop bound, so it must stay equal to the row count.
    ''' </summary>
    Dim intCount As Integer = 0

    ''' <summary>
    ''' Values written to the EDIT_FLG column of shared rows: NEW and UPDATE on confirm, DEL on
    ''' delete, and DEL becomes DELETE on confirm.
    ''' </summary>
    Dim c_UPDATE As String = "UPDATE"
    Dim c_DELETE As String = "DELETE"
    Dim c_DEL As String = "DEL"
    Dim c_NEW As String = "NEW"

    ''' <summary>
    ''' Fills the header text boxes that DataReadProc and the combo queries later read as
    ''' conditions. The integer ship date is shown as its decimal digits in txtShipDate.
    ''' </summary>
    Public Sub New(ByRef paraInfo As IT2ShareInfo.clsShareInfo, ByRef paraNonpack As clsNonPack _
                   , ByVal paraListDataRowAry As DataRow, ByVal paraLstPackageNoList As ListBox _
                   , ByVal paraDirectDelv As String, ByVal paraFinalDelv As String _
                   , ByVal paraDelvService As String, ByVal paraKagotenaNo As String, ByVal paraShipDate As Integer)
        MyBase.New()

        'この呼び出しは Windows フォーム デザイナで必要です。
        InitializeComponent()

        Info = paraInfo
        NonPack = paraNonpack
        Me.txtDirectDelv.Text = paraDirectDelv
        Me.txtFinalDelv.Text = paraFinalDelv
        Me.txtDelvService.Text = paraDelvService
        Me.txtKagotenaNo.Text = paraKagotenaNo
        Me.txtShipDate.Text = paraShipDate
        Me.tempLstPackageNoList = paraLstPackageNoList
        Me.ListDataRowAry = paraListDataRowAry
    End Sub

    ''' <summary>
    ''' This constructor leaves Info, NonPack and ListDataRowAry as Nothing, and the methods that
    ''' OnLoad calls read them.
    ''' </summary>
    Public Sub New()
        MyBase.New()

        'この呼び出しは Windows フォーム デザイナで必要です。
        InitializeComponent()

    End Sub

#Region "　Form load　"
    ''' <summary>
    ''' The order matters here: scr must exist before the combos and the grid are built, and the
    ''' grid style must be added before DataReadProc binds the table it maps.
    ''' </summary>
    Protected Overrides Sub OnLoad(ByVal e As System.EventArgs)
        'コントロールの設定
        Call MakeInitDisplay()

        '開始基準日付の選択肢の中身設定
        Call MakeComboStartDate()

        '陳列スペースコードの中身設定
        Call MakeComboDispSpace()

        ' Adds a table style mapped to GRID_NAME, so the table bound by SetGridData shows with the
        ' configured headers and widths.
        Call SetMutiUseGridProperty()

        '梱包No.一覧の初期表示
        Call DataReadProc()

    End Sub
#End Region

#Region "　関数　"
    '------------------------------------------------------------------------------------
    '　機能：コントロールの初期設定
    '　引数：なし
    '　戻値：なし
    ' 作成： 2008/10/29
    '------------------------------------------------------------------------------------
    Private Sub MakeInitDisplay()
        ' Creates scr from Info's connection, chain and user, and loads the screen definition. It
        ' then applies OEM images when Info.SYSTEM_OEM_FLG is 1, sets the title, disables both
        ' group boxes' objects through scr, applies control properties, clears the inputs and logs
        ' the screen start.
        Try
            '画面制御クラスの構築
            scr = New IT2ScreenCtl.clsScreenCtl(Info.DBECTL, Info.CHAIN_CODE, Info.USER_CODE)
            ' The definition path is Info.DIR_CHAIN_XML joined with DISPLAY_ID plus ".xml". Every
            ' later scr.getExtraValue and bind-column lookup is resolved from this file.
            scr.initScreen(System.IO.Path.Combine(Info.DIR_CHAIN_XML, DISPLAY_ID & ".xml"))
            If Info.SYSTEM_OEM_FLG = 1 Then 'OEM配色に変更
                scr.setOEMProperty(Me.Icon, Me.BackgroundImage, Me.Panel1)
                toolbtnClose.ImageList = oemImageList
                ToolBarButton1.ImageIndex = 0
            End If


            'タイトルを設定
            Me.Text = scr.getMyTitle()

            'Serverから必要なコンボデータの取得
            scr.setGroupBoxAllObjectProperty(grpTarget, False)
            scr.setGroupBoxAllObjectProperty(grpPackage, False)

            'コントロールプロパティの設定
            Call PropertySet1()

            '空選択の選択肢を作成
            cboCampainStartDate.Text = String.Empty
            cboDispSpaceCD.Text = String.Empty

            'テキスト初期設定
            Call DispClear()

            'ログ出力:画面起動
            Info.setProcHistory(Me.Text, "画面開始", 0)

        Catch ex As Exception
            '予期しないエラーや不正な入力が発生した場合の動作を記述
            MsgBox("画面の作成に失敗しました" & vbCrLf & ex.Message & vbCrLf & ex.StackTrace, MsgBoxStyle.Exclamation, Me.Text)
            ' If any setup step throws, the message shows the exception text and stack trace, and
            ' the form is disposed.
            Me.Dispose()
        End Try
    End Sub

    '==============================================================================
    ' <メソッド名>
    '    DataReadProc
    '
    ' <機能>
    '    無し
    '
    ' <機能説明> 
    '    選択したデータを読込《明細データ（一覧）》《明細データ（各テキスト）》
    ' 
    ' <戻り値>
    '    無し
    '
    ' <メソッドをコールしているメソッドの名前一覧>
    '    OnLoad, ToolBar1_ButtonClick
    ' <該メソッドがコールしているメソッド>
    '    CodeListValue_String, SetGridData
    '
    ' <備考>
    '   
    '
    ' <履歴> 
    '    作成 : Tuesday, October 29, 2007
    '    修正 :
    '==============================================================================
    Private Sub DataReadProc()
        ' Builds a condition table from the processing date, the ship date, the final delivery
        ' code and whichever optional header fields are filled. It runs the "dgdLIST" query, then
        ' rebuilds the grid through SetGridData and shows the count from tempLstPackageNoList.
        Try
            '変数定義
            Dim recCount As Integer = 0
            Dim hstWhere As IT2CommonLib.IT2EXHashTable
            hstWhere = New IT2CommonLib.IT2EXHashTable

            '対象出荷日の条件
            '商品の場合は事業部マスタにセットされている締められた納品日
            If NonPack.sProc_Date_Name = scr.getExtraValue("FINL_DATE_NAME") Then
                ' The date column is chosen by comparing NonPack.sProc_Date_Name with the
                ' FINL_DATE_NAME value from the screen definition. On a match the final delivery
                ' date column is used; otherwise the corrected direct delivery date column is
                ' used.
                hstWhere.Add(scr.getExtraValue("NPFINL_DELV_DATE"), Int(NonPack.sProc_Date))
            Else
                hstWhere.Add(scr.getExtraValue("NPCORRECT_DIRCT_DELV_DATE"), Int(NonPack.sProc_Date))
            End If

            '対象出荷日
            scr.setDBWhereHashWithTextBox(txtShipDate, hstWhere, "")

            '売り場名の取得
            hstWhere.Add(scr.getSingleBindDBColumnName("txtFinalDelv"), CodeListValue_String(txtFinalDelv.Text))
            ' The final delivery code is always added, while the cage number, direct delivery and
            ' delivery service conditions are added only when their text is not empty.
            If txtKagotenaNo.Text <> String.Empty Then
                scr.setDBWhereHashWithTextBox(txtKagotenaNo, hstWhere, "")
            End If

            If txtDirectDelv.Text <> String.Empty Then
                hstWhere.Add(scr.getSingleBindDBColumnName("txtDirectDelv"), CodeListValue_String(txtDirectDelv.Text))
            End If

            If txtDelvService.Text <> String.Empty Then
                hstWhere.Add(scr.getSingleBindDBColumnName("txtDelvService"), CodeListValue_String(txtDelvService.Text))
            End If

            'ＤＢから照会
            scr.setSingleDBData("dgdLIST", hstWhere)
            scr.getSingleDBDataSet(dsPackageList, "dgdLIST")

            ' drSelectData takes the shape of the query table here but is never added to it;
            ' confirm assigns it a row of the shared table instead.
            drSelectData = dsPackageList.Tables(0).NewRow


            If IsNothing(dsPackageList.Tables(0).Select.Length) Then
                recCount = 0
            Else
                '梱包No.一覧のデータセット
                Call SetGridData()
                'データ件数のセット
                recCount = Me.tempLstPackageNoList.Items.Count
                ' The count shown comes from the list box passed to the constructor, not from the
                ' grid rows.
                Me.txtPackageCount.Text = recCount

            End If

        Catch ex As Exception
            MsgBox("画面の作成に失敗しました" & vbCrLf & ex.Message & vbCrLf & ex.StackTrace, MsgBoxStyle.Exclamation, Me.Text)
        End Try
    End Sub

    '------------------------------------------------------------------------------------
    '　機能：梱包No.一覧に検索データをセット
    '　引数：なし
    '　戻値：なし
    ' 作成： 2008/10/29
    '------------------------------------------------------------------------------------
    Private Function SetGridData() As Boolean
        ' Builds a fresh six-column string table named GRID_NAME, fills it with the shared rows of
        ' the current packing index and binds the grid to it. It returns False only after showing
        ' an error message.
        Dim dsWK As DataSet
        Dim tbl As DataTable

        Dim col As DataColumn
        Dim row As DataRow
        Dim key(1) As DataColumn

        Try
            dsWK = New DataSet("dsWK")
            tbl = New DataTable()
            cmnFunc = New IT2CommonLib.ClsFuncDataSet()

            'Gridオブジェクト名を設定
            tbl.TableName = GRID_NAME

            'key(0)
            col = New DataColumn()
            ' Each column takes its name from the screen definition, and the same keys are used as
            ' MappingName in SetMutiUseGridProperty and as cell names in insert and update.
            col.DataType = System.Type.GetType("System.String")
            col.ColumnName = scr.getExtraValue("PACKAGE_NO")
            tbl.Columns.Add(col)
            ' The package-number column is the primary key, so adding or renaming a row to a
            ' number already in the table raises the ConstraintException that insert and update
            ' catch.
            key(0) = col

            'col
            col = New DataColumn()
            col.DataType = System.Type.GetType("System.String")
            col.ColumnName = scr.getExtraValue("CAMPAIGN_START_DATE")
            tbl.Columns.Add(col)

            'col
            col = New DataColumn()
            col.DataType = System.Type.GetType("System.String")
            col.ColumnName = scr.getExtraValue("DISP_SPACE_CD")
            tbl.Columns.Add(col)

            'col
            col = New DataColumn()
            col.DataType = System.Type.GetType("System.String")
            col.ColumnName = scr.getExtraValue("DISP_SPACE_NAME")
            tbl.Columns.Add(col)

            'col
            col = New DataColumn()
            col.DataType = System.Type.GetType("System.String")
            col.ColumnName = scr.getExtraValue("DISP_SPACE_KANA")
            tbl.Columns.Add(col)

            'col
            col = New DataColumn()
            col.DataType = System.Type.GetType("System.String")
            col.ColumnName = scr.getExtraValue("OLDPACKAGE_NO")
            tbl.Columns.Add(col)

            'KEY設定
            tbl.PrimaryKey = key

            ''編集モードの場合一目した表示で重複OＫ
            If NonPack.sPacking_Index = String.Empty Then
                ' With no packing index, the grid is bound to the empty table and intCount keeps
                ' its current value, which is 0 on first load.
                dsWK.Tables.Add(tbl)
                dgdPackageList.SetDataBinding(dsWK, GRID_NAME)
                Return True
            End If

            ' The filter keeps rows whose EDIT_FLG is NULL or anything but 'DELETE', so rows
            ' flagged DEL by delete but not yet confirmed appear again after a reload. Rows are
            ' ordered by package number.
            Dim rowfind As DataRow() = NonPack.dsNonPackInfo.Tables(0).Select("(" & scr.getExtraValue("EDIT_FLG") & " is NULL or " & scr.getExtraValue("EDIT_FLG") & " <> 'DELETE') and " & scr.getExtraValue("NPPACKING_INDEX") & " = '" & NonPack.sPacking_Index & "'", scr.getExtraValue("PACKAGE_NO"))



            ' intCount starts at the number of matching shared rows, for example 3 when three
            ' shared rows match.
            intCount = rowfind.Length

            For intCnt As Integer = 0 To rowfind.Length - 1
                row = tbl.NewRow

                row(scr.getExtraValue("PACKAGE_NO")) = cmnFunc.DB2String(rowfind(intCnt)(scr.getExtraValue("PACKAGE_NO")))

                If rowfind(intCnt)(scr.getExtraValue("CAMPAIGN_START_DATE")) Is DBNull.Value Then
                    row(scr.getExtraValue("CAMPAIGN_START_DATE")) = String.Empty
                ElseIf rowfind(intCnt)(scr.getExtraValue("CAMPAIGN_START_DATE")) = 0 Then
                    row(scr.getExtraValue("CAMPAIGN_START_DATE")) = String.Empty
                Else
                    row(scr.getExtraValue("CAMPAIGN_START_DATE")) = cmnFunc.DB2String(rowfind(intCnt)(scr.getExtraValue("CAMPAIGN_START_DATE")))
                End If

                row(scr.getExtraValue("DISP_SPACE_CD")) = cmnFunc.DB2String(rowfind(intCnt)(scr.getExtraValue("DISP_SPACE_CD")))
                row(scr.getExtraValue("DISP_SPACE_NAME")) = cmnFunc.DB2String(rowfind(intCnt)(scr.getExtraValue("DISP_SPACE_NAME")))
                row(scr.getExtraValue("DISP_SPACE_KANA")) = cmnFunc.DB2String(rowfind(intCnt)(scr.getExtraValue("DISP_SPACE_KANA")))
                ' The hidden sixth column keeps the number under which the shared row was last
                ' stored. When OLD_PACKAGE_NO is null it falls back to the current package number,
                ' so a row read as P001 carries P001 here.
                If rowfind(intCnt)(scr.getExtraValue("OLD_PACKAGE_NO")) Is DBNull.Value Then
                    row(scr.getExtraValue("OLDPACKAGE_NO")) = cmnFunc.DB2String(rowfind(intCnt)(scr.getExtraValue("PACKAGE_NO")))
                Else
                    row(scr.getExtraValue("OLDPACKAGE_NO")) = cmnFunc.DB2String(rowfind(intCnt)(scr.getExtraValue("OLD_PACKAGE_NO")))
                End If


                tbl.Rows.Add(row)
            Next

            ' The table is added to the data set only after it is filled, and the grid is then
            ' bound by data set and table name.
            dsWK.Tables.Add(tbl)

            'データグリッドにデータセット
            dgdPackageList.SetDataBinding(dsWK, GRID_NAME)
            Return True

        Catch ex As Exception
            MsgBox("画面の作成に失敗しました" & vbCrLf & ex.Message & vbCrLf & ex.StackTrace, MsgBoxStyle.Exclamation, Me.Text)
            Return False
        End Try
    End Function

    'コードリストの値から、名称を削除する
    Private Function CodeListValue_String(ByVal tmpItem As String) As String
        ' Returns the code before the first colon: for "123:Store", tmpText is "Store" and
        ' removing ":Store" leaves "123". Text without a colon is returned unchanged, and an
        ' exception shows a message and returns an empty string.
        Try
            Dim tmppos As Integer
            Dim tmpValue As String
            Dim tmpText As String

            'コードリストより値取得
            tmppos = tmpItem.IndexOf(":")
            If tmppos <> -1 Then
                'コードリストの値取得
                tmpText = tmpItem.Substring(tmppos + 1)
                CodeListValue_String = tmpItem.Replace(":" & tmpText, "")
            Else
                Return tmpItem
            End If

        Catch ex As Exception
            MsgBox("画面の作成に失敗しました" & vbCrLf & ex.Message & vbCrLf & ex.StackTrace, MsgBoxStyle.Exclamation, Me.Text)
            Return String.Empty
        Finally
        End Try
    End Function
    'コードリストの値から、コードを削除する
    Private Function CodeListValue_String2(ByVal tmpItem As String) As String
        ' Returns the part after the first colon: for "123:Store", tmpValue is "123" and removing
        ' "123:" leaves "Store". Text without a colon is returned unchanged.
        Try
            Dim tmppos As Integer
            Dim tmpValue As String
            Dim tmpText As String

            'コードリストより値取得
            tmppos = tmpItem.IndexOf(":")
            If tmppos <> -1 Then
                'コードリストの値取得
                tmpValue = tmpItem.Substring(0, tmppos)
                CodeListValue_String2 = tmpItem.Replace(tmpValue & ":", "")
            Else
                Return tmpItem
            End If

        Catch ex As Exception
            MsgBox("画面の作成に失敗しました" & vbCrLf & ex.Message & vbCrLf & ex.StackTrace, MsgBoxStyle.Exclamation, Me.Text)
            Return String.Empty
        Finally
        End Try
    End Function

 
    '------------------------------------------------------------------------------------
    '　機能：「画面を閉じる」ボタンの処理
    '------------------------------------------------------------------------------------
    Private Sub toolbtnClose_ButtonClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles toolbtnClose.ButtonClick
        '----------------------------------------------------------------------------
        '① CloseEditCheck()で更新中かどうかのチェックを行う
        '----------------------------------------------------------------------------
        If CloseEditCheck() = True Then
            ' Both flags are cleared before Close so that the check in OnClosing passes without
            ' asking a second time.
            blnSelectMode = False
            blnEditFlg = False
            ''変更処理のキャンセル
            Me.Close()
        End If
    End Sub

    '------------------------------------------------------------------------------------
    '　機能：フォームが閉じるイベント
    '------------------------------------------------------------------------------------
    Protected Overrides Sub OnClosing(ByVal e As System.ComponentModel.CancelEventArgs)
        '入力内容チェック用の処理を呼ぶ
        If CloseEditCheck() = False Then
            '戻り値がFalseだったらFormは閉じない
            e.Cancel = True
        End If
    End Sub

    '------------------------------------------------------------------------------------
    '　機能：フォームが閉じた後のイベント
    '------------------------------------------------------------------------------------
    Protected Overrides Sub OnClosed(ByVal e As System.EventArgs)
        ' Disposes the form once it has closed, so the form cannot be shown again after closing.
        Me.Dispose()
    End Sub

    '------------------------------------------------------------------------------------
    '　機能：データの否選択時の編集中確認処理
    '        変更モード中で行選択した場合、更新されない旨の警告を表示する
    '------------------------------------------------------------------------------------
    Private Function DataNextEditCheck() As Boolean
        ' Checks only blnSelectMode, so confirm asks only when an update is half done; inserts and
        ' deletes already in the grid are about to be saved.
        Try
            If blnSelectMode = True Then
                If MsgBox("編集中です。編集中の情報を破棄してもよろしいですか？", _
                                    vbQuestion + vbYesNo, Me.Text) = MsgBoxResult.Yes Then
                    Return True
                Else
                    Return False
                End If
            Else
                Return True
            End If
        Catch ex As Exception

        End Try
    End Function

    '------------------------------------------------------------------------------------
    '　機能：Formを閉める前の編集中確認処理
    '        変更モード中でFormを閉めた場合、更新されない旨の警告を表示する
    '------------------------------------------------------------------------------------
    Private Function CloseEditCheck() As Boolean
        ' Asks when an update is in progress or any grid edit is unconfirmed. It returns True when
        ' nothing is pending or the user agrees to discard.
        Try
            If blnSelectMode = True Or blnEditFlg = True Then
                If MsgBox("編集中です。編集中の情報を破棄してもよろしいですか？", _
                                    vbQuestion + vbYesNo, Me.Text) = MsgBoxResult.Yes Then
                    Return True
                Else
                    Return False
                End If
            Else
                Return True
            End If
        Catch ex As Exception

        End Try
    End Function

#End Region

#Region "　コントロール・属性設定　"
    '------------------------------------------------------------------------------------
    '　機能：コントロールのプロパティ設定
    '　引数：なし
    '　戻値：なし
    ' 作成： 2008/10/29
    '------------------------------------------------------------------------------------
    Private Sub PropertySet1()
        '--------------------------------------------------------------------
        '■対象商品
        '--------------------------------------------------------------------

        scr.setSimpleObjectProperty(lblPackageCount)
        ' Applies the screen definition's properties to the count label and box, the three list
        ' buttons and the grid through scr.
        scr.setSimpleObjectProperty(lblPiece)

        scr.setSimpleObjectProperty(txtPackageCount)

        '--------------------------------------------------------------------
        '■共通
        '--------------------------------------------------------------------
        scr.setSimpleObjectProperty(btnInsert)
        scr.setSimpleObjectProperty(btnUpdate)
        scr.setSimpleObjectProperty(btnDelete)
        scr.setSimpleObjectProperty(dgdPackageList)

    End Sub

    '------------------------------------------------------------------------------------
    ' 機能；テキストのクリア
    '------------------------------------------------------------------------------------
    Private Sub DispClear()
        ' Also empties the package count, which DataReadProc refills when it loads rows.
        txtPackageNo.Text = String.Empty
        cboCampainStartDate.Text = String.Empty
        cboDispSpaceCD.Text = String.Empty
        txtDispSpaceName.Text = String.Empty
        txtDispSpaceKana.Text = String.Empty

        txtPackageCount.Text = String.Empty
    End Sub

    '------------------------------------------------------------------------------------
    ' 機能；一覧のクリック時
    '------------------------------------------------------------------------------------
    Private Sub dgdTrdCd_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles dgdPackageList.CurrentCellChanged
        ' Highlights the whole current row whenever the current cell moves, so the row that update
        ' and delete will use is visible.
        Dim nowRow As Integer = dgdPackageList.CurrentRowIndex
        dgdPackageList.Select(nowRow)
    End Sub

    '------------------------------------------------------------------------------------
    '　機能：梱包No.一覧追加の処理
    '------------------------------------------------------------------------------------
    Private Sub btnInsert_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnInsert.Click
        ' Validates the required inputs, then adds a row built from the inputs to the grid's
        ' table. The primary key rejects duplicate numbers; on success the count goes up and the
        ' inputs are reset.
        Try
            'ポイント： 一覧は画面を構成するGrid部とTextbox部の切り離し。Grid部はデータ保持クラスに差し込む。 
            '　　　　　Textbox部は画面用テーブルに差し込む
            '          画面表示は画面用テーブルだけ変更して表示へ。
            '　　　　　承認登録時にGridに偽装してデータ処理部へ渡す。

            '新規グリッド行を作成して値を代入

            ' Initialize DataRow.
            Dim dt As DataTable
            Dim i As Integer
            Dim drow As System.Data.DataRow

            ' The table comes from the data set that SetGridData bound, so this method requires a
            ' prior load.
            dt = CType(dgdPackageList.DataSource, System.Data.DataSet).Tables(GRID_NAME)

            '入力不備-----------------------------
            Dim ChkStr As ArrayList = scr.checkInputMustBe(grpPackage.Controls)
            ' checkInputMustBe returns one message per missing required input, and only the first
            ' is shown.
            If ChkStr.Count <> 0 Then
                MsgBox(ChkStr(0), MsgBoxStyle.Exclamation, Me.Text)
                txtPackageNo.Focus()
                Exit Sub
            End If
            '--------------------------------------

            drow = dt.NewRow

            drow(scr.getExtraValue("PACKAGE_NO")) = txtPackageNo.Text
            drow(scr.getExtraValue("CAMPAIGN_START_DATE")) = cboCampainStartDate.Text
            drow(scr.getExtraValue("DISP_SPACE_CD")) = cboDispSpaceCD.Text
            drow(scr.getExtraValue("DISP_SPACE_NAME")) = txtDispSpaceName.Text
            drow(scr.getExtraValue("DISP_SPACE_KANA")) = txtDispSpaceKana.Text
            ' A new row's original number equals its own number. Confirm finds no shared row with
            ' it and so adds a NEW row.
            drow(scr.getExtraValue("OLDPACKAGE_NO")) = txtPackageNo.Text
            
            'データテーブルにデータを追加　重複チェックは主キー制約で行う
            Try
            
                ' On a duplicate nothing is counted and the inputs keep their values, so the user
                ' can correct the number.
                ' Under Mono a read-only DataGrid moves to the first row of its empty table before
                ' it has that row, fails and can no longer move its current row, so the first row
                ' is added unbound.
                If dt.Rows.Count = 0 Then dgdPackageList.DataSource = Nothing
                dt.Rows.Add(drow)
                If dgdPackageList.DataSource Is Nothing Then dgdPackageList.SetDataBinding(dt.DataSet, GRID_NAME)

                '追加件数のカウントアップ
                intCount = intCount + 1
                ' The count shown follows intCount. For example, adding a row to a grid of 3 shows
                ' 4.
                txtPackageCount.Text = intCount

                blnEditFlg = True

                'テキストのクリア
                scr.initInputMustBe(grpPackage.Controls)
                '開始基準日付の選択肢をデフォルト設定
                If cboCampainStartDate.Items.Count = 2 Then
                    ' After the inputs are cleared, a combo holding exactly two entries gets its
                    ' second entry selected, as it was at load.
                    cboCampainStartDate.SelectedIndex = 1
                End If
                '陳列スペースコードの選択肢をデフォルト設定
                If cboDispSpaceCD.Items.Count = 2 Then
                    cboDispSpaceCD.SelectedIndex = 1
                End If

            Catch exp As System.Data.ConstraintException
                ' For example, with P001 and P002 in the grid, adding P002 lands here: the row is
                ' not added and intCount stays 2.
                MsgBox("梱包No.一覧に既に同一の梱包No.が存在します。" & vbCrLf & "追加対象データを確認して下さい", MsgBoxStyle.Exclamation, Me.Text)

            End Try

        Catch oExcept As Exception
            MsgBox("梱包No.一覧追加エラー：" & vbCrLf & oExcept.Message.ToString, MsgBoxStyle.Critical, Me.Text)
        End Try

    End Sub

    '------------------------------------------------------------------------------------
    '　機能：梱包No.一覧更新（データ選択）の処理
    '------------------------------------------------------------------------------------
    Private Sub btnUpdate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUpdate.Click
        ' A two-step button. The first click copies the current row into the inputs and locks the
        ' grid; the second writes the inputs back to that row and unlocks. The hidden original
        ' number is never changed, so confirm can still find the shared row after a rename.
        Try
            'ポイント： 一覧は画面を構成するGrid部とTextbox部の切り離し。Grid部はデータ保持クラスに差し込む。 
            '　　　　　Textbox部は画面用テーブルに差し込む
            '          画面表示は画面用テーブルだけ変更して表示へ。
            '　　　　　承認登録時にGridに偽装してデータ処理部へ渡す。

            'リスト内データの更新
            Dim rowIndex As Integer = 0
            Dim columnname As String() = New String(4) {}

            '一覧データの集合体を取得
            Dim dt As DataTable = CType(dgdPackageList.DataSource, System.Data.DataSet).Tables(GRID_NAME)

            '一覧に表示されるデータがなければ抜ける
            If dt.Rows.Count = 0 Then
                MsgBox("修正対象のデータが一覧にありません", MsgBoxStyle.Information, Me.Text)
                Exit Sub
            End If
            '選択されている行インデックス番号を取得
            rowIndex = dgdPackageList.CurrentRowIndex

            '----------------------------------------------------------------------------------
            If Not blnSelectMode Then
                '更新データ選択ボタンクリック時
                'Gridデータをテキストに移送
                '移送されるGridの行を保持しておく。

                'すべての入力不備チェックフラグの削除
                scr.initInputMustBe(grpPackage.Controls)

                'テキストに転記
                For i As Integer = 0 To dgdPackageList.VisibleColumnCount - 2
                    ' Cells are read by position, in the column order set in
                    ' SetMutiUseGridProperty. Null cells become empty text.
                    If IsDBNull(dgdPackageList(rowIndex, i)) Then
                        columnname(i) = ""
                    Else
                        columnname(i) = dgdPackageList(rowIndex, i)
                    End If
                Next
                txtPackageNo.Text = columnname(0)
                cboCampainStartDate.Text = columnname(1)
                cboDispSpaceCD.Text = columnname(2)
                txtDispSpaceName.Text = columnname(3)
                ' If setting the combo text above fires the display-space lookup, it runs before
                ' these two assignments, so the grid's name and kana are what remain shown.
                txtDispSpaceKana.Text = columnname(4)

                'Trd_Groupボタンの変更とGrid・ボタンの機能制限
                btnUpdate.Text = "変更データで更新"
                ' The grid and the other buttons stay disabled until the second click, so rowIndex
                ' still points at the copied row.
                dgdPackageList.Enabled = False
                btnInsert.Enabled = False
                btnDelete.Enabled = False

                'データ更新モードへ移行
                blnSelectMode = True

            Else
                'データ更新モード時
                '更新データ更新ボタンクリック時
                '入力不備-----------------------------
                Dim ChkStr As ArrayList = scr.checkInputMustBe(grpPackage.Controls)
                If ChkStr.Count <> 0 Then
                    MsgBox(ChkStr(0), MsgBoxStyle.Exclamation, Me.Text)
                    Me.Enabled = True
                    txtPackageNo.Focus()
                    Exit Sub
                End If
                '--------------------------------------
                '行分のデータを更新
                Try
                    ' The package number is written first and alone, so a duplicate stops the
                    ' update before any other column of the row has changed.
                    dt.Rows(rowIndex)(scr.getExtraValue("PACKAGE_NO")) = txtPackageNo.Text

                Catch exp As System.Data.ConstraintException

                    txtPackageNo.BackColor = System.Drawing.Color.Red

                    MsgBox("梱包No.一覧に既に同一の梱包No.が存在します。" & vbCrLf & "更新対象データを確認して下さい", MsgBoxStyle.Exclamation)
                    txtPackageNo.Focus()
                    Exit Sub
                End Try
                ' For example, renaming P001 to P009 leaves the hidden original as P001. Confirm
                ' then finds the shared row by P001 and stores P009 as its package number and P001
                ' as its original.
                dt.Rows(rowIndex)(scr.getExtraValue("CAMPAIGN_START_DATE")) = cboCampainStartDate.Text
                dt.Rows(rowIndex)(scr.getExtraValue("DISP_SPACE_CD")) = cboDispSpaceCD.Text
                dt.Rows(rowIndex)(scr.getExtraValue("DISP_SPACE_NAME")) = txtDispSpaceName.Text
                dt.Rows(rowIndex)(scr.getExtraValue("DISP_SPACE_KANA")) = txtDispSpaceKana.Text

                ' Accepting the row makes the grid table's changes final, and confirm later reads
                ' the grid cells, not row states.
                dt.Rows(rowIndex).AcceptChanges()

                'データ更新モードの制限解除
                blnSelectMode = False

                'Trd_Groupボタンの変更とGrid・ボタンの機能制限の制限解除
                btnUpdate.Text = "変更データを選択"
                dgdPackageList.Enabled = True
                btnInsert.Enabled = True
                btnDelete.Enabled = True



                'テキストのクリア
                scr.initInputMustBe(grpPackage.Controls)
                ' Marks the grid edited so that closing or reloading asks before the change is
                ' lost.
                blnEditFlg = True

                '開始基準日付の選択肢をデフォルト設定
                If cboCampainStartDate.Items.Count = 2 Then
                    cboCampainStartDate.SelectedIndex = 1
                End If
                '陳列スペースコードの選択肢をデフォルト設定
                If cboDispSpaceCD.Items.Count = 2 Then
                    cboDispSpaceCD.SelectedIndex = 1
                End If
            End If

            '----------------------------------------------------------------------------------

        Catch oExcept As Exception
            MsgBox("梱包No.一覧データの選択・更新でエラーがありました。" & vbCrLf & oExcept.Message.ToString & _
                  vbCrLf & oExcept.StackTrace.ToString, MsgBoxStyle.Critical, Me.Text)
        End Try

    End Sub

    '------------------------------------------------------------------------------------
    '　機能：梱包No.一覧データの削除、選択データの削除
    '------------------------------------------------------------------------------------
    Private Sub btnTrdListDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelete.Click
        ' Shows the current row in the locked inputs and asks for confirmation. On Yes it removes
        ' the row from the grid, lowers the count and flags the matching shared row DEL. The
        ' inputs are reset afterwards whatever the answer.
        Try

            'リスト内データの更新
            Dim rowIndex As Integer = 0
            Dim columnname As String() = New String(4) {}
            Dim i As Integer

            '一覧データの集合体を取得
            Dim dt As DataTable = CType(dgdPackageList.DataSource, System.Data.DataSet).Tables(GRID_NAME)

            '一覧に表示されるデータがなければ抜ける
            If dt.Rows.Count = 0 Then
                MsgBox("削除対象のデータが一覧にありません", MsgBoxStyle.Information, Me.Text)
                Exit Sub
            End If

            'Trd_Groupボタンの変更とGrid・ボタンの機能制限
            '入力不備-----------------------------
            scr.initInputMustBe(grpPackage.Controls)
            ' The input group stays disabled while the row is on display for confirmation, and it
            ' is re-enabled below in both outcomes.
            grpPackage.Enabled = False

            '選択されている行インデックス番号を取得
            rowIndex = dgdPackageList.CurrentRowIndex

            'Gridデータをテキストに移送
            '移送されるGridの行を保持しておく。

            'テキストに転記
            For i = 0 To dgdPackageList.VisibleColumnCount - 2
                If IsDBNull(dgdPackageList(rowIndex, i)) Then
                    columnname(i) = ""
                Else
                    columnname(i) = dgdPackageList(rowIndex, i)
                End If
            Next
            Me.txtPackageNo.Text = columnname(0)
            Me.cboCampainStartDate.Text = columnname(1)
            Me.cboDispSpaceCD.Text = columnname(2)
            Me.txtDispSpaceName.Text = columnname(3)
            Me.txtDispSpaceKana.Text = columnname(4)
            ' The hidden sixth column holds the number under which the shared row is stored, and
            ' it is read before the row is deleted.
            Dim oldPackageNo As String = CStr(dgdPackageList(rowIndex, 5))

            If MsgBox("下記対象データを梱包No.一覧リストから削除します。" & vbCrLf _
                              & "よろしいですか", MsgBoxStyle.Information + MsgBoxStyle.YesNo, Me.Text) = MsgBoxResult.Yes Then

                Try
                    '選択行を削除対象リストに該当行を移行して一覧から削除

                    ' Under Mono deleting the current last row leaves the position past the end,
                    ' and the grid can no longer move its current row, so the row above becomes
                    ' current.
                    If rowIndex > 0 And rowIndex = dt.Rows.Count - 1 Then dgdPackageList.CurrentRowIndex = rowIndex - 1
                    dt.Rows(rowIndex).Delete()
                    ' Accepting the changes removes the deleted row at once, so the following rows
                    ' move up one index.
                    dt.AcceptChanges()

                    '削除件数のカウントアップ
                    intCount = intCount - 1
                    ' For example, deleting one of 3 rows leaves intCount and the shown count at
                    ' 2, which keeps confirm's loop inside the grid.
                    txtPackageCount.Text = intCount

                    blnEditFlg = True

                    ' Finds the shared row by the hidden original package number of the selected
                    ' grid row, as the confirm button does, within this packing index. Only the first
                    ' match is flagged DEL.
                    Dim rowfind As DataRow() = NonPack.dsNonPackInfo.Tables(0).Select("(" & scr.getExtraValue("PACKAGE_NO") & " = '" & oldPackageNo & "' or " & scr.getExtraValue("OLDPACKAGE_NO") & " = '" & oldPackageNo & "') and " & scr.getExtraValue("NPPACKING_INDEX") & " = '" & NonPack.sPacking_Index & "'")
                    '商品一覧ヘのデータセットは行なわない
                    If rowfind.Length > 0 Then
                        rowfind(0)(scr.getExtraValue("EDIT_FLG")) = c_DEL
                    End If

                Catch ex As Exception
                    MsgBox("一覧からの削除に失敗しました:" & vbCrLf & ex.Message.ToString, MsgBoxStyle.Critical, Me.Text)
                End Try

            End If

            'Grid・ボタンの機能制限の制限解除
            grpPackage.Enabled = True

            '入力不備-----------------------------
            'テキストのクリア
            scr.initInputMustBe(grpPackage.Controls)
            '開始基準日付の選択肢をデフォルト設定
            If cboCampainStartDate.Items.Count = 2 Then
                ' The inputs are reset both after a delete and after a No answer, since they only
                ' held the row for display.
                cboCampainStartDate.SelectedIndex = 1
            End If
            '陳列スペースコードの選択肢をデフォルト設定
            If cboDispSpaceCD.Items.Count = 2 Then
                cboDispSpaceCD.SelectedIndex = 1
            End If

        Catch ex As Exception
            MsgBox("一覧からの削除に失敗しました" & vbCrLf & ex.Message & vbCrLf & ex.StackTrace, MsgBoxStyle.Exclamation, Me.Text)
        End Try
    End Sub

    '========================
    'データグリッドの初期設定

    '========================
    Private Sub SetMutiUseGridProperty()
        ' Defines the grid's six columns in a fixed order. Insert, update, delete and confirm all
        ' read cells by these positions: 0 package number, 1 campaign start date, 2 display space
        ' code, 3 name, 4 kana and 5 original package number.
        Dim GridStyle As DataGridTableStyle
        Dim GridTextBoxColumn1 As DataGridTextBoxColumn
        Dim GridTextBoxColumn2 As DataGridTextBoxColumn

        Dim GridTextBoxColumn3 As DataGridTextBoxColumn
        Dim GridTextBoxColumn4 As DataGridTextBoxColumn
        Dim GridTextBoxColumn5 As DataGridTextBoxColumn
        Dim GridTextBoxColumn6 As DataGridTextBoxColumn
        'データグリッドテーブルの作成
        GridStyle = New DataGridTableStyle
        GridStyle.MappingName = GRID_NAME

        'キャプションの設定
        dgdPackageList.CaptionText = "梱包No.一覧"

        'データグリッドカラムの作成

        GridTextBoxColumn1 = New DataGridTextBoxColumn
        GridTextBoxColumn2 = New DataGridTextBoxColumn

        GridTextBoxColumn3 = New DataGridTextBoxColumn
        GridTextBoxColumn4 = New DataGridTextBoxColumn
        GridTextBoxColumn5 = New DataGridTextBoxColumn
        GridTextBoxColumn6 = New DataGridTextBoxColumn

        'その他の設定
        GridStyle.ReadOnly = True 'データグリッドの読み取り専用
        ' The grid is read-only and unsortable, so a row's display position is its row index in
        ' the table, which update and delete rely on.
        GridStyle.AllowSorting = False 'データグリッドのソート不可

        '②一覧プロパティ
        '梱包No.

        GridTextBoxColumn1.MappingName = scr.getExtraValue("PACKAGE_NO")
        GridTextBoxColumn1.HeaderText = scr.getExtraValue("DCPACKAGE_NO")
        GridTextBoxColumn1.Width = 220

        GridTextBoxColumn2.MappingName = scr.getExtraValue("CAMPAIGN_START_DATE")
        GridTextBoxColumn2.HeaderText = scr.getExtraValue("DCCAMPAIGN_START_DATE")
        GridTextBoxColumn2.Width = 85

        GridTextBoxColumn3.MappingName = scr.getExtraValue("DISP_SPACE_CD")
        GridTextBoxColumn3.HeaderText = scr.getExtraValue("DCDISP_SPACE_CD")
        GridTextBoxColumn3.Width = 95

        GridTextBoxColumn4.MappingName = scr.getExtraValue("DISP_SPACE_NAME")
        GridTextBoxColumn4.HeaderText = scr.getExtraValue("DCDISP_SPACE_NAME")
        GridTextBoxColumn4.Width = 196

        GridTextBoxColumn5.MappingName = scr.getExtraValue("DISP_SPACE_KANA")
        GridTextBoxColumn5.HeaderText = scr.getExtraValue("DCDISP_SPACE_KANA")
        GridTextBoxColumn5.Width = 155

        GridTextBoxColumn6.MappingName = scr.getExtraValue("OLDPACKAGE_NO")
        GridTextBoxColumn6.HeaderText = scr.getExtraValue("DCOLDPACKAGE_NO")
        ' A width of 0 hides the original number from view, while its cell can still be read at
        ' index 5.
        GridTextBoxColumn6.Width = 0     '非表示

        'データグリッドカラムをセットする
        With GridStyle.GridColumnStyles
            .Add(GridTextBoxColumn1)
            .Add(GridTextBoxColumn2)
            .Add(GridTextBoxColumn3)
            .Add(GridTextBoxColumn4)
            .Add(GridTextBoxColumn5)
            .Add(GridTextBoxColumn6)
        End With

        'データグリッドテーブルをデータグリッドコントロールにセットする
        dgdPackageList.TableStyles.Add(GridStyle)
    End Sub

    '------------------------------------------------------------------------------------
    ' 機能； 開始基準日付の選択肢作成
    '------------------------------------------------------------------------------------
    Private Sub MakeComboStartDate()
        ' Queries the campaign start date choices for the same delivery, seller and ship
        ' conditions as the grid and fills the combo with them.
        Dim DataRowAry As DataRow()
        Try
            Dim hstWhere As New IT2CommonLib.IT2EXHashTable
            '前提条件-----------------------------------------------------------------------
            'キャンペン開始基準日付は、対象出荷日(=NonPack.sProc_Date)より大きくてかつ直近のもの

            '元の納品日dateを入れる
            If NonPack.sProc_Date_Name = scr.getExtraValue("FINL_DATE_NAME") Then
                hstWhere.Add(scr.getExtraValue("OLFINL_DELV_DATE"), Int(NonPack.sProc_Date))
            Else
                hstWhere.Add(scr.getExtraValue("OLCORRECT_DIRCT_DELV_DATE"), Int(NonPack.sProc_Date))
            End If

            If txtDirectDelv.Text <> String.Empty Then
                hstWhere.Add(scr.getExtraValue("DIRCT_DELV_CD"), CodeListValue_String(txtDirectDelv.Text))
            End If

            If txtFinalDelv.Text <> String.Empty Then
                hstWhere.Add(scr.getExtraValue("FINL_DELV_CD"), CodeListValue_String(txtFinalDelv.Text))
            End If

            If txtDelvService.Text <> String.Empty Then
                hstWhere.Add(scr.getExtraValue("DELV_SERVICE_CD"), CodeListValue_String(txtDelvService.Text))
            Else
                ' An empty delivery service is sent as DBNull rather than omitted, and the seller
                ' branch and ship code below are handled the same way.
                hstWhere.Add(scr.getExtraValue("DELV_SERVICE_CD"), DBNull.Value)
            End If

            'sellerコード
            hstWhere.Add(scr.getExtraValue("OLSELLER_CD"), NonPack.pSellerCd)

            'sellerブランチコード
            If NonPack.pSellerBranch <> String.Empty Then
                hstWhere.Add(scr.getExtraValue("OLSELLER_BRANCH_CD"), NonPack.pSellerBranch)
            Else
                hstWhere.Add(scr.getExtraValue("OLSELLER_BRANCH_CD"), DBNull.Value)
            End If

            'shipコード
            If NonPack.pShipCd <> String.Empty Then
                hstWhere.Add(scr.getExtraValue("OLSHIP_CD"), NonPack.pShipCd)
            Else
                hstWhere.Add(scr.getExtraValue("OLSHIP_CD"), DBNull.Value)
            End If

            ' The query is run by name and its rows go straight into the combo.
            scr.setSingleDBData("CBO_PACK_CAMPAIGN", hstWhere)
            scr.getSingleDBDataRowAry(DataRowAry, "CBO_PACK_CAMPAIGN")

            'コンボボックスに取得データを設定
            scr.setComboBoxItemFromDataRow(DataRowAry, cboCampainStartDate, False)
            '開始基準日付の選択肢をデフォルト設定
            If cboCampainStartDate.Items.Count = 2 Then
                cboCampainStartDate.SelectedIndex = 1
            End If

        Catch ex As Exception
            MsgBox("コンボボックスの作成に失敗しました" & vbCrLf & ex.Message & vbCrLf & ex.StackTrace, MsgBoxStyle.Exclamation, Me.Text)
        End Try
    End Sub

    '------------------------------------------------------------------------------------
    ' 機能； 陳列スペースコードコンボボックス作成
    '------------------------------------------------------------------------------------
    Private Sub MakeComboDispSpace()
        ' Builds the display-space code combo from the same conditions as the campaign dates, then
        ' attaches the handler that fills the name and kana.
        Dim DataRowAry As DataRow()
        Try
            Dim hstWhere As New IT2CommonLib.IT2EXHashTable

            '前提条件-----------------------------------------------------------------------
            'キャンペン開始基準日付は、対象出荷日(=NonPack.sProc_Date)より大きくてかつ直近のもの

            '元の納品日dateを入れる
            If NonPack.sProc_Date_Name = scr.getExtraValue("FINL_DATE_NAME") Then
                hstWhere.Add(scr.getExtraValue("OLFINL_DELV_DATE"), Int(NonPack.sProc_Date))
            Else
                hstWhere.Add(scr.getExtraValue("OLCORRECT_DIRCT_DELV_DATE"), Int(NonPack.sProc_Date))
            End If

            If txtDirectDelv.Text <> String.Empty Then
                hstWhere.Add(scr.getExtraValue("DIRCT_DELV_CD"), CodeListValue_String(txtDirectDelv.Text))
            End If

            If txtFinalDelv.Text <> String.Empty Then
                hstWhere.Add(scr.getExtraValue("FINL_DELV_CD"), CodeListValue_String(txtFinalDelv.Text))
            End If

            If txtDelvService.Text <> String.Empty Then
                hstWhere.Add(scr.getExtraValue("DELV_SERVICE_CD"), CodeListValue_String(txtDelvService.Text))
            Else
                hstWhere.Add(scr.getExtraValue("DELV_SERVICE_CD"), DBNull.Value)
            End If

            'sellerコード
            hstWhere.Add(scr.getExtraValue("OLSELLER_CD"), NonPack.pSellerCd)

            'sellerブランチコード
            If NonPack.pSellerBranch <> String.Empty Then
                hstWhere.Add(scr.getExtraValue("OLSELLER_BRANCH_CD"), NonPack.pSellerBranch)
            Else
                hstWhere.Add(scr.getExtraValue("OLSELLER_BRANCH_CD"), DBNull.Value)
            End If

            'shipコード
            If NonPack.pShipCd <> String.Empty Then
                hstWhere.Add(scr.getExtraValue("OLSHIP_CD"), NonPack.pShipCd)
            Else
                hstWhere.Add(scr.getExtraValue("OLSHIP_CD"), DBNull.Value)
            End If

            scr.setSingleDBData("CBO_PACK_DISPSPACE", hstWhere)
            scr.getSingleDBDataRowAry(DataRowAry, "CBO_PACK_DISPSPACE")

            'コンボボックスに取得データを設定
            scr.setComboBoxItemFromDataRow(DataRowAry, cboDispSpaceCD, False)

            '陳列スペースコードコンボボックスの変更イベント
            AddHandler cboDispSpaceCD.SelectedIndexChanged, AddressOf DispSpaceCdComboChanged

            '陳列スペースコードの選択肢をデフォルト設定
            If cboDispSpaceCD.Items.Count = 2 Then
                ' The change handler is attached just above, so this default selection already
                ' fills the name and kana. The handler is attached only here, and OnLoad runs this
                ' method once.
                cboDispSpaceCD.SelectedIndex = 1
            End If

        Catch ex As Exception
            MsgBox("コンボボックスの作成に失敗しました" & vbCrLf & ex.Message & vbCrLf & ex.StackTrace, MsgBoxStyle.Exclamation, Me.Text)
        End Try
    End Sub

    '------------------------------------------------------------------------------------
    ' 機能； 陳列スペースコードコンボボックス変更
    '------------------------------------------------------------------------------------
    Private Sub DispSpaceCdComboChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' Looks up the name and kana of the chosen display-space code under the same delivery,
        ' seller and ship conditions, and binds them into the two text boxes.
        Dim drw As DataRow
        Try
            Dim hstWhere As IT2CommonLib.IT2EXHashTable
            hstWhere = New IT2CommonLib.IT2EXHashTable

            '空または未選択の場合は処理しない
            If Me.cboDispSpaceCD.SelectedIndex < 0 Or Me.cboDispSpaceCD.Text.Trim = "" Then
                ' An empty or unselected code clears both name and kana instead of querying.
                Me.txtDispSpaceName.Text = String.Empty
                Me.txtDispSpaceKana.Text = String.Empty
                Exit Sub
            End If

            hstWhere.Add(scr.getSingleBindDBColumnName("cboDispSpaceCD"), Me.cboDispSpaceCD.Text)
            '元の納品日dateを入れる
            If NonPack.sProc_Date_Name = scr.getExtraValue("FINL_DATE_NAME") Then
                hstWhere.Add(scr.getExtraValue("OLFINL_DELV_DATE"), Int(NonPack.sProc_Date))
            Else
                hstWhere.Add(scr.getExtraValue("OLCORRECT_DIRCT_DELV_DATE"), Int(NonPack.sProc_Date))
            End If

            If txtDirectDelv.Text <> String.Empty Then
                hstWhere.Add(scr.getExtraValue("DIRCT_DELV_CD"), CodeListValue_String(txtDirectDelv.Text))
            End If

            If txtFinalDelv.Text <> String.Empty Then
                hstWhere.Add(scr.getExtraValue("FINL_DELV_CD"), CodeListValue_String(txtFinalDelv.Text))
            End If

            If txtDelvService.Text <> String.Empty Then
                hstWhere.Add(scr.getExtraValue("DELV_SERVICE_CD"), CodeListValue_String(txtDelvService.Text))
            Else
                hstWhere.Add(scr.getExtraValue("DELV_SERVICE_CD"), DBNull.Value)
            End If

            'sellerコード
            hstWhere.Add(scr.getExtraValue("OLSELLER_CD"), NonPack.pSellerCd)

            'sellerブランチコード
            If NonPack.pSellerBranch <> String.Empty Then
                hstWhere.Add(scr.getExtraValue("OLSELLER_BRANCH_CD"), NonPack.pSellerBranch)
            Else
                hstWhere.Add(scr.getExtraValue("OLSELLER_BRANCH_CD"), DBNull.Value)
            End If

            'shipコード
            If NonPack.pShipCd <> String.Empty Then
                hstWhere.Add(scr.getExtraValue("OLSHIP_CD"), NonPack.pShipCd)
            Else
                hstWhere.Add(scr.getExtraValue("OLSHIP_CD"), DBNull.Value)
            End If

            scr.setSingleDBData("CBO_PACK_DISPSPACENAME", hstWhere)
            ' Only row 0 of the result is bound, so when several rows match, the first one
            ' supplies the name and kana.
            scr.getSingleDBDataRow(drw, "CBO_PACK_DISPSPACENAME", 0)
            scr.setSingleObjectDataBind(Me.txtDispSpaceName.Name, Me.txtDispSpaceName, drw)
            scr.setSingleObjectDataBind(Me.txtDispSpaceKana.Name, Me.txtDispSpaceKana, drw)

        Catch ex As Exception
            MsgBox("画面の作成に失敗しました" & vbCrLf & ex.Message & vbCrLf & ex.StackTrace, MsgBoxStyle.Exclamation, Me.Text)
        Finally
        End Try
    End Sub

    ''' <summary>
    ''' Confirm. For each grid row it looks up the shared row by the hidden original number within
    ''' the packing index, updating it or adding a NEW row. It then turns every DEL flag into
    ''' DELETE, accepts the shared data set's changes and closes.
    ''' </summary>
    Private Sub ToolBar2_ButtonClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles ToolBar2.ButtonClick
        Try
            ' After this check, both flags are cleared so that the Close at the end passes
            ' OnClosing without a prompt.
            If DataNextEditCheck() = False Then Exit Sub

            blnSelectMode = False
            blnEditFlg = False

            Dim i As Integer
            ' The loop runs intCount times and reads cells by grid position, so intCount has to
            ' equal the grid's row count.
            For i = 0 To intCount - 1

                '■既存データの検索
                Dim rowfind As DataRow() = NonPack.dsNonPackInfo.Tables(0).Select("(" & scr.getExtraValue("PACKAGE_NO") & " = '" & _
                                                                                    dgdPackageList.Item(i, 5) & "' or " & _
                                                                                   scr.getExtraValue("OLDPACKAGE_NO") & " = '" & _
                                                                                   dgdPackageList.Item(i, 5) & "') and " & _
                                                                                   scr.getExtraValue("NPPACKING_INDEX") & " = '" & _
                                                                                   NonPack.sPacking_Index & "'")

                '■既存データは更新、無ければ追加
                If rowfind.Length = 1 Then
                    ' The shared row is updated only when exactly one row matches. No match, or
                    ' more than one, goes to the NEW branch below.
                    rowfind(0)(scr.getExtraValue("OLDPACKAGE_NO")) = dgdPackageList.Item(i, 5)
                    rowfind(0)(scr.getExtraValue("PACKAGE_NO")) = dgdPackageList.Item(i, 0)

                    ' An empty campaign date is stored as DBNull in an existing row, while in a
                    ' new row it is simply left unset.
                    If Not dgdPackageList.Item(i, 1) = String.Empty Then
                        rowfind(0)(scr.getExtraValue("CAMPAIGN_START_DATE")) = dgdPackageList.Item(i, 1)
                    Else
                        rowfind(0)(scr.getExtraValue("CAMPAIGN_START_DATE")) = DBNull.Value
                    End If
                    rowfind(0)(scr.getExtraValue("DISP_SPACE_CD")) = dgdPackageList.Item(i, 2)
                    rowfind(0)(scr.getExtraValue("DISP_SPACE_NAME")) = dgdPackageList.Item(i, 3)
                    rowfind(0)(scr.getExtraValue("DISP_SPACE_KANA")) = dgdPackageList.Item(i, 4)
                    ' A NULL flag becomes UPDATE, a NEW flag stays NEW, and any other flag,
                    ' including DEL, becomes UPDATE. So a number that was deleted and then
                    ' re-added is stored as an update of its old row.
                    If IsDBNull(rowfind(0)(scr.getExtraValue("EDIT_FLG"))) Then
                        rowfind(0)(scr.getExtraValue("EDIT_FLG")) = c_UPDATE
                    Else
                        If Not rowfind(0)(scr.getExtraValue("EDIT_FLG")) = c_NEW Then
                            rowfind(0)(scr.getExtraValue("EDIT_FLG")) = c_UPDATE
                        End If
                    End If
                Else
                    ' A new row carries the packing index, the seller, ship and contact data from
                    ' NonPack, the chain and user codes from Info, and the delivery fields from
                    ' ListDataRowAry.
                    drSelectData = NonPack.dsNonPackInfo.Tables(0).NewRow
                    drSelectData(scr.getExtraValue("EDIT_FLG")) = c_NEW
                    drSelectData(scr.getExtraValue("NPPACKING_INDEX")) = NonPack.sPacking_Index
                    drSelectData(scr.getExtraValue("PACKAGE_NO")) = dgdPackageList.Item(i, 0)
                    ' Both the package number and the original number are set to the grid number,
                    ' so a later edit of this row can find it by that original.
                    drSelectData(scr.getExtraValue("OLDPACKAGE_NO")) = dgdPackageList.Item(i, 0)
                   
                    If Not dgdPackageList.Item(i, 1) = String.Empty Then
                        drSelectData(scr.getExtraValue("CAMPAIGN_START_DATE")) = dgdPackageList.Item(i, 1)
                    End If
                    drSelectData(scr.getExtraValue("DISP_SPACE_CD")) = dgdPackageList.Item(i, 2)
                    drSelectData(scr.getExtraValue("DISP_SPACE_NAME")) = dgdPackageList.Item(i, 3)
                    drSelectData(scr.getExtraValue("DISP_SPACE_KANA")) = dgdPackageList.Item(i, 4)
                    drSelectData(scr.getExtraValue("SELLER_CD")) = NonPack.pSellerCd
                    drSelectData(scr.getExtraValue("SELLER_BRANCH")) = NonPack.pSellerBranch
                    drSelectData(scr.getExtraValue("SHIP_CD")) = NonPack.pShipCd


                    drSelectData(scr.getExtraValue("PERSON")) = NonPack.pPerson
                    drSelectData(scr.getExtraValue("PERSON_KANA")) = NonPack.pPersonKana
                    drSelectData(scr.getExtraValue("TEL")) = NonPack.pTel
                    drSelectData(scr.getExtraValue("FAX")) = NonPack.pFAX


                    drSelectData(scr.getExtraValue("CHAIN_CD")) = Info.CHAIN_CODE
                    drSelectData(scr.getExtraValue("CLAIM_CD")) = Info.USER_CODE
                    drSelectData(scr.getExtraValue("BUYER_CD")) = Info.CHAIN_CODE

                    drSelectData(scr.getExtraValue("DIRCT_DELV_KANA")) = ListDataRowAry.Item(scr.getExtraValue("OLDIRCT_DELV_KANA"))
                    drSelectData(scr.getSingleBindDBColumnName("txtDirectDelv")) = ListDataRowAry.Item(scr.getExtraValue("DIRCT_DELV_CD"))
                    drSelectData(scr.getExtraValue("DIRCT_DELV_NAME")) = ListDataRowAry.Item(scr.getExtraValue("OLDIRCT_DELV_NAME"))

                    drSelectData(scr.getExtraValue("FINL_DELV_KANA")) = ListDataRowAry.Item(scr.getExtraValue("OLFINL_DELV_KANA"))
                    drSelectData(scr.getSingleBindDBColumnName("txtFinalDelv")) = ListDataRowAry.Item(scr.getExtraValue("OLFINL_DELV_CD"))
                    drSelectData(scr.getExtraValue("FINL_DELV_NAME")) = ListDataRowAry.Item(scr.getExtraValue("OLFINL_DELV_NAME"))
                    ' The delivery date column is chosen by the same date-name comparison used for
                    ' the queries.
                    If NonPack.sProc_Date_Name = scr.getExtraValue("FINL_DATE_NAME") Then
                        drSelectData(scr.getExtraValue("NPFINL_DELV_DATE")) = ListDataRowAry.Item(scr.getExtraValue("OLFINL_DELV_DATE"))
                    Else
                        drSelectData(scr.getExtraValue("CORRECT_DIRCT_DELV_DATE")) = ListDataRowAry.Item(scr.getExtraValue("OLCORRECT_DIRCT_DELV_DATE"))
                    End If
                    drSelectData(scr.getSingleBindDBColumnName("txtDelvService")) = ListDataRowAry.Item(scr.getExtraValue("OLDELV_SERVICE_CD"))

                    NonPack.dsNonPackInfo.Tables(0).Rows.Add(drSelectData)
                End If
            Next

            '■削除データの状態を変更（delはDBの不整合対策であり不要）
            Dim rowfind2 As DataRow() = NonPack.dsNonPackInfo.Tables(0).Select(scr.getExtraValue("EDIT_FLG") & " = 'DEL'")

            ' Only rows still flagged DEL at this point are changed. Deleted rows that were
            ' re-added were already set to UPDATE by the loop.
            For i2 As Integer = 0 To rowfind2.Length - 1
                rowfind2(i2)(scr.getExtraValue("EDIT_FLG")) = c_DELETE
            Next

            '最終的にGridを信頼
            NonPack.dsNonPackInfo.AcceptChanges()


            ' The shared data now holds the confirmed rows, and closing hands control back with
            ' NonPack updated.
            Me.Close()

        Catch ex As Exception
            MsgBox("確定処理に失敗しました" & vbCrLf & ex.Message & vbCrLf & ex.StackTrace, MsgBoxStyle.Exclamation, Me.Text)
            Exit Sub
        End Try
    End Sub

    ''' <summary>
    ''' Reload. After asking about unconfirmed edits it leaves update mode, unlocks the grid and
    ''' buttons, resets the count and inputs, and rebuilds the grid through DataReadProc.
    ''' </summary>
    Private Sub ToolBar1_ButtonClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles ToolBar1.ButtonClick
        If CloseEditCheck() = False Then Exit Sub

        'すべての入力不備チェックフラグの削除
        scr.initInputMustBe(grpPackage.Controls)

        blnSelectMode = False
        blnEditFlg = False

        btnUpdate.Text = "変更データを選択"
        dgdPackageList.Enabled = True
        btnInsert.Enabled = True
        btnDelete.Enabled = True

        ' Resetting intCount here is followed by SetGridData, which sets it again from the shared
        ' rows whenever a packing index is set.
        intCount = 0
        Call DispClear()
        ' The grid is rebuilt from the shared data, so grid edits not yet confirmed are dropped.
        ' Mono's DataGrid keeps its selected row over the next table it shows and fails on it when
        ' that table is shorter, so the current row is unselected while it is still shown.
        If dgdPackageList.DataSource IsNot Nothing AndAlso CType(dgdPackageList.DataSource, DataSet).Tables(GRID_NAME).Rows.Count > 0 Then dgdPackageList.UnSelect(dgdPackageList.CurrentRowIndex)
        Call DataReadProc()

        '開始基準日付の選択肢をデフォルト設定
        If cboCampainStartDate.Items.Count = 2 Then
            ' DataReadProc does not touch the combos, so their default entries are selected again
            ' here after the inputs were cleared.
            cboCampainStartDate.SelectedIndex = 1
        End If
        '陳列コードの選択肢をデフォルト設定
        If cboDispSpaceCD.Items.Count = 2 Then
            cboDispSpaceCD.SelectedIndex = 1
        End If
    End Sub
#End Region

End Class
