' Lets a user bulk-change the direct delivery destination on shipment data for one chosen final
' delivery date. On load, the form reads its screen definition from the chain XML folder. It then
' fills the date combo through the screen control, and fills the destination combo from
' GN_GalrovikDelvMaster.xml. The record button checks both combos, asks for confirmation and calls
' DelvUpdate, which builds one UPDATE and runs it in a transaction. The engine, table, SQL id and
' column names all come from the screen definition, so OnLoad must set up scr before any update.
Imports IT2logger
Imports IT2ShareInfo
Imports IT2DBEngine
Imports IT2ScreenCtl

Public Class FrmGalrovikDelvSetting
    Inherits System.Windows.Forms.Form
#Region "内部変数"
    Private log As clsLogger
    Private info As clsShareInfo
    Private dbeCtl As clsDBEngineCtl
    Private scr As clsScreenCtl
    Private Const DISPLAY_ID As String = "DISP_FrmGalrovikDelvSetting"
    ''' <summary>
    ''' Not a constant because OnLoad overwrites it with the screen title, and the load error dialog
    ''' uses it as its caption.
    ''' </summary>
    Private DISPLAY_NAME As String = "GalrovikDelvSetting"
    Private Const CLASS_ID As String = "JaldaTo"
    Private GnXml As IT2CommonLib.clsGeneralXml
    Private Const c_GalrovikDelvMaster As String = "GN_GalrovikDelvMaster.xml"
#End Region
#Region "初期処理"
    Public Sub New(ByRef paraInfo As clsShareInfo)
        MyBase.New()

        'この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()

        '初期化処理
        info = paraInfo
        log = New IT2logger.clsLogger(CLASS_ID)
    End Sub
#End Region
#Region "画面ロード"
    '画面ロード
    Protected Overrides Sub OnLoad(ByVal e As System.EventArgs)
        Try
            '画面情報取得
            scr = New clsScreenCtl(info.DBECTL, info.CHAIN_CODE, info.USER_CODE)
            ' The definition file is DIR_CHAIN_XML joined with DISPLAY_ID plus ".xml"; every later
            ' getExtraValue call reads from it.
            scr.initScreen(System.IO.Path.Combine(info.DIR_CHAIN_XML, DISPLAY_ID & ".xml"))
            Me.Text = scr.getMyTitle()
            ' The title comes from the screen definition. It is copied here so that later
            ' load-failure messages use it; failures before this line show the default
            ' "GalrovikDelvSetting".
            DISPLAY_NAME = Me.Text

            'コンボボックスの初期化
            scr.setComboBoxItem(cboFinlDate)
            '直接納品先
            setCboDelvSet()

            info.setProcHistory(Me.Text, "画面開始", 0)
        Catch ex As Exception
            MsgBox("画面の作成に失敗しました" & vbCrLf & _
                   ex.Message & vbCrLf & _
                   ex.StackTrace, MsgBoxStyle.Exclamation, DISPLAY_NAME)
            info.setProcHistory(Me.Text, "画面開始に失敗：" & ex.Message, 9)
            ' Any load failure disposes the form, after recording history with level 9 instead of
            ' the 0 used on success.
            Dispose()
        End Try
    End Sub
    'コンボボックス作成
    Private Sub setCboDelvSet()
        Try
            cboDelvSet.Items.Clear()
            Dim reDr() As DataRow
            GnXml = New IT2CommonLib.clsGeneralXml(System.IO.Path.Combine(info.DIR_CHAIN_XML, c_GalrovikDelvMaster))
            ' A failed read only shows the reader's error message; the method still asks for the
            ' DELV/NXD rows, and any exception from that point is caught below.
            If Not GnXml.initReadXml() Then
                MsgBox(GnXml.ERR_MSG, MsgBoxStyle.Exclamation, Me.Text)
            End If
            GnXml.getDataRowAry(reDr, "DELV", "NXD")
            For Each dr As DataRow In reDr
                ' Each item's text is KEY3, then the combo's SplitChr, then VALUE; DelvUpdate
                ' later reads the selection through getSplitStringBf and getSplitStringAf.
                cboDelvSet.Items.Add(dr("KEY3") & cboDelvSet.SplitChr & dr("VALUE"))
            Next
        Catch ex As Exception
            MsgBox("直接納品先マスタ読込失敗" & vbCrLf & ex.Message & vbCrLf & ex.StackTrace, MsgBoxStyle.Critical, Me.Text)
        End Try
    End Sub

