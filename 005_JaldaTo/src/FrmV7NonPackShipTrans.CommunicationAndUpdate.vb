' Sends a prepared work file through the communication library, records the send in the database
' and then prints the sent data. SendCommunicationMain hands the file to SendCommunication, which
' initialises a send session and transmits it. setTransUpdate runs one transaction: it stamps the
' selected rows with sendDate and a relation key derived from it, then inserts one packing-info
' row and one relation row per pack-input row. It uses GetPackingManageNo, whose counter lives in
' the shared Serial_No and save_index fields. PrintOutProc selects rows by that same sendDate, so
' it finds rows only once the update has committed with that value.
Option Strict Off
Option Explicit On

Imports System.IO
Imports IT2Communication
Imports IT2CommonLib
Imports IT2DBEngine
Imports IT2DBctl
Imports IT2ShareInfo
Imports IT2ScreenCtl
Imports SelsaRex
Imports GrapeCity.Win.MultiRow

Partial Public Class FrmV7NonPackShipTrans
    Inherits System.Windows.Forms.Form

    '「データ種別」
    '送信ファイル名
    '送信年月日

    ' 同時出力帳票ID

    ''帳票出力用WHERE句情報

    ''UPDATE SQL用WHERE句情報

    ''出荷登録時に使用。シリアルNo

    ''出荷登録時に使用。インデックス

    '非梱包全量出荷フラグ

#Region "送信処理（通信）"
    ''' <summary>
    ''' 送信処理（通信）
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function SendCommunicationMain() As Boolean
        '-----------------------------------------------------------------------
        '処理概要   : 通信処理を行う
        '引数       : なし
        '戻り値     : True:成功/False:失敗
        '-----------------------------------------------------------------------
        Try
            '送信処理（Ａ．非梱包出荷情報確認送信）
            If System.IO.File.Exists(info.DIR_WK & OutFileName) Then
                ' The send runs only when the output file exists in the work folder. If the file
                ' is absent, the method skips the send and still reports success.
                If SendCommunication(DATA_TYPE_NON_PACK, info.DIR_WK & OutFileName) = False Then
                    Return False
                End If
            End If

            ' Reached either after a successful send or when there was no file to send.
            SendCommunicationMain = True

        Catch oExcept As System.Exception
            ' Every exception is rethrown with the method name added, so callers see one message
            ' chain instead of a False result.
            Throw New Exception("送信処理（通信）にて予期せぬエラーが発生しました[SendCommunicationMain]" & vbCrLf & oExcept.Message)
        End Try
    End Function

    ''' <summary>
    ''' 通信処理
    ''' </summary>
    ''' <param name="strDataID">送信データID</param>
    ''' <param name="strDataFile">送信データパス</param>
    ''' <remarks></remarks>
    Private Function SendCommunication(ByVal strDataID As String, _
                                       ByVal strDataFile As String) As Boolean

        Try

            ' This instance is replaced by the object that initComm returns, so only the returned
            ' session object is checked afterwards.
            Dim Comm As New clsCommunicationInfo
            Dim CommProc As clsCommunicationProcMain
            ' The processor is built from the chain and user settings plus the history database
            ' object. The same processor is then used for both the init call and the send call.
            CommProc = New clsCommunicationProcMain(info.DIR_CHAIN_XML, _
                                                    info.CHAIN_CODE, _
                                                    info.CHAIN_NAME, _
                                                    info.USER_CODE, _
                                                    info.USER_NAME, _
                                                    info.HISTORY_DBCTL_OBJECT)
            '初期化
            Comm = CommProc.initComm("SND", strDataID)
            ' A False R_PROC_ERR_FLG means failure here. The library's message is shown and the
            ' send is abandoned before any data goes out.
            If Comm.R_PROC_ERR_FLG = False Then
                MsgBox(Comm.R_PROC_ERR_MSG, MsgBoxStyle.Exclamation, Me.Text)
                Return False
            End If
            'データ送信処理
            Comm = CommProc.SendCommunication(strDataFile, False)
            ' The same flag convention applies to the send result. On failure the message is shown
            ' and False is returned, with no retry.
            If Comm.R_PROC_ERR_FLG = False Then
                MsgBox(Comm.R_PROC_ERR_MSG, MsgBoxStyle.Exclamation, Me.Text)
                Return False
            End If

            '通信処理正常終了
            Return True

        Catch oExcept As System.Exception
            ' Wraps any exception from construction, init or send, keeping the original message
            ' under the method name.
            Throw New Exception("通信処理にて予期せぬエラーが発生しました[SendCommunication]" & vbCrLf & oExcept.Message)
        End Try

    End Function
