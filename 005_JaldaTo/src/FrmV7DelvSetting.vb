' A Windows Forms screen that changes, in one update, the direct delivery destination on shipping
' data for a chosen final delivery date. OnLoad builds the screen controller from a screen XML
' file in the chain directory, fills and orders the two combo boxes, and records the screen start.
' The register toolbar button or F4 runs SaveAs, which checks both selections and asks for
' confirmation. It then calls DelvUpdate, which looks up two destination values in a master table
' through getRecieverData and runs one UPDATE inside a transaction. Every later method reads
' table, column and engine names through scr, so all of them depend on OnLoad having created it.
Imports IT2ShareInfo.clsShareInfo
Imports IT2logger
Imports IT2DBEngine

Public Class FrmV7DelvSetting
	Inherits System.Windows.Forms.Form

#Region "共通業務アプリ初期設定"

	Private log As IT2logger.clsLogger
	Private info As IT2ShareInfo.clsShareInfo
	Private dbeCtl As IT2DBEngine.clsDBEngineCtl
	''' <summary>
	''' Created in OnLoad; SaveAs, DelvUpdate and getRecieverData read their configuration through
	''' it.
	''' </summary>
	Private scr As IT2ScreenCtl.clsScreenCtl

	'画面用（必ず設定してください）
	Private Const DISPLAY_ID = "DISP_" & "FrmV7DelvSetting"
	''' <summary>
	''' Holds a fixed caption until OnLoad replaces it with the window title, so a failure before
	''' the title is read still shows a captioned message.
	''' </summary>
	Private DISPLAY_NAME As String = "DelvSetting"
	Private Const CLASS_ID As String = "JaldaTo"

#End Region

#Region "変数定義"
    Private GnXml As IT2CommonLib.clsGeneralXml
#End Region

#Region "コンストラクタ"
	''' <summary>
	''' The shared info object supplies the DB engine control, chain and user codes, the XML
	''' directory and the history log used throughout the form.
	''' </summary>
	Public Sub New(ByRef paraInfo As IT2ShareInfo.clsShareInfo)
		InitializeComponent()
		info = paraInfo
		log = New IT2logger.clsLogger(CLASS_ID)
	End Sub
