Partial Public Class FrmV7ShipmentDataInput
    Inherits IT2InOutCtl.FrmV7InputBase

#Region "フォームロジック"
    ''' <summary>
    ''' コンストラクタ
    ''' </summary>
    ''' <param name="paraInfo"></param>
    ''' <remarks></remarks>
    Public Sub New(ByRef paraInfo As IT2ShareInfo.clsShareInfo)
        ' The shared info object goes to the base form before the designer controls are created,
        ' so the base form has it from the start.
        MyBase.New(paraInfo)

        '<------------------------------
        ' デザイナのコードを実行します
        InitializeComponent()
        '------------------------------>

        '<------------------------------
        ' GUI 制御関連
        '
        ' フォーム ID 設定
        '   当メソッドの呼び出しはShowメソッドより前に実行してください
        DISPLAY_ID = "DISP_INOUTShipmentDataInput"
        ' DISPLAY_ID names this screen to the base form, while DataID below selects the "SHI" data
        ' set used by the base input logic.
        DISPLAY_NAME = "FrmV7ShipmentDataInput"
        '------------------------------>

        '<------------------------------
        ' ビジネスロジック関連
        '
        ' データ ID 設定
        DataID = "SHI"
        '
        '------------------------------>

    End Sub

    ''' <summary>
    ''' フォームロード時処理
    ''' </summary>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Protected Overloads Overrides Sub OnLoad(ByVal e As System.EventArgs)
        ' The form is drawn first; only chain mode 29001 then adds the red notice that the
        ' corrected delivery time field is not format-checked.
        Display()
        If info.CHAIN_MODE = 29001 Then
            lblMsg.Text = "[訂正納品指定時刻]（自由使用欄半角カナ）はフォーマットチェックは行いません。" & _
                vbNewLine & "マッピングシートで定められた形式で入力してください。"
            lblMsg.ForeColor = Color.Red
            lblMsg.Visible = True
        End If
    End Sub

#End Region

#Region "ボタンイベント"

    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        ' Input processing always runs; only for chain mode 17001 are the route codes then updated
        ' automatically, and the Boolean result is not used here.
        InputProc()
        If info.CHAIN_MODE = 17001 Then
            updateRootCD_soltezo()
        End If
    End Sub

#End Region

    ''' <summary>
    ''' Sets the route code of shipped but untransmitted rows by running two UPDATE statements in
    ''' one transaction. Rows whose direct delivery code equals the final delivery code get "01",
    ''' and all others get "02". It returns False after rolling back if either statement fails, and
    ''' True after the commit.
    ''' </summary>
    Private Function updateRootCD_soltezo() As Boolean
        Try
            Dim engineName As String = scr.getExtraValue("ENGINE_NAME")
            Dim UpdateSqlId As String = scr.getExtraValue("UPDATE_SQL_ID")
            Dim dataTable As String = scr.getExtraValue("DATA_OUT_TABLE")
            Dim whereClause As String
            Dim dataRow As DataRow = Nothing
            Dim rootFld As String = scr.getExtraValue("ROUTE_CD")
            Dim delvCd As String = scr.getExtraValue("FINL_DELV_CD")
            Dim drectDelvCd As String = scr.getExtraValue("DIRCT_DELV_CD")
            Dim ShipFixDateFld As String = scr.getExtraValue("SHIPFIX_DATE")
            Dim ShipTransDateFld As String = scr.getExtraValue("SHIPTRANS_DATE")
            Dim sqlEdt As New IT2DBEngine.clsSQLEdit
            Dim engine As IT2DBEngine.clsBaseEngine = info.DBECTL.getEngine(engineName)
            '
            ' エンジン開始
            If Not engine.engineStatus Then engine.engineStart(True)
            '
            ' WHERE 条件 ユーザー共通
            Dim whereHash As New IT2CommonLib.IT2EXHashTable
            Dim updateHash As New IT2CommonLib.IT2EXHashTable
            Dim valueHash As New IT2CommonLib.IT2EXHashTable
            ' Both the chain code and the user code are added to the WHERE condition, so the
            ' updates touch only this chain and user.
            scr.setDBWhereHashChainCode(dataTable, whereHash)
            scr.setDBWhereHashUserCode(dataTable, whereHash)
            'update field value
            valueHash.Add(rootFld, "01")
            engine.makeDataRowUpdate(dataRow, UpdateSqlId)
            whereClause = sqlEdt.makeSQLUpdate(dataRow, valueHash, whereHash, updateHash, "")
            ' The extra conditions limit the first update to rows with a ship fix date and no ship
            ' transmission date.
            whereClause = whereClause & " AND " & drectDelvCd & " = " & delvCd
            whereClause = whereClause & " AND " & ShipFixDateFld & " IS NOT NULL"
            whereClause = whereClause & " AND " & ShipTransDateFld & " IS NULL"
            engine.engineTransStart()
            ' Any non-zero result from executeSQL counts as a failure.
            If engine.executeSQL(whereClause) <> 0 Then
                engine.engineTransRollBack()
                MsgBox("納品経路１の自動更新に失敗しました", MsgBoxStyle.Exclamation, Me.Text)
                Return False
            End If
            ' The text replacements only match if the generated SQL contains exactly field='01'
            ' and the "direct = final" text added above. For example, "D = F" becomes "(D <> F OR
            ' D IS NULL)", so rows with no direct code also get "02".
            whereClause = whereClause.Replace(rootFld & "='01'", rootFld & "='02'")
            whereClause = whereClause.Replace(drectDelvCd & " = " & delvCd, "(" & drectDelvCd & " <> " & delvCd & " OR " & drectDelvCd & " IS NULL)")
            If engine.executeSQL(whereClause) <> 0 Then
                engine.engineTransRollBack()
                MsgBox("納品経路２の自動更新に失敗しました", MsgBoxStyle.Exclamation, Me.Text)
                Return False
            End If


            ' The commit happens only after both statements succeed, so the two route values
            ' change together.
            engine.engineTransCommit()
            Return True
        Catch ex As Exception
            Throw ex
        End Try

    End Function

End Class