#End Region
#Region "コマンドボタン押下処理"
    'レコード編集ボタン押下時処理
    Private Sub toolbtnRec_ButtonClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles toolbtnRec.ButtonClick
        Try
            '最終納品日
            If cboFinlDate.Text.Trim() = String.Empty Then
                MsgBox("変更対象の最終納品日を選択してください", MsgBoxStyle.Information, "確認")
                cboFinlDate.Focus()
                Exit Sub
            End If
            '直接納品先
            If cboDelvSet.Text.Trim() = String.Empty Then
                MsgBox("直接納品先を選択してください", MsgBoxStyle.Information, "確認")
                cboDelvSet.Focus()
                Exit Sub
            End If
            '確認メッセージ
            If MsgBox("出荷データの直接納品先を『" & cboDelvSet.Text & "』に一括変更してもよろしいですか？", MsgBoxStyle.YesNo, Me.Text) = MsgBoxResult.Yes Then
                '処理
                If DelvUpdate() Then
                    MsgBox("一括更新処理が終了しました", MsgBoxStyle.Information, Me.Text)
                Else
                    MsgBox("一括更新処理に失敗しました", MsgBoxStyle.Exclamation, Me.Text)
                End If
            End If
        Catch ex As Exception
            MsgBox(ex.Message & vbCrLf & ex.StackTrace, MsgBoxStyle.Exclamation, Me.Text)
        End Try
    End Sub
    '更新処理
    Private Function DelvUpdate() As Boolean
        Dim dbe As IT2DBEngine.clsBaseEngine = Nothing
        Dim inTrans As Boolean = False
        Try
            Dim dbName As String = scr.getExtraValue("ENGINE_NAME")
            Dim dataTbl As String = scr.getExtraValue("DATA_OUT_TABLE")
            Dim sqlName As String = scr.getExtraValue("UPDATE_SQL_ID")
            Dim sqlEdit As New IT2DBEngine.clsSQLEdit
            dbe = info.DBECTL.getEngine(dbName)
            ' The engine is started only when it is not already running.
            If Not dbe.engineStatus Then dbe.engineStart(True)
            Dim DRow As DataRow

            '更新
            Dim SQL As String
            'SQL生成
            Dim WT As New IT2CommonLib.IT2EXHashTable
            Dim RT As New IT2CommonLib.IT2EXHashTable
            Dim UT As New IT2CommonLib.IT2EXHashTable

            ' The WHERE hash is first narrowed to the current chain and user codes for the output
            ' table, and then to the selected final delivery date.
            scr.setDBWhereHashChainCode(dataTbl, WT)
            scr.setDBWhereHashUserCode(dataTbl, WT)
            '最終納品日をWHERE句に追加
            scr.setDBWhereHashWithComboBox(cboFinlDate, cboFinlDate.Name, WT)

            ' Two further WHERE columns named in the screen definition are added with DBNull.Value
            ' rather than a value taken from the screen.
            WT.Add(scr.getExtraValue("OL_UPDATE_WHERE1"), DBNull.Value)
            WT.Add(scr.getExtraValue("OL_UPDATE_WHERE2"), DBNull.Value)

            'UPDATE更新内容
            '変更元：直接納品先
            UT.Add(scr.getExtraValue("UPDATE_COLUMN1"), cboDelvSet.getSplitStringBf)
            '変更後：直接納品先
            UT.Add(scr.getExtraValue("UPDATE_COLUMN2"), cboDelvSet.getSplitStringAf)
            '更新日
            UT.Add(scr.getExtraValue("UPDATE_COLUMN3"), Now)

            'SQL実行
            dbe.makeDataRowUpdate(DRow, sqlName)
            ' RT stays empty, and DRow is only declared before it is handed to makeDataRowUpdate
            ' with the SQL id ahead of this call.
            SQL = sqlEdit.makeSQLUpdate(DRow, UT, WT, RT, String.Empty)

            dbe.engineTransStart()
            ' Set only after the transaction has begun, so the Catch rolls back only a transaction
            ' that actually exists.
            inTrans = True

            Dim dr As Integer
            dr = dbe.executeSQL(SQL)
            ' Only a result of 0 commits and returns True; any other value, for example 1, rolls
            ' back, shows a message and returns False.
            If dr <> 0 Then
                dbe.engineTransRollBack()
                MsgBox("出荷送信更新処理に失敗しました", MsgBoxStyle.Critical, Me.Text)
                Return False
            Else
                dbe.engineTransCommit()
            End If

            Return True
        Catch ex As Exception
            If inTrans Then dbe.engineTransRollBack()
            ' Rethrown so that toolbtnRec_ButtonClick shows the error text and stack trace.
            Throw ex
        End Try
    End Function
#End Region

    '画面終了ボタン押下処理
    Private Sub ToolBar1_ButtonClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles ToolBar1.ButtonClick
        Try
            ' History is recorded before disposal, because Me.Text is used as the screen name in
            ' that entry.
            info.setProcHistory(Me.Text, "画面終了", 0)
            Dispose()
        Catch ex As Exception
            MsgBox("画面終了処理にてエラーが発生しました" & vbCrLf & _
                   ex.Message & vbCrLf & _
                   ex.StackTrace, _
                   MsgBoxStyle.Exclamation, Me.Text)
        End Try
    End Sub

End Class