#End Region
    ''' <summary>
    ''' Order matters here: the screen XML must be loaded before the title and control properties
    ''' are read, and the combos must be filled before cboSortSet reads their TextMode.
    ''' </summary>
    Protected Overrides Sub OnLoad(ByVal e As System.EventArgs)
        Try
            '------------初期処理ルーチン（起動時に画面設定ファイルを考慮）------------
            scr = New IT2ScreenCtl.clsScreenCtl(info.DBECTL, info.CHAIN_CODE, info.USER_CODE)
            '画面操作スクリーン制御のロード（画面XMLを読み込む、更にユーザー設定ファイルも適用）
            scr.initScreen(IO.Path.Combine(info.DIR_CHAIN_XML, DISPLAY_ID & ".xml"))

            'タイトルバーに文字を設定（デフォルト値の初期設定をする）
            Me.Text = scr.getMyTitle()
            ' The caption for the catch block below now follows the title taken from the screen
            ' XML.
            DISPLAY_NAME = Me.Text

            scr.setSimpleObjectProperty(Me.cboFinlDate)     '単純コントロール群へのデータ設定
            scr.setSimpleObjectProperty(Me.cboDelvSet)      '単純コントロール群へのデータ設定
            scr.setSimpleObjectProperty(Me.Label1)          '単純コントロール群へのデータ設定
            scr.setSimpleObjectProperty(Me.Label2)          '単純コントロール群へのデータ設定

            ' Fills the items from the screen configuration; SaveAs later reads the selected text
            ' of these combos.
            scr.setComboBoxItem(Me.cboFinlDate, Nothing)  'コンボボックス項目の設定
            scr.setComboBoxItem(Me.cboDelvSet, Nothing)   'コンボボックス項目の設定

            '各コンボボックスの並び順制御
            Call cboSortSet()

            ' The last argument is 0 on this normal path and 9 on the failure path below.
            info.setProcHistory(Me.Text, "画面開始", 0)
        Catch ex As Exception
            MsgBox("画面の作成に失敗しました" & vbNewLine & ex.Message & vbNewLine & ex.StackTrace, MsgBoxStyle.Exclamation, DISPLAY_NAME)
            info.setProcHistory(Me.Text, "画面開始に失敗：" & ex.Message, 9)
            ' Disposes the form so a partly built screen is not left open after the error message.
            Me.Dispose()
        End Try
    End Sub
    '--------------------------------------------------------------------------
    '［機能］各項目の並び順制御
    '--------------------------------------------------------------------------
    Private Sub cboSortSet()
        Try
            If Me.cboFinlDate.TextMode = IT2CommonLib.TYPE_cmbBoxTextMode.No_Text Then
                'コードのみはコード順
                Me.cboFinlDate.MySorted(1)
            Else
                '名称ありと名称のみは名称順
                Me.cboFinlDate.MySorted(0)
            End If
            If Me.cboDelvSet.TextMode = IT2CommonLib.TYPE_cmbBoxTextMode.No_Text Then
                'コードのみはコード順
                Me.cboDelvSet.MySorted(1)
            Else
                '名称ありと名称のみは名称順
                Me.cboDelvSet.MySorted(0)
            End If

        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    ' ツールバー制御(登録ボタン押下)
    Private Sub toolbtnRec_ButtonClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles toolbtnRec.ButtonClick
        Try
            ' Errors from SaveAs and DelvUpdate end here and are shown; the F4 path catches them
            ' in ProcessCmdKey instead.
            Call SaveAs()
        Catch ex As Exception
            MsgBox(ex.Message & vbNewLine & ex.StackTrace, vbCritical, Me.Text)
        End Try
    End Sub
    '--------------------------------------------------------------------------
    '［機能］直接納品先を一括変更する
    '--------------------------------------------------------------------------
    Private Sub SaveAs()
        Try
            ' A blank or whitespace-only selection stops before any database work and moves focus
            ' to the combo that needs a value.
            If Me.cboFinlDate.Text.Trim = String.Empty Then
                MsgBox("変更対象の最終納品日を選択してください", MsgBoxStyle.Exclamation, Me.Text)
                Me.cboFinlDate.Focus()
                Exit Sub
            End If
            If Me.cboDelvSet.Text.Trim = String.Empty Then
                MsgBox("直接納品先を選択してください", MsgBoxStyle.Exclamation, Me.Text)
                Me.cboDelvSet.Focus()
                Exit Sub
            End If

            ' Any answer other than Yes leaves the data untouched; a False result from DelvUpdate
            ' shows the failure message.
            If MsgBox("出荷データの直接納品先を『" & Me.cboDelvSet.Text & "』に一括変更してもよろしいですか？", MsgBoxStyle.Question + MsgBoxStyle.YesNo, Me.Text) = MsgBoxResult.Yes Then
                '更新SQLｽﾀｰﾄ
                If DelvUpdate() = True Then
                    MsgBox("一括更新処理が終了しました", MsgBoxStyle.Information, Me.Text)
                Else
                    MsgBox("一括更新処理に失敗しました", MsgBoxStyle.Exclamation, Me.Text)
                End If
            End If
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' Builds a WHERE hash and a column-value hash from screen configuration and the two combo
    ''' selections, turns them into one UPDATE statement and runs it in a transaction. It returns
    ''' False without running SQL if either master lookup fails.
    ''' </summary>
    Private Function DelvUpdate() As Boolean
        Try
            Dim dbEngine As IT2DBEngine.clsBaseEngine
            Dim tblDelvSet As System.Data.DataRow


            Dim strEngine As String = scr.getExtraValue("ENGINE_NAME")
            Dim strTable As String = scr.getExtraValue("DATA_OUT_TABLE")
            Dim strSQLID As String = scr.getExtraValue("UPDATE_SQL_ID")

            '取り出しSQLのエディタクラス取得
            Dim sqlEdit As New IT2DBEngine.clsSQLEdit
            Dim strSQL As String
            '取り出し用エンジンクラス取得、状態確認、接続



            dbEngine = info.DBECTL.getEngine(strEngine)
            ' The engine is started only when it is not already running.
            If Not dbEngine.engineStatus Then
                dbEngine.engineStart(True)
            End If

            '取り出しSQLのWhere句制御用hash生成
            Dim htWhereSet As New IT2CommonLib.IT2EXHashTable
            ' Passed to makeSQLUpdate with no entries.
            Dim htWhereEmpty As New IT2CommonLib.IT2EXHashTable
            Dim htItemValue As New IT2CommonLib.IT2EXHashTable

            'Where項目とItem項目を制御するHash生成

            'Where条件を制御するHash

            Call scr.setDBWhereHashChainCode(strTable, htWhereSet)       '加盟店コード
            ' Chain code and login user code limit the update to this store's and this user's
            ' rows.
            Call scr.setDBWhereHashUserCode(strTable, htWhereSet)     'ログインユーザコード

            ' The selected final delivery date is added as a further WHERE condition.
            Call scr.setDBWhereHashWithComboBox(Me.cboFinlDate, Me.cboFinlDate.Name, htWhereSet, "")    'Where 追加

            ' These two configured columns are paired with DBNull.Value rather than with a screen
            ' value.
            htWhereSet.Add(scr.getExtraValue("OL_UPDATE_WHERE1"), System.DBNull.Value)
            htWhereSet.Add(scr.getExtraValue("OL_UPDATE_WHERE2"), System.DBNull.Value)


            ' The part returned by getSplitStringBf is written to the first column and is also the
            ' key for both master lookups below.
            htItemValue.Add(scr.getExtraValue("UPDATE_COLUMN1"), Me.cboDelvSet.getSplitStringBf)
            htItemValue.Add(scr.getExtraValue("UPDATE_COLUMN2"), Me.cboDelvSet.getSplitStringAf)
            ' The third column receives the current local time of the update.
            htItemValue.Add(scr.getExtraValue("UPDATE_COLUMN3"), Now)
            ' Target 0 reads the R_DELV_GLN column and 1 reads R_DELV_KANA, each through a
            ' separate query. Nothing means the lookup raised an error, so the method returns
            ' before any SQL is built.
            Dim strDelvGln As String = getRecieverData(Me.cboDelvSet.getSplitStringBf, 0)
            If strDelvGln Is Nothing Then
                Return False
            End If
            Dim strDelvKana As String = getRecieverData(Me.cboDelvSet.getSplitStringBf, 1)
            If strDelvKana Is Nothing Then
                Return False
            End If
            htItemValue.Add(scr.getExtraValue("UPDATE_COLUMN4"), strDelvGln)
            htItemValue.Add(scr.getExtraValue("UPDATE_COLUMN5"), strDelvKana)
            '更新用テーブルクラスの取得
            dbEngine.makeDataRowUpdate(tblDelvSet, strSQLID)

            'SQL文の作成をします
            strSQL = sqlEdit.makeSQLUpdate(tblDelvSet, htItemValue, htWhereSet, htWhereEmpty, "")

            'SQL実行
            dbEngine.engineTransStart()
            ' Any result other than 0 rolls back and returns False, so SaveAs shows its own
            ' failure message after this one.
            If dbEngine.executeSQL(strSQL) <> 0 Then
                dbEngine.engineTransRollBack()
                MsgBox("出荷送信更新処理に失敗しました", MsgBoxStyle.Exclamation, Me.Text)
                Return False
            End If
            dbEngine.engineTransCommit()
            Return True
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Returns an empty string for a blank key, a missing dataset or a DBNull column. Errors are
    ''' shown here rather than rethrown, so the caller receives Nothing and stops the update.
    ''' </summary>
    Private Function getRecieverData(ByVal Key As String, ByVal target As Integer) As String

        Try
            ' A blank key returns before an engine is fetched or a query is built.
            If Key.Trim = String.Empty Then
                Return String.Empty
            End If


            ' 取り出しSQL
            Dim strSQL As String = String.Empty
            Dim dsMaster As New DataSet
            Dim tblMaster As DataRow

            Dim obj As Object

            'テーブル取得
            Dim dbEngine As IT2DBEngine.clsBaseEngine = info.DBECTL.getEngine(scr.getExtraValue("MASTER_ENGINE"))

            '接続確認
            If Not dbEngine.engineStatus Then
                dbEngine.engineStart(True)
            End If

            'テーブル作成
            strSQL = "SELECT * FROM " & scr.getExtraValue("MASTER_TABLE") & _
                                " WHERE " & scr.getExtraValue("R_DELV_CD") & _
                                " = '" & Replace(Key, "'", "''") & "' "

            ' The lookup is also limited to the logged-in chain code.
            strSQL &= "AND " & scr.getExtraValue("R_CHAIN_CD") & " = '" & Replace(info.CHAIN_CODE, "'", "''") & "'"

            dbEngine.getDataDataSet(dsMaster, scr.getExtraValue("MASTER_TABLE"), strSQL)

            If dsMaster Is Nothing Then
                Return String.Empty
            End If

            ' Only the first returned row is read.
            tblMaster = dsMaster.Tables(0).Rows(0)

            If tblMaster Is Nothing Then
                Return String.Empty

            End If
            ' The target argument picks which configured master column is returned.
            Select Case target
                Case 0
                    obj = tblMaster(scr.getExtraValue("R_DELV_GLN"))
                Case 1
                    obj = tblMaster(scr.getExtraValue("R_DELV_KANA"))
                Case Else
            End Select
            ' DBNull becomes an empty string so the conversion to String below does not fail.
            If obj Is DBNull.Value Then
                obj = String.Empty
            End If

            Return CType(obj, String)


        Catch ex As Exception
            ' After this message the function reaches its end without a Return.
            MsgBox(ex.Message & vbNewLine & ex.StackTrace, vbCritical, Me.Text)
        End Try

    End Function

    ' ツールバー制御(終了ボタン押下)
    Private Sub ToolBar1_ButtonClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles ToolBar1.ButtonClick

        Try


            ' The history entry is written before Dispose, while Me.Text can still be read.
            info.setProcHistory(Me.Text, "画面終了", 0)
            Me.Dispose()
        Catch ex As Exception
            MsgBox("画面終了処理にてエラーが発生しました" & vbNewLine & ex.Message & vbNewLine & ex.StackTrace, MsgBoxStyle.Critical, Me.Text)
        End Try
    End Sub

    '--------------------------------------------------------------------------
    '［機能］ファンクションキーによる動作制御
    '［引数］
    '[戻値]
    '--------------------------------------------------------------------------
    Protected Overrides Function ProcessCmdKey(ByRef msg As Message, ByVal keyData As Keys) As Boolean
        ' Stays False if an exception is raised before a case assigns it.
        Dim ret As Boolean
        Try

            ' KeyPreview is turned off while a key is handled and turned back on in Finally, even
            ' on error.
            Me.KeyPreview = False
            '--- 呼び出し引数に応じて動作 -------------------------------------
            Select Case keyData
                ' F4 runs the same path as the register toolbar button.
                Case Keys.F4 '-- 更新 -----------------------------------------
                    Call SaveAs()
                    ret = True

                ' F10 is consumed with no action, so the base class does not receive it.
                Case Keys.F10 '-- クリア ---------------------------------------
                    ret = True

                ' F12 closes through Close, whereas the end toolbar button writes history and
                ' calls Dispose.
                Case Keys.F12 '-- 終了 ----------------------------------------
                    Call KEY_F12_Press()
                    ret = True

                Case Else
                    ' Any other key goes to the base class so normal form handling still works.
                    ret = MyBase.ProcessCmdKey(msg, keyData)
            End Select
        Catch ex As System.Exception
            MsgBox("画面処理に失敗しました" & vbCrLf & ex.Message & vbCrLf & ex.StackTrace, MsgBoxStyle.OkOnly Or MsgBoxStyle.Critical, Me.Text)
        Finally
            Me.KeyPreview = True
        End Try
        Return ret
    End Function

    '--------------------------------------------------------------------------
    '［機能］F12(終了)
    '［引数］
    '[戻値]
    '--------------------------------------------------------------------------
    Private Sub KEY_F12_Press()
        '---- 画面を閉じる -------------------------------------------------
        Me.Close()
    End Sub
End Class