#End Region

#Region "DB更新処理"
    ''' <summary>
    ''' Returns False after rolling back when an SQL statement reports a failure. Throws, after
    ''' rolling back, on any exception. Returns True only after the commit. The UPDATE and all the
    ''' inserts share one transaction, so they commit or roll back together.
    ''' </summary>
    Private Function setTransUpdate() As Boolean
        '----------------------------------------------------------------------------
        '処理概要   ： DB更新処理。
        '
        '引数       : なし
        '戻り値     : True - 成功, False - 失敗
        '----------------------------------------------------------------------------
        Try
            Dim engName As String = String.Empty    'エンジン定義名
            Dim updSQLID As String = String.Empty   'SQLID
            Dim updHash As New IT2EXHashTable()     'パラメタ情報（書式：UP_COLUMN=xxxxx）
            Dim updSQL As New clsSQLEdit()          'SQL文編集用
            Dim updSQLstr As String = String.Empty  'SQL文字列
            Dim strWhere As String = String.Empty   'Where句（書式：WHERE 主キー項目="nn" and 主キー項目="nn" ）
            Dim updDataRow As DataRow = Nothing     'DBEngine 
            Dim workHash As New IT2EXHashTable()

            Dim reValue As String = String.Empty
            ' A 17-character timestamp from year down to milliseconds. It is written both into
            ' RELATION_COLUMN of the updated rows and into PR_OL_INDEX of every relation row,
            ' which ties them together.
            Dim dtStr As String = Format(Me.sendDate, "yyyyMMddHHmmssfff")
            Dim dr As DataRow = Nothing
            Dim DBHash As New IT2EXHashTable()
            Dim PackInfoInsertSQL As String = String.Empty
            Dim PackRelationInsertSQL As String = String.Empty
            Dim PackingMgrNo As String = String.Empty
            ' Starts at 1 and goes up by one per pack row. It supplies both the child index and
            ' the packing sequence of each relation row.
            Dim nKonpoFlg As Integer = 1

            ' Every table name, SQL ID and column name used below comes from the screen
            ' definition's extra values. Changing a key name there changes which columns this
            ' method writes.
            engName = scr.getExtraValue("ENGINE_NAME")
            Dim STOCKOUT_INFO_TABLE As String = scr.getExtraValue("DATA_OUT_TABLE")
            updSQLID = scr.getExtraValue("UPDATE_SQL_ID")
            Dim UPDATE_COLUMN As String = scr.getExtraValue("UPDATE_COLUMN")
            Dim UPDATE_COLUMN2 As String = scr.getExtraValue("UPDATE_COLUMN_2")
            Dim OL_UPDATE_WHERE As String = scr.getExtraValue("OL_UPDATE_WHERE")
            Dim RELATION_COLUMN As String = scr.getExtraValue("RELATION_COLUMN")
            Dim PACK_INFO_TABLE As String = scr.getExtraValue("PACK_INFO_TABLE")
            Dim PACK_RELATION_TABLE As String = scr.getExtraValue("PACK_RELATION_TABLE")
            PackInfoInsertSQL = scr.getExtraValue("PACK_INFO_INSERT_SQL_ID")
            PackRelationInsertSQL = scr.getExtraValue("PACK_RELATION_INSERT_SQL_ID")

            Dim dbsT_H As IT2DBEngine.clsBaseEngine
            Dim editHash As New IT2EXHashTable

            'エンジン取得
            dbsT_H = info.DBECTL.getEngine(engName)
            'エンジン起動チェック
            If dbsT_H.engineStatus() = False Then
                ' The engine is started only when it is not already running. The transaction is
                ' then opened on it.
                dbsT_H.engineStart(True)
            End If
            'トランザクション開始
            dbsT_H.engineTransStart()
            '-------------------------------------------------------------------------------

            Try
                ' From here on, the UPDATE's condition list is this hash plus two extra conditions
                ' on the output-flag and update-date columns.
                workHash = UpdateWHash
                '出力済みフラグの追加
                workHash.Add(OL_UPDATE_WHERE, DBNull.Value, "NOT")
                '更新日の追加
                workHash.Add(UPDATE_COLUMN, DBNull.Value)
                updSQL.makeSQLWhere(workHash, "")

                ' Collects the header inputs bound to columns containing "OL_" first. The fixed
                ' send-date and header-ID columns are added after them.
                getInputAreaUpdate("OL_", updHash)

                '更新日の追加
                updHash.Add(UPDATE_COLUMN, Me.sendDate)
                '更新日（流通BMS）
                updHash.Add(UPDATE_COLUMN2, Me.sendDate)

                ' The four header-ID columns are taken from the user and chain settings. Their
                ' column names also come from the screen definition.
                updHash.Add(scr.getExtraValue("UPDATE_SBDH_TRANS_ID_COLUMN"), info.USER_SBDH_ID)
                updHash.Add(scr.getExtraValue("UPDATE_SBDH_TRANS_PUBLISHER_COLUMN"), info.USER_SBDH_ID_PUBLISHER)
                updHash.Add(scr.getExtraValue("UPDATE_SBDH_RECEIVE_ID_COLUMN"), info.CHAIN_SBDH_ID)
                updHash.Add(scr.getExtraValue("UPDATE_SBDH_RECEIVE_PUBLISHER_COLUMN"), info.CHAIN_SBDH_ID_PUBLISHER)
                'テスト区分
                If info.TEST_FLG_SHIP = 1 Then
                    ' The test column gets 1 only when the ship test flag is 1. In every other
                    ' case it is written as DBNull.
                    updHash.Add(scr.getExtraValue("UPDATE_SBDH_TEST_COLUMN"), 1)
                Else
                    updHash.Add(scr.getExtraValue("UPDATE_SBDH_TEST_COLUMN"), DBNull.Value)
                End If

                ' The relation key for every row this UPDATE touches. The same dtStr value goes
                ' into each relation row's PR_OL_INDEX inside the loop below.
                updHash.Add(RELATION_COLUMN, dtStr)
                ' makeDataRowUpdate builds the column layout for the configured update SQL ID.
                ' makeSQLUpdate then merges the values, conditions and edit hash into one
                ' statement.
                dbsT_H.makeDataRowUpdate(updDataRow, updSQLID)
                updSQLstr = updSQL.makeSQLUpdate(updDataRow, updHash, workHash, editHash, "")
                ' Any non-zero result from executeSQL counts as failure for this UPDATE. The
                ' transaction is rolled back before the message is shown.
                If dbsT_H.executeSQL(updSQLstr) <> 0 Then
                    dbsT_H.engineTransRollBack()
                    MsgBox("出荷送信情報更新処理にてエラーが発生しました", MsgBoxStyle.Exclamation, "ＤＢ更新処理エラー")
                    Return False
                End If

                'ハッシュテーブルクリア
                updHash = New IT2EXHashTable

                '--------------------------------------------------------------
                'テーブル[T_PACK_INFO]の更新
                '--------------------------------------------------------------
                getInputAreaUpdate("PI_", updHash)
                ' PI_ and PR_ inputs share one hash. getInputAreaUpdate keeps the first value it
                ' meets for a column, so a column found under both keys is not added twice.
                getInputAreaUpdate("PR_", updHash)

                '全量出荷の場合は空行を追加
                If AllStockOutFlag Then
                    ' With the all-quantity flag set, a blank row is appended to the input table
                    ' itself. This makes the loop run once more and write one packing pair whose
                    ' row-sourced fields come only from that blank row. The appended row stays in
                    ' dsInputPackInfo after this method ends.
                    dsInputPackInfo.Tables(0).Rows.Add()
                End If

                ' Resetting the counter and the saved timestamp makes the first number in this run
                ' start its own sequence. It cannot continue a previous run that happened in the
                ' same millisecond.
                Serial_No = 1
                save_index = String.Empty

                ' Each pass inserts two rows: one into the packing-info table and one into the
                ' relation table. Both carry the same packing management number.
                For Each cPackInfo As DataRow In dsInputPackInfo.Tables(0).Rows
                    DBHash.Clear()
                    dr = Nothing

                    ' A new number is taken per row, and the relation insert below reuses it as
                    ' PR_PI_PACKING_MGR_NO.
                    PackingMgrNo = GetPackingManageNo()
                    '梱包管理No
                    setHashTable(DBHash, "PI_PACKING_MGR_NO", PackingMgrNo)
                    'センター
                    setHashTable(DBHash, "PI_CHAIN_CD", info.CHAIN_CODE)
                    'ユーザ
                    setHashTable(DBHash, "PI_USER_CD", info.USER_CODE)
                    '出荷日
                    setHashTable(DBHash, "PI_SHIP_DATE", getInputAreaDataForDB(updHash, "PI_SHIP_DATE", 0))
                    '直納日
                    setHashTable(DBHash, "PI_CORRECT_DIRCT_DELV_DATE", getInputAreaDataForDB(updHash, "PI_CORRECT_DIRCT_DELV_DATE", 0))
                    '梱包数合計
                    setHashTable(DBHash, "PI_PACKING_SUM", getInputAreaDataForDB(updHash, "PI_PACKING_SUM", 1))
                    '運賃区分
                    setHashTable(DBHash, "PI_TRANSPORTATION_CODE", getInputAreaDataForDB(updHash, "PI_TRANSPORTATION_CODE", 0))
                    '担当者
                    setHashTable(DBHash, "PI_PERSON", getInputAreaDataForDB(updHash, "PI_PERSON", 0))
                    '担当者カナ
                    setHashTable(DBHash, "PI_PERSON_KANA", getInputAreaDataForDB(updHash, "PI_PERSON_KANA", 0))
                    'TEL
                    setHashTable(DBHash, "PI_TEL", getInputAreaDataForDB(updHash, "PI_TEL", 0))
                    'FAX
                    setHashTable(DBHash, "PI_FAX", getInputAreaDataForDB(updHash, "PI_FAX", 0))
                    'コンテナ番号
                    setHashTable(DBHash, "PI_CONTAINER_NUMBER", getInputAreaDataForDB(updHash, "PI_CONTAINER_NUMBER", 0))

                    '親梱包番号
                    setHashTable(DBHash, "PI_PARENT_PACKAGE_NUMBER", getPackInputDrDataForDB(cPackInfo, "PI_PARENT_PACKAGE_NUMBER", 0))
                    '梱包番号
                    setHashTable(DBHash, "PI_PACKAGE_NUMBER", getPackInputDrDataForDB(cPackInfo, "PI_PACKAGE_NUMBER", 0))
                    'ITFコード
                    setHashTable(DBHash, "PI_ITF_CODE", DBNull.Value)
                    '梱包数量
                    setHashTable(DBHash, "PI_NUM_OF_PACKAGES", DBNull.Value)
                    '梱包数点
                    setHashTable(DBHash, "PI_NUM_OF_ITEMS_IN_PACKAGE", DBNull.Value)
                    '拡張文字項目１から５まで
                    setHashTable(DBHash, "PI_EXTRA_TEXT1", getPackInputDrDataForDB(cPackInfo, "PI_EXTRA_TEXT1", 0))
                    ' Header fields come from the form's input hash, which has the same value for
                    ' every row. Row fields are read through the grid template's column mapping,
                    ' so unmapped or empty cells are written as DBNull.
                    setHashTable(DBHash, "PI_EXTRA_TEXT2", getPackInputDrDataForDB(cPackInfo, "PI_EXTRA_TEXT2", 0))
                    setHashTable(DBHash, "PI_EXTRA_TEXT3", getPackInputDrDataForDB(cPackInfo, "PI_EXTRA_TEXT3", 0))
                    setHashTable(DBHash, "PI_EXTRA_TEXT4", getPackInputDrDataForDB(cPackInfo, "PI_EXTRA_TEXT4", 0))
                    setHashTable(DBHash, "PI_EXTRA_TEXT5", getPackInputDrDataForDB(cPackInfo, "PI_EXTRA_TEXT5", 0))
                    '拡張数値１から５まで
                    setHashTable(DBHash, "PI_EXTRA_NUM1", getPackInputDrDataForDB(cPackInfo, "PI_EXTRA_NUM1", 1))
                    ' Type 1 converts the cell through GetDecimalItem. Type 0 keeps it as a
                    ' string.
                    setHashTable(DBHash, "PI_EXTRA_NUM2", getPackInputDrDataForDB(cPackInfo, "PI_EXTRA_NUM2", 1))
                    setHashTable(DBHash, "PI_EXTRA_NUM3", getPackInputDrDataForDB(cPackInfo, "PI_EXTRA_NUM3", 1))
                    setHashTable(DBHash, "PI_EXTRA_NUM4", getPackInputDrDataForDB(cPackInfo, "PI_EXTRA_NUM4", 1))
                    setHashTable(DBHash, "PI_EXTRA_NUM5", getPackInputDrDataForDB(cPackInfo, "PI_EXTRA_NUM5", 1))
                    '拡張日付１
                    setHashTable(DBHash, "PI_EXTRA_DATE1", DBNull.Value)
                    '拡張日付２
                    setHashTable(DBHash, "PI_EXTRA_DATE2", DBNull.Value)
                    '更新日
                    setHashTable(DBHash, "PI_UP_DATE", DBNull.Value)
                    '追加日
                    setHashTable(DBHash, "PI_ADD_DATE", Me.sendDate)
                    ' 実行処理
                    dbsT_H.makeDataRowInsert(dr, PackInfoInsertSQL)
                    ' A fresh data row is built from the insert SQL ID on each pass, because dr is
                    ' reset to Nothing above.
                    updSQLstr = updSQL.makeSQLInsert(dr, DBHash)
                    ' Here only a positive result counts as failure. Failure rolls back the whole
                    ' transaction, including the UPDATE already executed.
                    If dbsT_H.executeSQL(updSQLstr) > 0 Then
                        dbsT_H.engineTransRollBack()
                        MsgBox("テーブル[" & PACK_INFO_TABLE & "]登録エラー", MsgBoxStyle.Exclamation, "ＤＢ更新処理エラー")
                        Return False
                    End If

                    ' The same hash is cleared and reused for the relation row, so no packing-info
                    ' values leak into it.
                    DBHash.Clear()
                    dr = Nothing
                    'インデックスデータ
                    setHashTable(DBHash, "PR_OL_INDEX", dtStr)
                    ' For example, with three pack rows the relation rows get child index and
                    ' sequence values 1, 2 and 3 in table order.
                    setHashTable(DBHash, "PR_OD_INDEX_CHILD", nKonpoFlg)
                    setHashTable(DBHash, "PR_PACKING_SEQ", nKonpoFlg)
                    'センター
                    setHashTable(DBHash, "PR_CHAIN_CD", info.CHAIN_CODE)
                    'ユーザ
                    setHashTable(DBHash, "PR_USER_CD", info.USER_CODE)

                    '梱包管理No
                    setHashTable(DBHash, "PR_PI_PACKING_MGR_NO", PackingMgrNo)
                    '賞味期限
                    setHashTable(DBHash, "PR_SELL_BY_DATE", DBNull.Value)
                    '製造日時
                    setHashTable(DBHash, "PR_PRODUCTION_DATE", DBNull.Value)
                    'ロット番号
                    setHashTable(DBHash, "PR_LOT_NUMBER", DBNull.Value)
                    '数量
                    setHashTable(DBHash, "PR_QUANT", DBNull.Value)
                    '発注単位数量
                    setHashTable(DBHash, "PR_NUM_OF_ORDER_UNITS", DBNull.Value)
                    '出荷数量
                    setHashTable(DBHash, "PR_STOCKOUT_QUANT", DBNull.Value)
                    '出荷発注単位数量
                    setHashTable(DBHash, "PR_STOCKOUT_QUANT_OF_ORDER_UNITS", DBNull.Value)
                    '理由コード
                    setHashTable(DBHash, "PR_STOCKOUT_REASON_CODE", DBNull.Value)
                    '拡張文字項目１から５まで
                    setHashTable(DBHash, "PR_EXTRA_TEXT1", getPackInputDrDataForDB(cPackInfo, "PR_EXTRA_TEXT1", 0))
                    ' The relation row's extra text fields are read from the same grid row as the
                    ' packing-info row, using the PR_ column names.
                    setHashTable(DBHash, "PR_EXTRA_TEXT2", getPackInputDrDataForDB(cPackInfo, "PR_EXTRA_TEXT2", 0))
                    setHashTable(DBHash, "PR_EXTRA_TEXT3", getPackInputDrDataForDB(cPackInfo, "PR_EXTRA_TEXT3", 0))
                    setHashTable(DBHash, "PR_EXTRA_TEXT4", getPackInputDrDataForDB(cPackInfo, "PR_EXTRA_TEXT4", 0))
                    setHashTable(DBHash, "PR_EXTRA_TEXT5", getPackInputDrDataForDB(cPackInfo, "PR_EXTRA_TEXT5", 0))
                    '拡張数値１から５まで
                    setHashTable(DBHash, "PR_EXTRA_NUM1", getPackInputDrDataForDB(cPackInfo, "PR_EXTRA_NUM1", 1))
                    ' Numeric extras go through the same decimal conversion as the packing-info
                    ' extras.
                    setHashTable(DBHash, "PR_EXTRA_NUM2", getPackInputDrDataForDB(cPackInfo, "PR_EXTRA_NUM2", 1))
                    setHashTable(DBHash, "PR_EXTRA_NUM3", getPackInputDrDataForDB(cPackInfo, "PR_EXTRA_NUM3", 1))
                    setHashTable(DBHash, "PR_EXTRA_NUM4", getPackInputDrDataForDB(cPackInfo, "PR_EXTRA_NUM4", 1))
                    setHashTable(DBHash, "PR_EXTRA_NUM5", getPackInputDrDataForDB(cPackInfo, "PR_EXTRA_NUM5", 1))
                    '拡張日付１
                    setHashTable(DBHash, "PR_EXTRA_DATE1", DBNull.Value)
                    '拡張日付２
                    setHashTable(DBHash, "PR_EXTRA_DATE2", DBNull.Value)
                    '更新日
                    setHashTable(DBHash, "PR_UP_DATE", DBNull.Value)
                    '追加日
                    setHashTable(DBHash, "PR_ADD_DATE", Me.sendDate)

                    ' Built from the relation insert SQL ID, which is separate from the
                    ' packing-info insert.
                    dbsT_H.makeDataRowInsert(dr, PackRelationInsertSQL)
                    updSQLstr = updSQL.makeSQLInsert(dr, DBHash)
                    ' A failure here also rolls back the packing-info rows inserted earlier in
                    ' this same loop.
                    If dbsT_H.executeSQL(updSQLstr) > 0 Then
                        dbsT_H.engineTransRollBack()
                        MsgBox("テーブル[" & PACK_RELATION_TABLE & "]登録エラー", MsgBoxStyle.Exclamation, "ＤＢ更新処理エラー")
                        ' Returns False after the rollback. Callers get a result, not an
                        ' exception, for insert errors.
                        Return False
                    End If

                    '梱包ＩＤの加算
                    nKonpoFlg += 1
                Next
                '-------------------------------------------------------------------------------
                'COMMIT
                dbsT_H.engineTransCommit()
            Catch oExcept As System.Exception
                ' Any exception inside the transaction is rolled back and rethrown. The outer
                ' handler then adds the method name to the message.
                dbsT_H.engineTransRollBack()
                '-------------------------------------------------------------------------------
                'エラー処理

                Throw oExcept
            Finally
                ' Only the local engine reference is dropped. The engine object obtained from
                ' DBECTL is not stopped here.
                dbsT_H = Nothing
            End Try

            ' Reached only after the commit, because every failure path above returns or throws
            ' first.
            Return True
        Catch oExcept As System.Exception
            Throw New Exception("ＤＢ更新処理にて予期せぬエラーが発生しました[setTransUpdate]" & vbCrLf & oExcept.Message)
        End Try
    End Function
    ''' <summary>
    ''' Walks the visible text and combo controls in grpInput and maps each control to its bound DB
    ''' column. The key is matched anywhere in the column name, since IndexOf is not a prefix test.
    ''' The current value is read from htInputArea, and empty strings are skipped. A column already
    ''' in the hash keeps its first value. For example, with key "PI_", a visible control bound to
    ''' PI_PERSON holding "ABC" adds PI_PERSON=ABC.
    ''' </summary>
    Private Sub getInputAreaUpdate(ByVal strKey As String, ByRef upHash As IT2EXHashTable)
        Dim strBindColumnName As String = String.Empty
        Dim strDBColumnName As String = String.Empty
        Dim strInputData As String = String.Empty
        Try
            '入力項目
            For Each cCtl As Windows.Forms.Control In grpInput.Controls
                If cCtl.Visible = True Then
                    If TypeOf cCtl Is IT2CommonLib.IT2EXCtextBox OrElse TypeOf cCtl Is IT2CommonLib.IT2EXCcmbBox Then
                        strDBColumnName = scr.getSingleBindDBColumnName(cCtl.Name)
                        If strDBColumnName <> String.Empty Then
                            If strDBColumnName.IndexOf(strKey) >= 0 Then
                                strInputData = htInputArea(strDBColumnName).ToString
                                If strInputData.Equals(String.Empty) = False Then
                                    If upHash.Contains(strDBColumnName) = False Then
                                        upHash.Add(strDBColumnName, strInputData)
                                    End If
                                End If
                            End If
                        End If
                    End If
                End If
            Next

        Catch oExcept As System.Exception
            Throw New Exception("入力項目情報格納処理にて予期せぬエラーが発生しました[getInputAreaUpdate]" & vbCrLf & oExcept.Message)
        End Try
    End Sub

    ''' <summary>
    ''' データ設定
    ''' </summary>
    ''' <param name="setHash">ハッシュテーブル</param>
    ''' <param name="Key">キー</param>
    ''' <param name="value">設定値</param>
    ''' <remarks></remarks>
    Private Sub setHashTable(ByRef setHash As IT2EXHashTable, ByVal Key As String, ByVal value As Object)

        ' Overwrites an existing key instead of adding it again. This lets a value be set for the
        ' same column more than once without a duplicate-key error.
        Try
            If setHash.ContainsKey(Key) Then
                setHash(Key) = value
            Else
                setHash.Add(Key, value)
            End If

        Catch oExcept As System.Exception
            Throw New Exception("ハッシュテーブル更新処理にて予期せぬエラーが発生しました[setHashTable]" & vbCrLf & oExcept.Message)
        End Try

    End Sub

    ''' <summary>
    ''' 梱包管理番号取得処理
    ''' </summary>
    ''' <returns>梱包管理番号（日時＋連番５桁）</returns>
    ''' <remarks></remarks>
    Private Function GetPackingManageNo() As String
        ' Builds a 22-character number: a 17-character timestamp down to milliseconds, plus a
        ' 5-digit counter. Calls within the same millisecond get counters 00001, 00002 and so on.
        ' A new millisecond resets the counter to 00001. Past 99999 the D5 format simply widens to
        ' six digits.
        Try
            Dim strNo As String = String.Empty
            strNo = DateTime.Now.ToString("yyyyMMddHHmmssfff")
            If save_index = strNo Then
                Serial_No += 1
            Else
                Serial_No = 1
                save_index = strNo
            End If
            strNo &= String.Format("{0:D5}", Serial_No)
            Return strNo

        Catch oExcept As System.Exception
            Throw New Exception("梱包管理番号取得処理にて予期せぬエラーが発生しました[GetPackingManageNo]" & vbCrLf & oExcept.Message)
        End Try

    End Function

    ''' <summary>
    ''' 値取得処理（梱包入力エリア）
    ''' </summary>
    ''' <param name="ht">ハッシュテーブル</param>
    ''' <param name="DBColName">項目名</param>
    ''' <returns>該当項目(パラメタがない場合はDBNull)</returns>
    ''' <remarks></remarks>
    Private Function getInputAreaDataForDB(ByVal ht As IT2EXHashTable, ByVal DBColName As String, ByVal DBType As Integer) As Object
        ' Returns DBNull when the column is absent or its string form is empty. Otherwise type 0
        ' gives the string, type 1 gives the result of GetDecimalItem with 0 as its second
        ' argument, and any other type gives DBNull.
        Try
            Dim dat As String = String.Empty
            If ht.Contains(DBColName) Then
                dat = GetStringItem(ht(DBColName))
                If dat.Equals(String.Empty) Then
                    Return DBNull.Value
                End If
                Select Case DBType
                    Case 0
                        Return dat
                    Case 1
                        Return GetDecimalItem(dat, 0)
                    Case Else
                        Return DBNull.Value
                End Select
            Else
                Return DBNull.Value
            End If

        Catch oExcept As System.Exception
            Throw New Exception("値取得処理にて予期せぬエラーが発生しました[getInputAreaDataForDB]" & vbCrLf & oExcept.Message)
        End Try

    End Function

    ''' <summary>
    ''' 値取得処理（商品単位入力エリア１行分）
    ''' </summary>
    ''' <param name="dr">データレコード</param>
    ''' <param name="DBColName">項目</param>
    ''' <returns>該当項目(パラメタがない場合はDBNull)</returns>
    ''' <remarks></remarks>
    Private Function getPackInputDrDataForDB(ByVal dr As DataRow, ByVal DBColName As String, ByVal DBType As Integer) As Object
        ' Finds the grid column bound to DBColName in the mrTmpl_NonPack_3 template. Zero means no
        ' binding, and the result is then DBNull. Otherwise the value is read from the row column
        ' named "Column" plus that number; for example, number 4 reads Column4. Empty values and
        ' type rules are handled as in getInputAreaDataForDB.
        Try
            Dim colNo As Integer = scr.getGridDBColNoFromBindColName("mrTmpl_NonPack_3", DBColName, "")
            Dim dat As String = String.Empty
            colNo = scr.getGridDBColNoFromBindColName("mrTmpl_NonPack_3", DBColName, "")
            If colNo <> 0 Then
                dat = GetStringItem(dr("Column" & colNo))
                If dat.Equals(String.Empty) Then
                    Return DBNull.Value
                End If
                Select Case DBType
                    Case 0
                        Return dat
                    Case 1
                        Return GetDecimalItem(dat, 0)
                    Case Else
                        Return DBNull.Value
                End Select
            Else
                Return DBNull.Value
            End If
        Catch oExcept As System.Exception
            Throw New Exception("値取得処理にて予期せぬエラーが発生しました[getPackInputDrDataForDB]" & vbCrLf & oExcept.Message)
        End Try

    End Function
