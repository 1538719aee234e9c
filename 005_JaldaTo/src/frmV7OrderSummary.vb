' A Windows Forms screen that searches summary rows for a from/to range picked in two combo boxes,
' shows them in a GrapeCity MultiRow grid, and prints or previews a report for the same range.
' Load reads the chain's screen XML for the grid's SQL ID and DB engine, then MakeInitDisplay
' creates the screen controller that every later handler uses. A search locks the conditions and
' binds rows into DataSet1 until Cancel swaps in an empty copy of the original schema. Toolbar
' buttons and F5/F6/F9/F12 reach the same routines, and opening and closing are both written to
' the operation history.
Imports System.ComponentModel
Imports System.Windows.Forms
Imports System.IO
Imports GrapeCity.Win.MultiRow

Public Class frmV7OrderSummary
    ''' <summary>
    ''' Session info handed in by the caller; supplies the chain and user codes, the XML directory,
    ''' the DB engine registry and the history writer.
    ''' </summary>
    Dim info As IT2ShareInfo.clsShareInfo
    ''' <summary>
    ''' Created in MakeInitDisplay; the search, print and cancel paths all depend on it, so they
    ''' assume the form loaded successfully.
    ''' </summary>
    Dim scr As IT2ScreenCtl.clsScreenCtl
    Dim MyDefaultTemplate As GrapeCity.Win.MultiRow.Template
    Dim DefTemplate As GrapeCity.Win.MultiRow.Template
    ''' <summary>
    ''' Base name of the screen XML; Load and MakeInitDisplay both append ".xml" and combine it with
    ''' the chain XML directory.
    ''' </summary>
    Dim DISPLAY_ID As String = "DISP_frmV7OrderSummary"
    Dim GRID_NAME As String = ""
    ''' <summary>
    ''' Schema-only copy of DataSet1 taken at load, used by Cancel to rebuild an empty grid source.
    ''' </summary>
    Dim dsDef As New DataSet
    ''' <summary>
    ''' Grid key looked up in the screen XML (upper-cased there) and passed to the controller for
    ''' binding.
    ''' </summary>
    Const MRDataGridName As String = "NEW_DATA_GRID"

    Dim ListWHash As IT2CommonLib.IT2EXHashTable
    ''' <summary>
    ''' Rows returned by the last query; set by getDBDataDataSet and reset to Nothing by Cancel.
    ''' </summary>
    Dim ListDataDataRowAry() As DataRow
    Dim strSQLID, strDBEname As String
    Dim dataDs As New DataSet
    Dim tmpDBEngine As IT2DBEngine.clsBaseEngine
    Dim SQLEdit As New IT2DBEngine.clsSQLEdit

    ''' <summary>
    ''' Name of the table the summary query fills inside dataDs.
    ''' </summary>
    Const DataTBName As String = "SummaryList"
    ''' <summary>
    ''' Keys passed to scr.getExtraValue to obtain the column names that receive the chain and user
    ''' codes in every query.
    ''' </summary>
    Const ex_CHAIN_CD_COL As String = "CHAIN_CD_column"
    Const ex_USER_CD_COL As String = "USER_CD_column"

    Public Sub New(ByRef paraInfo As IT2ShareInfo.clsShareInfo)
        '情報の連継
        MyBase.New()

        InitializeComponent()
        info = paraInfo

    End Sub
    ''' <summary>
    ''' 画面load時の処理
    ''' </summary>
    Private Sub frmV7OrderSummary_Load(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Load

        Try
            ' Clone copies structure only, so dsDef holds the empty grid schema before any search
            ' fills DataSet1.
            dsDef = DataSet1.Clone()

            '起動chainにて画面制御xmlを読込
            Dim xml As New IT2ScreenCtl.clsScreenXml(Path.Combine(info.DIR_CHAIN_XML, DISPLAY_ID & ".xml"))
            xml.readXML()
            strSQLID = xml.getGridDBSQLID(MRDataGridName.ToUpper)
            strDBEname = xml.getGridDBEngineName(MRDataGridName.ToUpper)

            ' Or evaluates both sides; if either value is missing the exception goes to the Catch
            ' below, which reports it and closes the form.
            If strSQLID = String.Empty Or strDBEname = String.Empty Then
                Throw New Exception("画面制御システムエラー[DBデータ取得][SQLID定義エラー]")
            End If
            '該当のDBENGINEクラスを取得
            tmpDBEngine = info.DBECTL.getEngine(strDBEname)

            MakeInitDisplay() 'Chain毎の表示設定
            xml = Nothing
        Catch ex As Exception
            MsgBox("画面の作成に失敗しました" & ControlChars.CrLf & ex.Message & ControlChars.CrLf & ex.StackTrace, MsgBoxStyle.ApplicationModal + MsgBoxStyle.Critical, Me.Text)
            Me.Close()
        End Try

    End Sub

    Private Sub MakeInitDisplay()

        Try

            scr = New IT2ScreenCtl.clsScreenCtl(info.DBECTL, info.CHAIN_CODE, info.USER_CODE)
            'フレックス画面の初期ロード
            scr.initScreen(Path.Combine(info.DIR_CHAIN_XML, DISPLAY_ID & ".xml"))
            Me.Text = scr.getMyTitle

            'DataGrid項目の設定
            'DataGridTemplateを作成

            DefTemplate = GcMultiRow1.Template.Clone
            ' DefTemplate is an independent copy, while MyDefaultTemplate is the grid's live
            ' template handed to setMultiRow.
            MyDefaultTemplate = GcMultiRow1.Template

            '初期状態は、検索条件の無効、サマリーデータグリッドの無効
            scr.setGroupBoxAllObjectProperty(Me.grpWhere, False)
            scr.setGroupBoxAllObjectProperty(Me.grpList, False)

            GRID_NAME = MRDataGridName
            ' Binds the grid to DataSet1's first table; the grid starts disabled until a search
            ' returns rows.
            scr.setMultiRow(Me.GcMultiRow1, MyDefaultTemplate, Me.DataSet1.Tables(0), GRID_NAME, String.Empty)

            setMRDataGridStyle()
            GcMultiRow1.Enabled = False

            'コンボボックスに要素追加
            scr.setComboBoxItem(String.Empty, cboWhere1, Nothing)

            If cboWhere1.TextMode = 2 Then
                cboWhere1.MySorted(1)
            End If

            'コンボボックスコピー
            If cboWhere2.Visible = True Then
                For i As Integer = 0 To cboWhere1.Items.Count - 1
                    'setに追加
                    cboWhere2.Items.Add(cboWhere1.Items(i))
                Next
            End If

            '操作履歴
            info.setProcHistory(Me.Text, "画面開始", 0)

        Catch ex As Exception
            'エラーは上で受ける
            Throw New Exception("画面初期化処理例外エラー(MakeInitDisplay)" & ControlChars.CrLf & ex.Message & ControlChars.CrLf & ex.StackTrace)
        End Try

    End Sub

    ''' <summary>
    ''' Toolbarボタン（閉じる）押下処理
    ''' </summary>
    Private Sub ToolBar4_ButtonClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles ToolBar4.ButtonClick
        Try
            Me.Close()
        Catch ex As Exception
            MsgBox("閉じる処理にて例外エラー発生" & ControlChars.CrLf & ex.Message, MsgBoxStyle.ApplicationModal + MsgBoxStyle.Critical, Me.Text)
        End Try
    End Sub

    ''' <summary>
    ''' Toolbarボタン（取消）押下処理
    ''' </summary>
    Private Sub ToolBar3_ButtonClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles ToolBar3.ButtonClick
        Try
            ProcCancelButton()
        Catch ex As Exception
            MsgBox("取消処理にて例外エラー発生" & ControlChars.CrLf & ex.Message, MsgBoxStyle.ApplicationModal + MsgBoxStyle.Critical, Me.Text)
        End Try
    End Sub

    ''' <summary>
    ''' Toolbarボタン（印刷、プレビュー）押下処理
    ''' </summary>
    Private Sub ToolBar1_2_ButtonClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles ToolBar1.ButtonClick, ToolBar2.ButtonClick
        Try

            ' Dispatch on the sender's name so one handler serves both buttons; 0 means print, 1
            ' means preview.
            Select Case sender.name
                Case ToolBar1.Name
                    printOut_List(0) '印刷
                Case ToolBar2.Name
                    printOut_List(1) 'プレビュー
                Case Else
                    Exit Sub
            End Select

        Catch ex As Exception
            MsgBox("印刷／プレビュー処理にて例外エラー発生" & ControlChars.CrLf & ex.Message, MsgBoxStyle.ApplicationModal + MsgBoxStyle.Critical, Me.Text)
        End Try
    End Sub

    ''' <summary>
    ''' 検索ボタンの押下処理
    ''' </summary>
    Private Sub btnWhere_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnWhere.Click
        Try


            'チェック
            If String.Concat(cboWhere1.Text, cboWhere2.Text).Trim = String.Empty Then
                MsgBox(lblWhere.Text & "を指定してください。", MsgBoxStyle.Exclamation, Me.Text)
                Exit Sub
            End If

            Dim WhereHash As New IT2CommonLib.IT2EXHashTable
            ' Turns the two combo values into range conditions in WhereHash.
            scr.setDBWhereHashWithComboBoxFromTo(cboWhere1, cboWhere1.Name, cboWhere2, cboWhere2.Name, WhereHash)

            Dim DataRow0 As DataRow = Nothing
            ' Fails the search early if the SQL definition for strSQLID cannot be built.
            If tmpDBEngine.makeDataRowSelect(DataRow0, strSQLID) = False Then
                Throw New Exception("画面制御システムエラー[DBデータ取得][" & tmpDBEngine.ERR_MSG & "]")
            End If

            '画面上部のサブルールのテキストボックスの値を取得
            scr.setDispCommonWhere(WhereHash, "")

            'データグリッドの連結処理
            getDBDataDataSet(MRDataGridName, WhereHash, dataDs)
            ListWHash = WhereHash 'Keyの保持

            ' With no rows the grid is emptied and the conditions stay enabled so the user can
            ' search again.
            If ListDataDataRowAry.Length = 0 Then
                DataSet1.Tables(0).Clear()
                MsgBox("該当データがありません", MsgBoxStyle.Information, Me.Text)

                Exit Sub
            End If

            scr.setGirdDataBind(MRDataGridName, DataSet1.Tables(0), ListDataDataRowAry, "")

            '初期状態を設定
            cboWhere1.Enabled = False
            cboWhere2.Enabled = False
            btnWhere.Enabled = False
            ' Styling runs after binding because it walks the bound rows by index.
            setMRDataGridStyle()
            GcMultiRow1.Enabled = True

        Catch ex As Exception
            MsgBox("画面処理に失敗しました" & ControlChars.CrLf & ex.Message & ControlChars.CrLf & ex.StackTrace, MsgBoxStyle.ApplicationModal + MsgBoxStyle.Critical, Me.Text)
        End Try
    End Sub

    ''' <summary>
    ''' DBにて該当する情報をデータセットに格納
    ''' </summary>
    Private Function getDBDataDataSet(ByVal strGridName As String, _
            ByVal WhereHash As IT2CommonLib.IT2EXHashTable, ByRef ds As DataSet) As Boolean

        '一覧データをDBから取得する
        Dim SqlStr As String = ""

        Try

            Dim cellHash As New IT2CommonLib.IT2EXHashTable

            Dim DataRow1 As DataRow = Nothing

            '該当のDBENGINEクラスを取得
            If tmpDBEngine.makeDataRowSelect(DataRow1, strSQLID) = False Then
                Throw New Exception("画面制御システムエラー[DBデータ取得][" & tmpDBEngine.ERR_MSG & "]")
            End If

            ' WhereHash is ByVal, so a hash created here is only used inside this call.
            If IsNothing(WhereHash) Then WhereHash = New IT2CommonLib.IT2EXHashTable

            '統一条件部分をセット
            WhereHash.Insert(scr.getExtraValue(ex_CHAIN_CD_COL), info.CHAIN_CODE, 0)
            WhereHash.Insert(scr.getExtraValue(ex_USER_CD_COL), info.USER_CODE, 1)

            SqlStr = SQLEdit.makeSQLSelect(DataRow1, WhereHash, cellHash, "")
            If SqlStr = String.Empty Then
                Throw New Exception("画面制御システムエラー[SQL作成失敗][" & tmpDBEngine.ERR_MSG & "]")
            End If
            ' On a second search dataDs already holds SummaryList, so a fresh DataSet is used and
            ' handed back through the ByRef parameter.
            If ds.Tables.Contains(DataTBName) Then
                ds = New DataSet
            End If

            If tmpDBEngine.getDataDataSet(ds, DataTBName, SqlStr) = False Then
                Throw New Exception("画面制御システムエラー[SQL実行失敗][" & tmpDBEngine.ERR_MSG & "]")
            End If

            ' Select() with no filter returns all rows in table order.
            ListDataDataRowAry = ds.Tables(DataTBName).Select()

        Catch ex As Exception
            Throw New Exception("画面制御システムエラー[DBデータ取得][" & ex.Message & "]")
        End Try

    End Function

    ''' <summary>
    ''' データグリッドのスタイルを検索された行数に合わせて設定する。
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub setMRDataGridStyle()
        Try
            Dim i As Integer
            i = 0


            Dim rowBorder As New Border
            rowBorder.Top = New Line(LineStyle.Double, Color.Blue) ' MultiRow.LineStyleの定数を直接設定
            rowBorder.Bottom = New Line(LineStyle.Double, Color.Blue)

            i = 0
            '項目設定を組む必要有
            If DataSet1.Tables("Table1").Rows.Count = 0 Then
                Exit Sub
            Else

                For Each temp_row As DataRow In DataSet1.Tables("Table1").Rows

                    GcMultiRow1.Rows(i).Border = rowBorder

                    i += 1
                Next
            End If
        Catch ex As Exception
            Throw New Exception("データグリッド表示設定処理にて例外エラー発生(setMRDataGridStyle)" & ControlChars.CrLf & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' 取消ボタンが押下されたときの処理
    ''' </summary>
    Private Sub ProcCancelButton()
        ' Detaches the grid before disposing DataSet1 so it never points at the disposed set, then
        ' rebinds to an empty clone of the saved schema.
        Try

            DataSet1.Dispose()
            DataSet1 = Nothing
            GcMultiRow1.DataSource = Nothing

            '初期化
            DataSet1 = dsDef.Clone

            GcMultiRow1.DataSource = DataSet1.Tables(0)
            'データセットクリア
            ListDataDataRowAry = Nothing
            ' Clears validation markers left on the grid from the previous results.
            GcMultiRow1.ValidateErrorCells.Clear()

            '初期状態を設定
            cboWhere1.Enabled = True
            cboWhere2.Enabled = True

            btnWhere.Enabled = True
            GcMultiRow1.Enabled = False

        Catch ex As Exception
            Throw New Exception("取消ボタン処理にて例外エラー発生(ProcCancelButton)" & ControlChars.CrLf & ex.Message)
        End Try
    End Sub
    '----------------------
    ' 印刷処理
    '----------------------
    Private Sub printOut_List(ByVal intType As Integer)
        Try

            Dim prtO As New SelsaRex.clsPrintOutProc(info)
            Dim RepID As String = scr.getExtraValue("SUMMARY_LIST_REPORT_ID")

            ' Disables the whole form during output; the Finally block re-enables it on every exit
            ' path, including the early Exit Sub returns.
            Enabled = False

            If String.Concat(cboWhere1.Text, cboWhere2.Text).Trim = String.Empty Then
                MsgBox(lblWhere.Text & "を指定してください。", MsgBoxStyle.Exclamation, Me.Text)

                Exit Sub
            End If
            Dim WhereHash As New IT2CommonLib.IT2EXHashTable
            scr.setDBWhereHashWithComboBoxFromTo(cboWhere1, cboWhere1.Name, cboWhere2, cboWhere2.Name, WhereHash)


            Dim dsPrint As New DataSet

            If prtO.initPrint(RepID) = False Then
                MsgBox("帳票出力に失敗しました" & vbCrLf & prtO.ERR_MSG, MsgBoxStyle.Exclamation, Me.Text)
                Exit Sub
            End If

            dsPrint = New DataSet
            If prtO.getDBdata(dsPrint, True, True, WhereHash) = False Then
                MsgBox("帳票出力に失敗しました" & vbCrLf & prtO.ERR_MSG, MsgBoxStyle.Exclamation, Me.Text)
                Exit Sub
            End If
            ' No data ends silently without a message or output.
            If dsPrint.Tables(0).Rows.Count = 0 Then
                Exit Sub
            End If
            If prtO.setXsdDsFromSimgleDs(dsPrint) = False Then
                MsgBox("帳票出力に失敗しました" & vbCrLf & prtO.ERR_MSG, MsgBoxStyle.Exclamation, Me.Text)
                Exit Sub
            End If

            Select Case intType
                Case 0
                    ' The first argument selects preview: False for printing, True for preview.
                    prtO.startPrintOut(False, True)
                Case 1
                    prtO.startPrintOut(True, True)
            End Select

            prtO = Nothing

            System.GC.Collect()

        Catch ex As Exception
            Throw New Exception("印刷・プレビュー処理に失敗しました：printOut_DetailsList" & ControlChars.CrLf & ex.Message)
        Finally
            Enabled = True
        End Try

    End Sub

    ''' <summary>
    ''' ファンクションキーの設定
    ''' </summary>
    ''' <param name="msg"></param>
    ''' <param name="keyData"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Protected Overrides Function ProcessCmdKey(ByRef msg As System.Windows.Forms.Message, ByVal keyData As System.Windows.Forms.Keys) As Boolean
        Try
            ' Key preview is switched off while a function key is handled and restored in Finally.
            Me.KeyPreview = False

            ' Handled keys return True so they are not processed further; other keys fall through
            ' to the base form.
            Select Case keyData
                Case Keys.F5    '印刷
                    printOut_List(0)
                    Return True
                Case Keys.F6    'プレビュー
                    printOut_List(1)
                    Return True
                Case Keys.F9    '取消
                    ProcCancelButton()
                    Return True
                Case Keys.F12   '閉じる処理
                    KEY_F12_Press()
                    Return True
            End Select

            Return MyBase.ProcessCmdKey(msg, keyData)

        Catch ex As Exception
            MsgBox("画面処理に失敗しました" & ControlChars.CrLf & ex.Message & ControlChars.CrLf & ex.StackTrace, MsgBoxStyle.ApplicationModal + MsgBoxStyle.Critical, Me.Text)
        Finally
            Me.KeyPreview = True
        End Try

    End Function

    ''' <summary>
    ''' F12 closes the form just like the close toolbar button, which also writes the closing
    ''' history entry.
    ''' </summary>
    Private Sub KEY_F12_Press()
        Me.Close()
    End Sub

    ''' <summary>
    ''' フォーム（自クラス画面）閉じる前に履歴に書く
    ''' </summary>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Protected Overrides Sub OnClosing(ByVal e As System.ComponentModel.CancelEventArgs)
        ' A failure to write the closing history is only reported; the form still closes.
        Try

            info.setProcHistory(Me.Text, "画面終了", 0)
        Catch
            MsgBox("画面終了履歴書き込みに失敗しました。", MsgBoxStyle.ApplicationModal + MsgBoxStyle.Critical, Me.Text)
        End Try
    End Sub

End Class
