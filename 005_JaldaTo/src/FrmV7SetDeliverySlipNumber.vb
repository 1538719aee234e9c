' Assigns center delivery slip numbers in bulk to the current chain and user's order rows that are
' unsent and have no slip number yet, once the user ticks a confirmation checkbox and answers Yes
' to a prompt. Every table and column name comes from extra values of the screen definition XML
' loaded in OnLoad, so OnLoad must succeed before the submit handler can work. The submit handler
' gets a database engine, starts it if needed, fills a DataSet through getTargetData, then passes
' it to updateDeliverySlipNumber, which updates row by row inside one transaction. The helpers log
' failures to the process history and rethrow them for the handler to show. F12 and the toolbar
' both close the form by disposing it.
Option Explicit On
Option Strict Off

Imports System.IO

Public Class FrmV7SetDeliverySlipNumber

    'ログ出力宣言
    Private log As IT2logger.clsLogger
    '情報クラス宣言
    Private info As IT2ShareInfo.clsShareInfo
    'データベース操作クラス宣言
    Private dbeCtl As IT2DBEngine.clsDBEngineCtl
    '画面制御クラス宣言
    Private scr As IT2ScreenCtl.clsScreenCtl
    'ExtraInfo制御クラス宣言
    Private GnXml As IT2CommonLib.clsGeneralXml

    ''' <summary>
    ''' Names the screen definition file, which is read from the chain XML directory as DISPLAY_ID
    ''' &amp; ".xml".
    ''' </summary>
    Const DISPLAY_ID As String = "DISP_FrmV7SetDeliverySlipNumber"
    ''' <summary>
    ''' A variable rather than a constant because OnLoad replaces it with the window title; it is
    ''' used as the caption of error boxes.
    ''' </summary>
    Dim DISPLAY_NAME As String = "SetDeliverySlipNumber"
    Const CLASS_ID As String = "JaldaTo"

    ''' <summary>
    ''' 画面を初期化
    ''' </summary>
    ''' <param name="paraInfo"></param>
    ''' <remarks></remarks>
    Public Sub New(ByRef paraInfo As IT2ShareInfo.clsShareInfo)

        ' この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()

        '情報クラス設定
        info = paraInfo

        'ログ出力クラス設定
        log = New IT2logger.clsLogger(CLASS_ID)
    End Sub

    ''' <summary>
    ''' メニュー画面起動時の処理
    ''' </summary>
    ''' <remarks>
    ''' 項目設定はXMLで設定させる</remarks>
    Protected Overrides Sub OnLoad(ByVal e As System.EventArgs)

        ' MyBase.OnLoad is not called here, so handlers of the Load event are not raised.
        Try
            '画面制御クラス
            scr = New IT2ScreenCtl.clsScreenCtl(info.DBECTL, info.CHAIN_CODE, info.USER_CODE)
            '画面定義の読み込み
            scr.initScreen(System.IO.Path.Combine(info.DIR_CHAIN_XML, DISPLAY_ID & ".xml"))

            'ウィンドウタイトル設定
            Me.Text = scr.getMyTitle()
            ' MyBase.Text is the title just set from the XML, so later error boxes show that title
            ' instead of the default name.
            Me.DISPLAY_NAME = MyBase.Text

            'オブジェクトの表示・非表示設定
            scr.setSimpleObjectProperty(btnSubmit)
            ' Set after setSimpleObjectProperty so the XML cannot leave the button enabled; only
            ' ticking chkAttention enables it.
            btnSubmit.Enabled = False

            '処理履歴
            info.setProcHistory(Me.Text, "画面開始", 0)

        Catch ex As Exception
            MsgBox("画面の作成に失敗しました" & vbNewLine & ex.Message & vbNewLine & ex.StackTrace, vbExclamation, DISPLAY_NAME)
            info.setProcHistory(Me.Text, "画面開始に失敗：" & ex.Message, 9)
            ' If the title was never read, the message box still shows the default DISPLAY_NAME
            ' and the history entry gets whatever Me.Text holds.
            MyBase.Dispose()
        End Try

    End Sub

    ''' <summary>
    ''' 画面終了処理
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub ToolBar1_ButtonClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles ToolBar1.ButtonClick
        Try
            '処理履歴
            info.setProcHistory(Me.Text, "画面終了", 0)

            ' The clicked button is not checked, so any toolbar button closes the form.
            MyBase.Dispose()
        Catch ex As Exception
            MsgBox("画面終了処理にてエラーが発生しました" & vbNewLine & ex.Message & vbNewLine & ex.StackTrace, MsgBoxStyle.Critical, Me.Text)
        End Try
    End Sub

    ''' <summary>
    ''' 注意事項確認チェックの状態に応じて設定ボタンの有効・無効を切り替える。
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub chkAttention_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles chkAttention.CheckedChanged
        Try
            ' The cast relies on this handler being attached only to chkAttention; unticking
            ' disables the button again.
            Me.btnSubmit.Enabled = CType(sender, CheckBox).Checked
        Catch ex As Exception
            MsgBox("画面の作成に失敗しました" & vbNewLine & ex.Message & vbNewLine & ex.StackTrace, MsgBoxStyle.Exclamation, Me.DISPLAY_NAME)
        End Try
    End Sub

    ''' <summary>
    ''' センター納品書番号一括設定ボタンクリック処理
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub btnSubmit_Click(sender As System.Object, e As System.EventArgs) Handles btnSubmit.Click
        Dim tmpEngine As IT2DBEngine.clsBaseEngine = Nothing
        Try
            Dim sql = String.Empty                              'SQL文
            Dim targetOrderDS As New DataSet                    'センター納品書番号一括設定対象データ

            ' Read before the prompt, so a bad extra value surfaces as an exception in the catch
            ' below.
            Dim ENGINE_NAME As String = scr.getExtraValue("ENGINE_NAME")   'エンジン名

            '実行確認
            If MsgBox("以下の条件に合致するデータのセンター納品書番号を設定します。" & vbNewLine _
                    & "・未送信の受注データ" & vbNewLine _
                    & "・センター納品書番号未設定の受注データ" & vbNewLine _
                    & "よろしいですか？", vbInformation + vbYesNo, Me.Text) = MsgBoxResult.No Then

                ' Declining leaves without writing any process history.
                Exit Sub
            End If

            '処理履歴
            info.setProcHistory("センター納品書番号一括設定処理", "処理開始", 0)

            'エンジン取得
            tmpEngine = info.DBECTL.getEngine(ENGINE_NAME)

            'エンジンが起動していることを確認する
            If tmpEngine.engineStatus = False Then
                ' engineStart is called only when engineStatus reports the engine as stopped.
                tmpEngine.engineStart(True)                     'エンジンスタート
            End If

            'センター納品書番号一括設定対象データを取得
            If getTargetData(tmpEngine, targetOrderDS) = False Then
                info.setProcHistory("センター納品書番号一括設定処理", _
                                    "正常終了：対象データなし", 0)

                MsgBox("対象データが存在しません。", vbInformation, Me.Text)
                Exit Sub
            End If

            'センター納品書番号一括設定
            If updateDeliverySlipNumber(tmpEngine, targetOrderDS) = False Then
                Exit Sub
            End If

            '処理履歴
            info.setProcHistory("センター納品書番号一括設定処理", _
                                "正常終了", 0)

            MsgBox("センター納品書番号一括設定が完了しました。", vbInformation, Me.Text)

            'クリア
            targetOrderDS.Dispose()
            targetOrderDS = Nothing
            ' The DataSet is disposed only on this success path; the earlier exits leave it to the
            ' garbage collector.
            GC.Collect()

        Catch ex As Exception
            ' Helper exceptions land here, and their messages carry the helper name and the inner
            ' error text.
            MsgBox("センター納品書番号設定処理中に例外エラーが発生しました。" & vbNewLine & ex.Message, vbCritical + vbOKOnly, Me.Text)
        Finally
            If tmpEngine IsNot Nothing Then
                ' Only the reference is dropped; the engine is neither stopped nor disposed here.
                tmpEngine = Nothing
            End If
        End Try
    End Sub

    ''' <summary>
    ''' センター納品書番号一括設定対象データ取得
    ''' </summary>
    ''' <param name="tmpEngine"></param>
    ''' <param name="targetDataDs"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function getTargetData(ByVal tmpEngine As IT2DBEngine.clsBaseEngine, _
                                   ByRef targetDataDs As DataSet) As Boolean

        Try
            ' The same DATA_OUT_TABLE is the UPDATE target in updateDeliverySlipNumber, so both
            ' methods work on one table.
            Dim selectTblName = scr.getExtraValue("DATA_OUT_TABLE")      'Select用テーブル名
            Dim sql = String.Empty                                       'SQL文

            Dim chainCodeColName = scr.getExtraValue("CHAIN_CD_COL")     'チェーンコード列名
            Dim userCodeColName = scr.getExtraValue("USER_CD_COL")       'ユーザーコード列名
            Dim selectWhere1 = scr.getExtraValue("SELECT_WHERE_KEY_1")   'Select用Where句１
            Dim selectWhere2 = scr.getExtraValue("SELECT_WHERE_KEY_2")   'Select用Where句２

            ' With table T and columns C, U, K1 and K2 this builds: SELECT * FROM T WHERE C =
            ' 'chain' AND U = 'user' AND (K1 IS NULL OR TRIM(K1) = '') AND K2 IS NULL; values have
            ' single quotes doubled, names are inserted as read.
            sql = "SELECT * FROM " & selectTblName

            'チェーンコード
            sql &= " WHERE " & chainCodeColName & " = '" & Replace(info.CHAIN_CODE, "'", "''") & "'"

            'ユーザコード
            sql &= " AND " & userCodeColName & " = '" & Replace(info.USER_CODE, "'", "''") & "'"

            '未送信
            sql &= " AND (" & selectWhere1 & " IS NULL "
            ' A NULL value and a blank or space-only value both count as unsent.
            sql &= " OR TRIM(" & selectWhere1 & ") = '')"

            'センター納品書番号未設定
            sql &= " AND " & selectWhere2 & " IS NULL"

            ' Because the parameter is ByRef, this replaces the caller's DataSet object.
            targetDataDs = New DataSet

            'データテーブル取得
            If (tmpEngine.getDataDataSet(targetDataDs, selectTblName, sql)) = False Then
                info.setProcHistory("センター納品書番号一括設定処理", _
                                    "異常終了：" & tmpEngine.ERR_MSG, 0)

                Throw New Exception("データ取得処理にてエラーが発生しました。" & vbNewLine & tmpEngine.ERR_MSG)
            End If

            ' Tables(0) assumes getDataDataSet added a table when it returned True.
            If targetDataDs.Tables(0).Rows.Count = 0 Then
                Return False
            End If

            Return True
        Catch ex As Exception
            info.setProcHistory("センター納品書番号一括設定処理", _
                                "異常終了：" & ex.Message, 0)

            ' A failure thrown above is logged once before the throw and again here, then wrapped
            ' with this method's name.
            Throw New Exception("対象データ取得エラー[getTargetData]" & vbNewLine & ex.Message)
        End Try
    End Function


    ''' <summary>
    ''' センター納品書番号の更新
    ''' </summary>
    ''' <param name="tmpEngine"></param>
    ''' <param name="targetDataDs"></param>
    ''' <remarks></remarks>
    Private Function updateDeliverySlipNumber(ByVal tmpEngine As IT2DBEngine.clsBaseEngine, _
                                              ByRef targetDataDs As DataSet) As Boolean
        Dim inTrans As Boolean = False                                               'トランザクション中
        Try
            Dim sql = String.Empty                                                   'SQL文
            Dim centerCode = String.Empty                                            'センターコード
            Dim centerDlvCode = String.Empty                                         'センター納品書番号用センター納品先コード
            Dim renban = String.Empty                                                '連番
            Dim setkey = String.Empty                                                '番号

            Dim dataOutTable As String = scr.getExtraValue("DATA_OUT_TABLE")         'Select用テーブル名
            Dim directDlvCdColName = scr.getExtraValue("DIRCT_DELV_CD_COL")          '直接納品先コード列名
            Dim finalClientCdColName = scr.getExtraValue("FINL_DELV_CD_COL")         '最終納品先コード列名
            Dim renbanKeyColName = scr.getExtraValue("RENBAN_KEY")                   '連番キー列名
            Dim setKeyColName = scr.getExtraValue("SET_KEY")                         '番号
            Dim updateCol1 As String = scr.getExtraValue("UPDATE_COLUMN1")          '更新列名１
            Dim updateCol2 As String = scr.getExtraValue("UPDATE_COLUMN2")          '更新列名２
            Dim updateCol3 As String = scr.getExtraValue("UPDATE_COLUMN3")          '更新列名３
            Dim chainCodeColName = scr.getExtraValue("CHAIN_CD_COL")                 'チェーンコード列名
            Dim userCodeColName = scr.getExtraValue("USER_CD_COL")                   'ユーザーコード列名
            Dim whereCol1 = scr.getExtraValue("UPDATE_WHERE_KEY_1")                  'Update用Where句

            ' A single timestamp is taken before the loop, so every updated row gets the same
            ' value in UPDATE_COLUMN2 and UPDATE_COLUMN3.
            Dim nowDate = Format(Now, "yyyy/MM/dd HH:mm:ss")                         'システム現在日時


            'トランザンションスタート
            tmpEngine.engineTransStart()
            ' The flag tells the catch whether a rollback is still owed.
            inTrans = True

            ' Each row yields one UPDATE matched on chain, user and the row's UPDATE_WHERE_KEY_1
            ' value; every row sharing that value is updated too.
            For Each targetDataDr As DataRow In targetDataDs.Tables(0).Rows

                ' Mid returns a shorter or empty string when a code has fewer than four
                ' characters.
                centerCode = Microsoft.VisualBasic.Mid(GetStringItem(targetDataDr(directDlvCdColName)), 1, 4)
                centerDlvCode = Microsoft.VisualBasic.Mid(GetStringItem(targetDataDr(finalClientCdColName)), 1, 4)
                ' Example: direct code "12345", final code "1234X", SET_KEY value "ABCD5678" and
                ' RENBAN_KEY "7" give centerCode "1234", serial "07" and slip number "1234" &
                ' "5678" & "07" = "1234567807"; differing prefixes force serial "01".
                If centerCode = centerDlvCode Then
                    renban = Microsoft.VisualBasic.Trim(GetStringItem(targetDataDr(renbanKeyColName)))
                    If renban.Equals(String.Empty) Then
                        ' An empty serial becomes "00"; a serial of two or more characters is kept
                        ' unchanged, so the slip number can grow longer.
                        renban = "00"
                    ElseIf renban.Length = 1 Then
                        ' For a single character, Left("00", 1) gives one zero, so "5" becomes
                        ' "05".
                        renban = Microsoft.VisualBasic.Left("00", 2 - renban.Length) & renban
                    End If
                Else
                    renban = "01"
                End If

                'センター納品書番号作成
                setkey = centerCode & Microsoft.VisualBasic.Mid(GetStringItem(targetDataDr(setKeyColName)), 5, 4) & renban

                'SQL文の生成
                sql = "UPDATE " & dataOutTable
                sql &= " SET "
                ' The slip number is quoted with doubled single quotes, while the timestamps go in
                ' unescaped because Format yields only digits, slashes, spaces and colons.
                sql &= updateCol1 & " = '" & Replace(setkey, "'", "''") & "',"
                sql &= updateCol2 & " = '" & nowDate & "',"
                sql &= updateCol3 & " = '" & nowDate & "'"

                'チェーンコード
                sql &= " WHERE " & chainCodeColName & " = '" & Replace(info.CHAIN_CODE, "'", "''") & "'"

                'ユーザコード
                sql &= " AND " & userCodeColName & " = '" & Replace(info.USER_CODE, "'", "''") & "'"

                'その他キー
                sql &= " AND " & whereCol1 & " = '" & Replace(GetStringItem(targetDataDr(whereCol1)), "'", "''") & "'"

                'SQL実行
                If tmpEngine.executeSQL(sql) <> 0 Then
                    ' Roll back before throwing, and mark the transaction closed for the catch below.
                    tmpEngine.engineTransRollBack()
                    ' Cleared so the catch does not roll back a second time.
                    inTrans = False

                    info.setProcHistory("センター納品書番号一括設定処理", _
                                        "異常終了：" & tmpEngine.ERR_MSG, 0)

                    ' This exception goes to the catch below, which logs it again and wraps it.
                    Throw New Exception("データベース更新処理に失敗しました。" & vbNewLine & tmpEngine.ERR_MSG)
                End If
            Next

            'コミット
            tmpEngine.engineTransCommit()
            ' Cleared after the commit so a later exception does not trigger a rollback.
            inTrans = False

            Return True
        Catch ex As Exception
            ' Rolls back only while the transaction started above is still open.
            If inTrans Then tmpEngine.engineTransRollBack()
            info.setProcHistory("センター納品書番号一括設定処理", _
                                "異常終了：" & ex.Message, 0)

            Throw New Exception("センター納品書番号一括設定処理エラー[updateDeliverySlipNumber]" & vbNewLine & ex.Message)
        End Try
    End Function


    ''' <summary>
    ''' ショートカットキー操作
    ''' </summary>
    ''' <param name="keyData"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Protected Overrides Function ProcessCmdKey(ByRef msg As Message, ByVal keyData As Keys) As Boolean
        Try
            ' KeyPreview is off while the key is handled and is always restored in Finally.
            KeyPreview = False
            ' F4 and F10 are swallowed by returning True, F12 closes the form, and every other key
            ' goes to the base handler.
            Select Case (keyData)

                '元に戻す(F1はマスターのためここでは処理しない)
                Case Keys.F4

                    'スルー
                    Return True

                    '登録(保存)
                Case Keys.F10

                    'スルー
                    Return True

                    '閉じる(取り消し)
                Case Keys.F12

                    'F12ボタン押下時処理
                    KEY_F12_Press()

                    ' Returning True marks the key as handled, so the base form does not process
                    ' F12.
                    Return True

                Case Else
                    Return MyBase.ProcessCmdKey(msg, keyData)

            End Select

        Catch ex As Exception
            ' After this catch the function falls through and returns False, the default for
            ' Boolean.
            MsgBox("画面処理に失敗しました" & vbNewLine & ex.Message & vbNewLine & ex.StackTrace, MsgBoxStyle.Critical, Me.Text)
        Finally
            KeyPreview = True
        End Try

    End Function

    ''' <summary>
    ''' 閉じるボタンクリック
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub KEY_F12_Press()
        Try
            '処理履歴
            info.setProcHistory(Me.Text, "画面終了", 0)

            ' Does the same as the toolbar close: records the history entry, then disposes the
            ' form.
            MyBase.Dispose()
        Catch ex As Exception
            MsgBox("画面終了処理にてエラーが発生しました" & vbNewLine & ex.Message & vbNewLine & ex.StackTrace, MsgBoxStyle.Critical, Me.Text)
        End Try
    End Sub

    ''' <summary>
    ''' オブジェクトの中身がDBNullの場合に空文字を返すするメソッド
    ''' </summary>
    ''' <param name="obj">変換したいオブジェクト変数</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function GetStringItem(ByVal obj As Object) As String
        Try
            ' DBNull gives an empty string; Nothing makes ToString throw, and the catch also
            ' returns an empty string.
            If IsDBNull(obj) Then
                Return String.Empty
            Else
                Return obj.ToString
            End If

        Catch ex As Exception
            Return String.Empty
        End Try
    End Function

    ''' <summary>
    ''' オブジェクト変数の中身がDBNullの場合に0を返すするメソッド
    ''' </summary>
    ''' <param name="obj">変換したいオブジェクト変数</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function GetIntegerItem(ByVal obj As Object) As Integer
        ' With Option Strict Off the object is converted to a string for TryParse, so "12" gives
        ' 12, while "1.5", text or DBNull give 0.
        Try
            Dim retInteger As Integer = 0
            If IsDBNull(obj) Then
                Return 0
            ElseIf Integer.TryParse(obj, retInteger) Then
                Return retInteger
            Else
                Return 0
            End If
        Catch ex As Exception
            Return 0
        End Try
    End Function

End Class