#End Region

#Region "同時帳票出力処理"
    ''' <summary>
    ''' 同時帳票出力処理
    ''' </summary>
    ''' <returns>True - 成功, False - 失敗</returns>
    ''' <remarks></remarks>
    Private Function PrintOutProc() As Boolean
        '-----------------------------------------------------------------------
        '処理概要   : 帳票印刷を行う
        '引数       : なし
        '戻り値     : True:成功 / False:失敗
        '-----------------------------------------------------------------------
        Try

            ' The print processor is built from the same settings object used for communication
            ' and the DB engine.
            Dim PrintOut As New SelsaRex.clsPrintOutProc(Me.info)

            '印刷データ取得条件ハッシュテーブル
            Dim OutHash As New IT2EXHashTable
            Dim prDS As New DataSet

            ' The print conditions start from the output-condition hash. The output-flag and
            ' update-date conditions are swapped for update date equal to sendDate, so only rows
            ' stamped by this send are selected.
            OutHash = Me.OutDataWHash
            OutHash.Remove(scr.getExtraValue("OL_UPDATE_WHERE"))
            OutHash.Remove(scr.getExtraValue("UPDATE_COLUMN"))
            OutHash.Add(scr.getExtraValue("UPDATE_COLUMN"), sendDate)             '送信日時

            ' The conditions are attached to the GET_PRINT_DATA query before the data set is
            ' filled from it.
            scr.setSingleDBData("GET_PRINT_DATA", OutHash)
            '送信済みデータを取得する
            scr.getSingleDBDataSet(prDS, "GET_PRINT_DATA")
            ' No rows means nothing was stamped with this sendDate. The print stops with a message
            ' and returns False.
            If prDS.Tables(0).Rows.Count = 0 Then
                MsgBox("帳票出力に失敗しました" & vbCrLf & "送信データが取得できませんでした" & vbCrLf & PrintOut.ERR_MSG, _
                       MsgBoxStyle.Exclamation, Me.Text)
                Return False
            End If

            '帳票オブジェクトの初期化
            If PrintOut.initPrint(printRptID) = False Then
                MsgBox("帳票出力に失敗しました" & vbCrLf & PrintOut.ERR_MSG, _
                       MsgBoxStyle.Exclamation, Me.Text)
                Return False
            End If

            '印刷用DSとXSDファイルの関連付け
            If PrintOut.setXsdDsFromSimgleDs(PrintOut.printDs) = False Then
                MsgBox("帳票出力に失敗しました" & vbCrLf & PrintOut.ERR_MSG, _
                       MsgBoxStyle.Exclamation, Me.Text)
                Return False
            End If

            '帳票データセット作成処理
            Dim printXSD As New clsNonPackingSendProofXSD(PrintOut.strRptDefFile)
            printXSD.DBECTL = info.DBECTL
            printXSD.CodeListFile = Path.Combine(info.DIR_CHAIN_XML, "CODE_EDIBasicMessage.xml")
            If printXSD.setXsd(prDS, PrintOut.strXsdFile, PrintOut.printDs) = False Then
                Return False
            End If

            ' The print processor receives the same sendDate-based conditions that were used to
            ' select the rows.
            PrintOut.UpdateWhereHash = OutHash

            'プレビュー／印刷処理
            PrintOut.startPrintOut(False, True)

            ' The data set and processor references are released only on the success path, before
            ' the forced collection.
            prDS.Dispose()
            prDS = Nothing
            PrintOut = Nothing
            '念のため明示的に解放
            GC.Collect()

            Return True

        Catch oExcept As System.Exception
            Throw New Exception("同時帳票出力処理にて予期せぬエラーが発生しました[PrintOutProc]" & vbCrLf & oExcept.Message)
        End Try

    End Function
#End Region

End Class
