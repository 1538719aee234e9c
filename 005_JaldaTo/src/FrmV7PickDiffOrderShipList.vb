' Shows a list that compares order figures with inspection figures over a date range and
' highlights where they differ. OnLoad must run first: it loads the grid template, reads the
' screen XML for the SQL ID and DB engine name, and picks the engine. A search fills dataDs, adds
' five computed columns, and classifies every row with a difference code through setDataDiffData.
' Only after that does setDataGridDiffData colour the grid cells, because it reads those computed
' columns. The extra combo filters then narrow the cached rows in ListDataDataRowAry with
' DataTable.Select, without querying the database again.
Imports GrapeCity.Win.MultiRow
Imports IT2CommonLib
Imports IT2DBEngine
Imports IT2ScreenCtl
Imports IT2ShareInfo

Public Class FrmV7PickDiffOrderShipList
    Inherits frmBaseListMR

#Region "属性・変数"

    ''' <summary>
    ''' Holds the full result of the last search. The extra combo filters select from this set, so
    ''' it must stay filled between searches.
    ''' </summary>
    Public dataDs As New DataSet
    ''' <summary>
    ''' Builds the SELECT text in getDBDiffDataDataSet. OnClosing sets it to Nothing.
    ''' </summary>
    Private SQLEdit As New clsSQLEdit()

#End Region

    Public Sub New(ByRef paraInfo As clsShareInfo)
        MyBase.New(paraInfo)

        ' この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()

        ' InitializeComponent() 呼び出しの後で初期化を追加します。
        DISPLAY_ID = "DISP_FrmV7PickDiffOrderShipList"
        ' DISPLAY_ID also names the screen XML file that OnLoad reads, so the two must match.
        DISPLAY_NAME = "PickDiffOrderShipList"

    End Sub

    Protected Overrides Sub OnLoad(e As EventArgs)
        Try
            Dim myTemplate As Template

            '差異発注表マルチ行レイアウトロード
            myTemplate = New mrTmpl_DiffList
            Me.GcMultiRow1.Template = myTemplate

            ' DB復元用変数取得
            Dim grpDef As clsScreenXml
            ' The file is found by combining Info.DIR_CHAIN_XML with DISPLAY_ID plus ".xml".
            grpDef = New clsScreenXml(System.IO.Path.Combine(Info.DIR_CHAIN_XML, DISPLAY_ID & ".xml"))
            grpDef.readXML()

            'DBデータソースの変更
            strSQLID = grpDef.getGridDBSQLID(MRDataGridName.ToUpper)
            strDBEname = grpDef.getGridDBEngineName(MRDataGridName.ToUpper)
            ' Both the SQL ID and the engine name are needed; if either is blank the screen cannot
            ' query, so loading stops here.
            If strSQLID = String.Empty Or strDBEname = String.Empty Then
                Throw New Exception("画面制御システムエラー[DBデータ取得][SQLID定義エラー]")
            End If
            ' tmpDBEngine and strSQLID are used later by getDBDiffDataDataSet, so every search
            ' depends on this succeeding.
            tmpDBEngine = Info.DBECTL.getEngine(strDBEname)

            '添付画面変数（クラス変数）されている物をベースにグリッド他すべて初期設定を行う（マスターセットは子クラスで行う）
            MakeInitDisplay()

            ' Defaults the start date to today as an eight-digit year-month-day string, so a
            ' search works with no input.
            txtDateFrom.Text = Now.ToString("yyyyMMdd")

            grpDef = Nothing

        Catch ex As Exception
            MsgBox("画面の作成に失敗しました" & vbCrLf & ex.Message & vbCrLf & ex.StackTrace, MsgBoxStyle.Critical, Me.Text)
            ' Any load failure closes the form instead of leaving a half-built screen.
            Me.Dispose()
        End Try

    End Sub

    ''' <summary>
    ''' 閲覧ボタン押下時
    ''' </summary>
    ''' <param name="reSearch">再検索かどうか</param>
    ''' <remarks></remarks>
    Public Overrides Sub SearchButtonClick(Optional ByVal reSearch As Boolean = False)
        Try
            ' Both dates are joined before trimming, so a single filled date is enough; only when
            ' both are blank is the search refused.
            If (Me.txtDateFrom.Text & Me.txtDateTo.Text).Trim = String.Empty Then
                MsgBox("期間が入力されていません", MsgBoxStyle.Exclamation, Me.Text)
                Exit Sub
            End If

            Dim WhereHash As New IT2EXHashTable

            '納期（納品）Fromの取得
            scr.setDBWhereHashWithTextBoxFromTo(Me.txtDateFrom, Me.txtDateTo, WhereHash)

            '一覧用共通クラスセット
            scr.setDispCommonWhere(WhereHash)

            '生鮮表示用一覧データ取得
            getDBDiffDataDataSet(MRDataGridName, WhereHash, dataDs)

            'DB検索してグリッドに値を設定する
            setDataDiffData()

            ' The same hash object is kept as ListWHash, so it also holds the chain and user code
            ' conditions inserted during the fetch.
            ListWHash = WhereHash
            'グループコンボセレクトハンドル定義
            setWhereAddComboHandle()

            'コンボに値セット
            Me.cboWhere1.Text = String.Empty
            ' The combo resets sit between setWhereAddComboHandle() and
            ' setWhereAddComboHandle(True), and the extra conditions are cleared before the combos
            ' are rebuilt from the new rows.
            Me.cboWhere2.Text = String.Empty
            Me.cboWhere3.Text = String.Empty
            Me.cboWhere4.Text = String.Empty


            'ADD条件クリア
            If AddWHash IsNot Nothing Then AddWHash.Clear()

            'コンボ設定
            makeWhereAddCombo()

            'リングバインドソート
            CboSort()

            'リストの件数表示
            setListShow()

            'Gridの項目をセット
            setDataGridDiffData()

            'グループコンボセレクトハンドル定義
            setWhereAddComboHandle(True)

            'Gridを操作可能にする
            setListEnabled(True)

        Catch ex As Exception
            ' A failing search disposes the whole form, the same as a failing load.
            MsgBox("画面の作成に失敗しました" & vbCrLf & ex.Message & vbCrLf & ex.StackTrace, MsgBoxStyle.Critical, Me.Text)
            Me.Dispose()
        End Try
    End Sub
    ''' <summary>
    ''' リングバインドの1-4のソートは除く
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub CboSort()
        '昇順にする

        If Me.cboWhere1.TextMode = 2 Then
            ' Each combo is sorted separately: MySorted(1) when its TextMode is 2, otherwise
            ' MySorted(0).
            Me.cboWhere1.MySorted(1)
        Else
            Me.cboWhere1.MySorted(0)
        End If

        If Me.cboWhere2.TextMode = 2 Then
            Me.cboWhere2.MySorted(1)
        Else
            Me.cboWhere2.MySorted(0)
        End If

        If Me.cboWhere3.TextMode = 2 Then
            Me.cboWhere3.MySorted(1)
        Else
            Me.cboWhere3.MySorted(0)
        End If

        If Me.cboWhere4.TextMode = 2 Then
            Me.cboWhere4.MySorted(1)
        Else
            Me.cboWhere4.MySorted(0)
        End If
    End Sub

    ''' <summary>
    ''' コンボボックスにグループ条件をセットする
    ''' </summary>
    ''' <remarks></remarks>
    Public Overrides Sub setComboWhereGroup()
        Try
            '添付画面変数（クラス変数）されている物をベースに一覧用　WHERE条件群　追加用コンボボックス　最初の値をセットする
            '一覧用　WHERE条件群　追加用コンボボックス（c_GROUP_WHERE_NAME_T1 〜 c_GROUP_WHERE_NAME_T4）DBからデータ取得

            '一覧用　WHERE条件群　追加用コンボボックス（cboWhere1）
            scr.setComboSQLWhereGroup(GrpWhereAdd.Name, Me.cboWhere1)

            '一覧用　WHERE条件群　追加用コンボボックス（cboWhere2）
            scr.setComboSQLWhereGroup(GrpWhereAdd.Name, Me.cboWhere2)

            '一覧用　WHERE条件群　追加用コンボボックス（cboWhere3）
            scr.setComboSQLWhereGroup(GrpWhereAdd.Name, Me.cboWhere3)

            '一覧用　WHERE条件群　追加用コンボボックス（cboWhere4）
            scr.setComboSQLWhereGroup(GrpWhereAdd.Name, Me.cboWhere4)

        Catch ex As Exception
            ' Like OnLoad, a failure here disposes the form.
            MsgBox("画面の作成に失敗しました" & vbCrLf & ex.Message & vbCrLf & ex.StackTrace, MsgBoxStyle.Critical, Me.Text)
            Me.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' 一覧条件の追加コンボボックスの内容をつくる
    ''' </summary>
    ''' <remarks></remarks>
    Public Overrides Sub makeWhereAddCombo()
        Try

            'コンボボックス（一覧用追加条件）を作る
            scr.setComboBoxItemFromDataRowGroup(GrpWhereAdd.Name, ListDataDataRowAry)

            '既にデータがある場合、もう一度データ取得処理はしないでコンボだけ作りなおす
            If Me.cboWhere1.Items.Count <= 1 Then
                ' When cboWhere1 has at most one entry after the group fill, it is cleared and
                ' refilled through setComboBoxItem with no data rows.
                Me.cboWhere1.Items.Clear()
                scr.setComboBoxItem(Me.cboWhere1.Name, Me.cboWhere1, Nothing)
            End If

        Catch ex As Exception
            ' Unlike the load path, a failure here only shows a message and leaves the form open.
            MsgBox("画面の作成に失敗しました" & vbCrLf & ex.Message & vbCrLf & ex.StackTrace, MsgBoxStyle.Critical, Me.Text)
        End Try
    End Sub
    ''' <summary>
    ''' ＡＤＤコンボボックス選択時のイベント
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Public Overrides Sub WhereAddComboChanged(ByVal sender As Object, ByVal e As EventArgs)

        ' Filters the rows already in dataDs with the selected combo conditions plus the current
        ' date range; the database is not queried again.
        Try
            Dim Sql As String = String.Empty

            'コンボボックスからフォーカスを外す
            GrpWhereAdd.Focus()

            '追加条件取得
            AddWHash = scr.getComboSQLWhere(GrpWhereAdd.Name)

            '納期（納品）fromの取得
            scr.setDBWhereHashWithTextBoxFromTo(Me.txtDateFrom, Me.txtDateTo, AddWHash)

            'データソー消し込み
            ListDataDataRowAry = Nothing

            Dim wkSqleEdit As New clsSQLEdit
            Dim whereSql As String = wkSqleEdit.makeSQLWhere(AddWHash)
            ' makeSQLWhere returns text that starts with WHERE, but DataTable.Select takes only
            ' the condition expression, so the keyword is removed.
            If whereSql.IndexOf("WHERE") >= 0 Then
                whereSql = whereSql.Replace("WHERE", "")
            End If

            ' The filtered rows replace the working array that setListShow and setDataGridDiffData
            ' both read.
            ListDataDataRowAry = dataDs.Tables(DataTBName).Select(whereSql)

            ' The row count must be shown first so the grid rows line up with the new array before
            ' colouring.
            setListShow()

            'grid内容を変更
            setDataGridDiffData()

        Catch ex As Exception
            MsgBox("画面の作成に失敗しました" & vbCrLf & ex.Message & vbCrLf & ex.StackTrace, MsgBoxStyle.Critical, Me.Text)
        End Try
    End Sub




    ''' <summary>
    ''' コンボボックスのタグを値に変換する
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="objValue"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    ''' <history>Created 2008/11/09 For V6</history>
    Private Function CodeListValue(ByVal sender As Object, ByRef objValue As Object) As Boolean

        ' Splits combo text of the form value:key at the first colon. For "abc:12" the key is "12"
        ' and objValue becomes "abc". Text with no colon is returned unchanged. Returns False only
        ' if reading the text throws.
        Try

            Dim pos As Integer

            'コンボボックスからＫＥＹを取得
            pos = sender.Text.ToString.IndexOf(":")
            If pos <> -1 Then
                'キーが記録されている
                Dim Key As String
                Key = sender.Text.Substring(pos + 1)
                objValue = sender.Text.Replace(":" & Key, "")
            Else
                'キーが記されていないので　そのままの値
                objValue = sender.text
            End If

            Return True

        Catch ex As Exception
            MsgBox(ex.Message & vbCrLf & ex.StackTrace, MsgBoxStyle.Critical, Me.Text)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' 条件にマッチした一覧表データをDBより取得する
    ''' </summary>
    ''' <param name="strGridName"></param>
    ''' <param name="WhereHash"></param>
    ''' <param name="ds"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function getDBDiffDataDataSet(ByVal strGridName As String, ByVal WhereHash As IT2EXHashTable, ByRef ds As DataSet) As Boolean
        ' Runs the configured SELECT with the given conditions into ds, adds the five computed
        ' columns, and points ListDataDataRowAry at all fetched rows. Any failure is rethrown with
        ' a system error prefix.
        Dim sql As String
        Dim tmpDr As DataRow = Nothing
        Dim tmpSQLCols As New IT2EXHashTable

        Try
            ' SQL作成 
            If tmpDBEngine.makeDataRowSelect(tmpDr, strSQLID) = False Then
                Throw New Exception("画面制御システムエラー[DBデータ取得][" & tmpDBEngine.ERR_MSG & "]")
            End If

            'WHERE条件
            If IsNothing(WhereHash) Then WhereHash = New IT2EXHashTable

            ' The chain code and user code conditions are inserted at positions 0 and 1, so every
            ' query is limited to the current chain and user, ahead of the date conditions.
            WhereHash.Insert(scr.getExtraValue(ex_CHAIN_CD_COL), Info.CHAIN_CODE, 0)
            WhereHash.Insert(scr.getExtraValue(ex_USER_CD_COL), Info.USER_CODE, 1)
            sql = SQLEdit.makeSQLSelect(tmpDr, WhereHash, tmpSQLCols)

            If sql = String.Empty Then
                Throw New Exception("画面制御システムエラー[SQL作成失敗][" & tmpDBEngine.ERR_MSG & "]")
            End If
            ' A repeated search would find the table already present, so a fresh DataSet is used.
            ' Because ds is ByRef and the caller passes dataDs, the field then refers to the new
            ' set.
            If ds.Tables.Contains(DataTBName) Then
                ds = New DataSet
            End If

            If tmpDBEngine.getDataDataSet(ds, DataTBName, sql) = False Then
                Throw New Exception("画面制御システムエラー[SQL実行失敗][" & tmpDBEngine.ERR_MSG & "]")
            End If
            '差異SEQ
            ds.Tables(DataTBName).Columns.Add(New DataColumn(scr.getExtraValue(ex_DIFF_CD_COL), GetType(Integer)))
            '差異名
            ds.Tables(DataTBName).Columns.Add(New DataColumn(scr.getExtraValue(ex_DIFF_NAME_COL), GetType(String)))
            '数量変更
            ds.Tables(DataTBName).Columns.Add(New DataColumn(scr.getExtraValue(ex_QUANT_COL), GetType(Boolean)))
            '重量変更
            ds.Tables(DataTBName).Columns.Add(New DataColumn(scr.getExtraValue(ex_WEIGHT_COL), GetType(Boolean)))
            '単価変更
            ds.Tables(DataTBName).Columns.Add(New DataColumn(scr.getExtraValue(ex_PRICE_COL), GetType(Boolean)))

            'ワーク用データソース作成（二次元配列）
            ListDataDataRowAry = ds.Tables(DataTBName).Select()

        Catch ex As Exception
            Throw New Exception("画面制御システムエラー[DBデータ取得][" & ex.Message & "]")
        End Try
    End Function
    ''' <summary>
    ''' 取得したことを元に差異データ設定
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub setDataDiffData()

        ' The order figures come from grid columns 9 to 11 and the inspection figures from columns
        ' 12 to 14. These are the same numbers as the Txt_Cell names coloured in
        ' setDataGridDiffData.
        Try
            '差異SEQ
            Dim colCd As String = scr.getExtraValue(ex_DIFF_CD_COL)
            '差異名
            Dim colName As String = scr.getExtraValue(ex_DIFF_NAME_COL)
            '数量変更
            Dim colQuant As String = scr.getExtraValue(ex_QUANT_COL)
            '重量変更
            Dim colWeight As String = scr.getExtraValue(ex_WEIGHT_COL)
            '単価変更
            Dim colPrice As String = scr.getExtraValue(ex_PRICE_COL)

            '発注数量
            Dim orderQuant As String = scr.getDBColInfoFromColNo(Me.MRDataGridName, 9, 1)
            '発注重量 
            Dim orderWeight As String = scr.getDBColInfoFromColNo(Me.MRDataGridName, 10, 1)
            '発注単価
            Dim orderPrice As String = scr.getDBColInfoFromColNo(Me.MRDataGridName, 11, 1)

            '検収数量
            Dim issueQuant As String = scr.getDBColInfoFromColNo(Me.MRDataGridName, 12, 1)
            '検収重量 
            Dim issueWeight As String = scr.getDBColInfoFromColNo(Me.MRDataGridName, 13, 1)
            '検収単価
            Dim issuePrice As String = scr.getDBColInfoFromColNo(Me.MRDataGridName, 14, 1)


            Dim dr As DataRow
            ' Codes per row: 1 when all three order values are DBNull and some inspection value is
            ' not, 2 when all three inspection values are DBNull and some order value is not, 9
            ' when both sides exist and any pair differs, otherwise 0.
            For Each dr In dataDs.Tables(DataTBName).Rows
                '差異区分
                Dim diffCD As Integer = 0
                '差異名
                Dim diffName As String
                '差異データを保持
                Dim orderQuantVal As Object = dr(orderQuant)
                Dim orderWeightVal As Object = dr(orderWeight)
                Dim orderPriceVal As Object = dr(orderPrice)
                Dim issueQuantVal As Object = dr(issueQuant)
                Dim issueWeightVal As Object = dr(issueWeight)
                Dim issuePriceVal As Object = dr(issuePrice)
                '初期設定
                dr(colQuant) = False
                dr(colWeight) = False
                dr(colPrice) = False
                'まず差異個数を設定する
                If IsDBNull(orderQuantVal) AndAlso IsDBNull(orderWeightVal) AndAlso IsDBNull(orderPriceVal) Then
                    '発注データ無し
                    diffCD = 1
                End If
                ' When both sides are entirely DBNull, the code returns to 0 and falls through to
                ' the comparison; all values then count as 0 and the row ends with code 0.
                If IsDBNull(issueQuantVal) AndAlso IsDBNull(issueWeightVal) AndAlso IsDBNull(issuePriceVal) Then
                    '検収データ無し
                    If diffCD = 1 Then
                        '発注、検収無し 差異はない
                        diffCD = 0
                    Else
                        '発注のみ
                        diffCD = 2
                    End If
                End If

                ' DBNull counts as 0 here. Order qty 5 with weight DBNull against inspection qty 5
                ' with weight 0 gives no difference. Order qty 10 against inspection qty 8 sets
                ' the quantity flag and code 9.
                If diffCD = 0 Then
                    '発注と検収ある場合は差異内容の詳細を見る
                    If GetDecimalItem(issueQuantVal) <> GetDecimalItem(orderQuantVal) Then
                        dr(colQuant) = True
                        diffCD = 9
                    End If

                    If GetDecimalItem(issueWeightVal) <> GetDecimalItem(orderWeightVal) Then
                        dr(colWeight) = True
                        diffCD = 9
                    End If

                    If GetDecimalItem(issuePriceVal) <> GetDecimalItem(orderPriceVal) Then
                        dr(colPrice) = True
                        diffCD = 9
                    End If
                End If
                '差異名称を取得する
                diffName = scr.getCodeListData(c_CODE_LIST_ID, diffCD.ToString, 1, False)
                ' The name is stored as code, colon, code-list text, for example "9:" followed by
                ' the name for code 9.
                diffName = diffCD.ToString & ":" & diffName
                dr(colCd) = diffCD      '差異区分
                dr(colName) = diffName  '差異名
            Next

            '更新フラグを戻す
            dataDs.Tables(DataTBName).AcceptChanges()

        Catch ex As Exception
            ' The error is rethrown, so SearchButtonClick reports it and disposes the form.
            Throw New Exception("画面制御システムエラー[差異データ設定][" & ex.Message & "]")
        End Try
    End Sub

    ''' <summary>
    ''' 取得した情報よりデータ表示
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub setDataGridDiffData()

        Try
            Dim Idx As Integer
            Dim row As Row
            Dim sectionName As String

            sectionName = "Txt_Cell"

            '差異SEQ
            Dim colCd As String = scr.getExtraValue(ex_DIFF_CD_COL)
            '差異名
            Dim colName As String = scr.getExtraValue(ex_DIFF_NAME_COL)
            '数量変更
            Dim colQuant As String = scr.getExtraValue(ex_QUANT_COL)
            '重量変更
            Dim colWeight As String = scr.getExtraValue(ex_WEIGHT_COL)
            '単価変更
            Dim colPrice As String = scr.getExtraValue(ex_PRICE_COL)

            Idx = 0
            ' Grid rows are taken by position, so the grid must already hold one row per array
            ' entry in the same order; setListShow runs first in both callers.
            For Each dr As DataRow In ListDataDataRowAry
                Dim diffCd As Integer = GetIntegerItem(dr(colCd))
                Dim quantMod As Boolean = GetBooleanItem(dr(colQuant))
                Dim weightMod As Boolean = GetBooleanItem(dr(colWeight))
                Dim priceMod As Boolean = GetBooleanItem(dr(colPrice))

                row = Me.GcMultiRow1.Rows(Idx)
                Select Case diffCd
                    ' Code 1 (no order data) colours the inspection cells 12 to 14; code 2 (no
                    ' inspection data) colours the order cells 9 to 11.
                    Case 1  '差異１
                        '発注データ無しセル色変更
                        row.Cells(sectionName & "12").Style.ForeColor = System.Drawing.Color.Red
                        row.Cells(sectionName & "13").Style.ForeColor = System.Drawing.Color.Red
                        row.Cells(sectionName & "14").Style.ForeColor = System.Drawing.Color.Red
                    Case 2  '差異２
                        '検収データ無し
                        row.Cells(sectionName & "9").Style.ForeColor = System.Drawing.Color.Red
                        row.Cells(sectionName & "10").Style.ForeColor = System.Drawing.Color.Red
                        row.Cells(sectionName & "11").Style.ForeColor = System.Drawing.Color.Red
                    ' Code 9 colours only the pairs whose flag is set: quantity is 9 and 12,
                    ' weight is 10 and 13, price is 11 and 14.
                    Case 9  '差異9
                        If quantMod = True Then
                            '数量変更
                            row.Cells(sectionName & "9").Style.ForeColor = System.Drawing.Color.Red
                            row.Cells(sectionName & "12").Style.ForeColor = System.Drawing.Color.Red
                        End If
                        If weightMod = True Then
                            '重量変更
                            row.Cells(sectionName & "10").Style.ForeColor = System.Drawing.Color.Red
                            row.Cells(sectionName & "13").Style.ForeColor = System.Drawing.Color.Red
                        End If
                        If priceMod = True Then
                            '単価変更
                            row.Cells(sectionName & "11").Style.ForeColor = System.Drawing.Color.Red
                            row.Cells(sectionName & "14").Style.ForeColor = System.Drawing.Color.Red
                        End If
                End Select
                ' Code 0 and any other code leave the row's colours unchanged.
                row = Nothing
                Idx += 1
            Next

        Catch ex As Exception
            Throw New Exception("画面制御システムエラー[差異データ設定][" & ex.Message & "]")
        End Try
    End Sub
    ''' <summary>
    ''' 画面を閉じる　コントロールの配置は　別クラスに記述
    ''' </summary>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Protected Overrides Sub OnClosing(ByVal e As System.ComponentModel.CancelEventArgs)

        '終了時処理
        txtDateFrom.setLeaveEvent(False)
        ' Leave events are turned off on the date boxes and all five combos before the references
        ' are released and the close is recorded in the history.
        txtDateTo.setLeaveEvent(False)
        cboWhere1.setLeaveEvent(False)
        cboWhere2.setLeaveEvent(False)
        cboWhere3.setLeaveEvent(False)
        cboWhere4.setLeaveEvent(False)
        cboWhere5.setLeaveEvent(False)
        SQLEdit = Nothing
        tmpDBEngine = Nothing

        '履歴情報の書き込み
        Info.setProcHistory(Me.Text, "画面終了", 0)
    End Sub
    ''' <summary>
    ''' Turns DBNull, or a value whose ToString throws, into an empty string.
    ''' </summary>
    Private Function GetStringItem(ByVal obj As Object) As String

        Try
            If IsDBNull(obj) Then Return String.Empty
            Return obj.ToString
        Catch ex As Exception
            Return String.Empty
        End Try

    End Function

    ''' <summary>
    ''' DBNull and text that Decimal.TryParse rejects both give 0, so a missing value compares equal
    ''' to zero in setDataDiffData.
    ''' </summary>
    Private Function GetDecimalItem(ByVal obj As Object) As Decimal

        Try
            Dim DecimalValue As Decimal = 0
            If IsDBNull(obj) Then Return 0
            If Decimal.TryParse(CStr(obj), DecimalValue) Then Return DecimalValue
            Return 0
        Catch ex As Exception
            Return 0
        End Try

    End Function
    ''' <summary>
    ''' Parses through the string form; DBNull and text that is not an integer give 0, which
    ''' setDataGridDiffData treats as no difference.
    ''' </summary>
    Private Function GetIntegerItem(ByVal obj As Object) As Integer

        Try
            Dim IntegerValue As Integer = 0
            If IsDBNull(obj) Then Return 0
            If Integer.TryParse(CStr(obj), IntegerValue) Then Return IntegerValue
            Return 0
        Catch ex As Exception
            Return 0
        End Try

    End Function
    ''' <summary>
    ''' Parses the string form, so a stored True reads back as "True" and gives True. DBNull and any
    ''' other text give False.
    ''' </summary>
    Private Function GetBooleanItem(ByVal obj As Object) As Boolean

        Try
            Dim BooleanValue As Boolean = False
            If IsDBNull(obj) Then Return False
            If Boolean.TryParse(CStr(obj), BooleanValue) Then Return BooleanValue
            Return False
        Catch ex As Exception
            Return False
        End Try

    End Function

End Class
