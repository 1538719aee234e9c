' Sends the generated shipment, picking and packing data files through the IT2Communication send
' component, then stamps the sent rows in the database as transmitted. SendProcMain picks which
' working-directory files to send from the usePick, usePack and usePickPack mode flags and
' useShip, and hands each file to SendCommunication, which sets up and runs one send and shows any
' error in a message box. The setTransUpdate methods each run one transaction on the engine named
' by the ENGINE_NAME screen setting. Each writes the shared updateDate field into a flag column
' and rolls back on the first statement that fails. Table names, SQL IDs and column names all come
' from scr.getExtraValue settings, not from this code.
Imports System.IO

Partial Public Class FrmV7ShipTrans
    Inherits System.Windows.Forms.Form

    '受信データ出力テーブル名

#Region "送信処理"
    ''' <summary>
    ''' Returns True only when the last send it attempted succeeded. blnResult starts False, so if
    ''' none of the expected files exists in info.DIR_WK the result is False even though no send
    ''' failed. In the pick and pack modes the shipment file goes first, and a failed shipment send
    ''' returns at once without sending the second file. If the shipment send succeeds but the
    ''' second file is absent, the shipment result is what gets returned. Paths are built by plain
    ''' concatenation, so DIR_WK must already end with a path separator.
    ''' </summary>
    Private Function SendProcMain(Optional blnResultDisp As Boolean = False) As Boolean
        Try
            Dim blnResult As Boolean = False
            ' The mode flags are tested in this order, so usePick takes priority over usePack and
            ' usePack over usePickPack. usePickPack sends only the packing file even when useShip
            ' is set. With no mode flag set, only the shipment file is sent, and useShip is not
            ' checked.
            If usePick Then
                If useShip Then
                    'データファイルの存在チェック
                    If File.Exists(info.DIR_WK & OutFileShipmentName) = True Then
                        'データファイルを送信
                        blnResult = SendCommunication(DATA_TYPE_SHIP, info.DIR_WK & OutFileShipmentName, blnResultDisp)
                        ' A failed shipment send ends the method here, so the picking file is
                        ' never sent after a shipment failure.
                        If blnResult = False Then
                            Return False
                        End If
                    End If
                End If
                ' One-second pause before the picking send. It runs even when useShip is off and
                ' nothing was sent before it.
                Threading.Thread.Sleep(1000)
                'データファイルの存在チェック
                If File.Exists(info.DIR_WK & OutFilePickShipName) = True Then
                    'データファイルを送信
                    blnResult = SendCommunication(DATA_TYPE_PICK, info.DIR_WK & OutFilePickShipName, blnResultDisp)
                End If
            ElseIf usePack Then
                If useShip Then
                    'データファイルの存在チェック
                    If File.Exists(info.DIR_WK & OutFileShipmentName) = True Then
                        'データファイルを送信
                        blnResult = SendCommunication(DATA_TYPE_SHIP, info.DIR_WK & OutFileShipmentName, blnResultDisp)
                        ' Same early exit as in the pick branch, so the packing file is not sent
                        ' after a failed shipment send.
                        If blnResult = False Then
                            Return False
                        End If
                    End If
                End If
                ' Same one-second pause as in the pick branch, here placed before the packing
                ' file.
                Threading.Thread.Sleep(1000)
                '梱包データファイルの存在チェック
                If File.Exists(info.DIR_WK & OutFilePackingName) = True Then
                    '梱包データファイルを送信
                    blnResult = SendCommunication(DATA_TYPE_PACK, info.DIR_WK & OutFilePackingName, blnResultDisp)
                End If
            ElseIf usePickPack Then
                '梱包データファイルの存在チェック
                If File.Exists(info.DIR_WK & OutFilePackingName) = True Then
                    '梱包データファイルを送信
                    blnResult = SendCommunication(DATA_TYPE_PACK, info.DIR_WK & OutFilePackingName, blnResultDisp)
                End If
            Else
                'データファイルの存在チェック
                If File.Exists(info.DIR_WK & OutFileShipmentName) = True Then
                    'データファイルを送信
                    blnResult = SendCommunication(DATA_TYPE_SHIP, info.DIR_WK & OutFileShipmentName, blnResultDisp)
                End If
            End If

            ' blnResult reflects only the most recent SendCommunication call, so an earlier
            ' success cannot mask a later failure, but a missing file leaves the earlier value in
            ' place.
            If blnResult = False Then
                Return False
            End If
            Return True

        Catch ex As Exception
            ' Exceptions from the file checks or the send component go to the caller unchanged.
            ' Failures reported through R_PROC_ERR_FLG come back as False instead.
            Throw
        End Try
    End Function

    ''' <summary>
    ''' データ送信処理
    ''' </summary>
    ''' <returns>True:成功 False:失敗</returns>
    Private Function SendCommunication(strDataID As String, strDataFile As String, Optional blnResultDisp As Boolean = False) As Boolean
        Try
            ' This instance is replaced by the result of initComm below, so its own initial
            ' contents are never read.
            Dim cls As New IT2Communication.clsCommunicationInfo

            ' The sender is built from the chain and user identity and the history DB control
            ' object held in info. A new instance is created on every call, so the shipment,
            ' picking and packing sends each get their own sender.
            Dim clsSendCommunication As New IT2Communication.clsCommunicationProcMain(info.DIR_CHAIN_XML, _
                                                                                      info.CHAIN_CODE, _
                                                                                      info.CHAIN_NAME, _
                                                                                      info.USER_CODE, _
                                                                                      info.USER_NAME, _
                                                                                      info.HISTORY_DBCTL_OBJECT)

            'ＩＴ２変換プロシジャーの初期処理
            cls = clsSendCommunication.initComm("SND", strDataID)

            ''初期処理が失敗した場合処理を抜ける
            If cls.R_PROC_ERR_FLG = False Then
                ' R_PROC_ERR_FLG is read as a success flag: False means setup failed. The
                ' component's message is shown, and False is returned before any send is
                ' attempted. The direction string "SND" and strDataID are passed through exactly
                ' as given.
                MsgBox(cls.R_PROC_ERR_MSG, MsgBoxStyle.Exclamation, Me.Text)
                Return False
            End If

            'データ送信
            cls = clsSendCommunication.SendCommunication(strDataFile, blnResultDisp)

            ''送信処理が失敗した場合処理を抜ける
            If cls.R_PROC_ERR_FLG = False Then
                ' Same check after the actual send. A False flag shows the component's message and
                ' returns False, which lets SendProcMain stop before the next file.
                MsgBox(cls.R_PROC_ERR_MSG, MsgBoxStyle.Exclamation, Me.Text)
                Return False
            End If

            Return True

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Stamps the rows that were just sent with updateDate and the SBDH sender and receiver IDs,
    ''' with every statement in one transaction. With usePick it updates the shipment output table
    ''' when useShip is set, then the main output table. Otherwise it updates the picking output
    ''' table when usePickPack is set, then the main output table. Each filter pairs the chain and
    ''' user codes with the validate column under NOT and DBNull and with the flag column under
    ''' DBNull. This selects rows that passed validation and have not been stamped yet, so a repeat
    ''' run does not overwrite an earlier timestamp.
    ''' </summary>
    Private Function setTransUpdate() As Boolean
        Try
            Dim connectionKey As String
            Dim sqlWhere As IT2CommonLib.IT2EXHashTable = New IT2CommonLib.IT2EXHashTable
            Dim drset As IT2CommonLib.IT2EXHashTable = New IT2CommonLib.IT2EXHashTable
            Dim updateSet As IT2CommonLib.IT2EXHashTable = New IT2CommonLib.IT2EXHashTable
            Dim sqlUpdate As String
            Dim TableName As String
            Dim SQLID As String
            Dim dr As DataRow

            'フラグ、更新データセット設定----------------------------------
            Dim strUpdateFlagColumn As String
            Dim strSQLWhere As String

            connectionKey = scr.getExtraValue("ENGINE_NAME")

            ' このメソッドを抜ける際に使用するＤＢアクセス用オブジェクト
            Dim updateEngine As IT2DBEngine.clsBaseEngine
            Dim clsSQLEdit As New IT2DBEngine.clsSQLEdit

            ' ENGINE_NAME selects which engine in info.DBECTL is used. The engine is started only
            ' when engineStatus reports it is not running, so an already open connection is
            ' reused.
            updateEngine = info.DBECTL.getEngine(connectionKey)
            If updateEngine.engineStatus = False Then
                Call updateEngine.engineStart(True)
            End If
            ' updateDate is a form field, and every table updated below receives this same value.
            ' Rows from one send therefore share one timestamp, and code elsewhere in the form can
            ' read the value after this method returns.
            updateDate = Now

            'トランザクション開始
            updateEngine.engineTransStart()

            If usePick Then
                If useShip Then
                    ' The shipment output table uses the OL_-prefixed settings for its flag
                    ' column, validate column and SBDH columns.
                    TableName = scr.getExtraValue(c_DATA_OUT_SHIP_TABLE)
                    SQLID = scr.getExtraValue("UPDATE_SHIPMENT_SQL_ID")
                    strUpdateFlagColumn = scr.getExtraValue("OL_UPDATE_COLUMN")   '出荷送信日時更新カラム
                    strSQLWhere = scr.getExtraValue("OL_UPDATE_WHERE")  '出荷送信validate確認
                    ''出荷送信日時
                    scr.setDBWhereHashChainCode(TableName, sqlWhere)
                    scr.setDBWhereHashUserCode(TableName, sqlWhere)
                    ' The validate column under NOT with DBNull and the flag column with DBNull
                    ' restrict the update to validated rows that have no send timestamp yet.
                    sqlWhere.Add(strSQLWhere, DBNull.Value, "NOT")        'validate
                    sqlWhere.Add(strUpdateFlagColumn, DBNull.Value)

                    'データセット作成・更新データセットの作成
                    makeSQLWhere(sqlWhere, 1)
                    ' The makeSQLWhere call just above, with mode 1, adds the screen's own
                    ' conditions. It is the only call in this file that passes 1 rather than 0.
                    updateSet.Add(strUpdateFlagColumn, updateDate)  '出荷送信データ更新フラグ
                    ' A TEST_FLG_SHIP of exactly 1 writes 1 into the test column. Any other value,
                    ' for example 0 or 2, writes NULL.
                    If info.TEST_FLG_SHIP = 1 Then
                        updateSet.Add(scr.getExtraValue("UPDATE_SBDH_OL_TEST_COLUMN"), 1)
                    Else
                        updateSet.Add(scr.getExtraValue("UPDATE_SBDH_OL_TEST_COLUMN"), DBNull.Value)
                    End If
                    updateSet.Add(scr.getExtraValue("UPDATE_SBDH_OL_TRANS_ID_COLUMN"), info.USER_SBDH_ID)
                    updateSet.Add(scr.getExtraValue("UPDATE_SBDH_OL_TRANS_PUBLISHER_COLUMN"), info.USER_SBDH_ID_PUBLISHER)
                    updateSet.Add(scr.getExtraValue("UPDATE_SBDH_OL_RECEIVE_ID_COLUMN"), info.CHAIN_SBDH_ID)
                    updateSet.Add(scr.getExtraValue("UPDATE_SBDH_OL_RECEIVE_PUBLISHER_COLUMN"), info.CHAIN_SBDH_ID_PUBLISHER)

                    'ＳＱＬ文生成
                    updateEngine.makeDataRowUpdate(dr, SQLID)
                    ' makeDataRowUpdate fills dr from the SQL ID. makeSQLUpdate then combines dr,
                    ' the SET values and the WHERE conditions into one UPDATE statement. drset is
                    ' passed empty here.
                    sqlUpdate = clsSQLEdit.makeSQLUpdate(dr, updateSet, sqlWhere, drset, "")

                    'ＳＱＬ文実行
                    If updateEngine.executeSQL(sqlUpdate) <> 0 Then
                        'ロールバック
                        updateEngine.engineTransRollBack()
                        ' executeSQL returning anything other than zero counts as failure. The
                        ' rollback runs before the message, so returning False leaves nothing from
                        ' this method committed.
                        Call MsgBox("出荷送信更新処理に失敗しました", MsgBoxStyle.Exclamation, Me.Text)
                        Return False
                    End If
                End If
                ' The main output table is updated on every usePick run, whether or not the
                ' shipment table was updated.
                TableName = scr.getExtraValue(c_DATA_OUT_TABLE)
                SQLID = scr.getExtraValue("UPDATE_SQL_ID")
                strUpdateFlagColumn = scr.getExtraValue("UPDATE_COLUMN")
                ' The pick branch takes its validate column from POL_UPDATE_WHERE. The non-pick
                ' update of the same table further down uses OL_UPDATE_WHERE instead.
                strSQLWhere = scr.getExtraValue("POL_UPDATE_WHERE") '出荷送信validate確認

                ' Both tables are cleared because the shipment branch may have filled them for
                ' another table. Without clearing, its SET columns and conditions would be carried
                ' into this statement.
                updateSet.Clear()
                sqlWhere.Clear()

                '出荷送信日時
                scr.setDBWhereHashChainCode(TableName, sqlWhere)
                scr.setDBWhereHashUserCode(TableName, sqlWhere)
                sqlWhere.Add(strSQLWhere, DBNull.Value, "NOT")        'validate
                sqlWhere.Add(strUpdateFlagColumn, DBNull.Value)

                makeSQLWhere(sqlWhere, 0)
                updateSet.Add(strUpdateFlagColumn, updateDate)  '出荷送信データ更新フラグ
                If info.TEST_FLG_SHIP = 1 Then
                    updateSet.Add(scr.getExtraValue("UPDATE_SBDH_TEST_COLUMN"), 1)
                Else
                    updateSet.Add(scr.getExtraValue("UPDATE_SBDH_TEST_COLUMN"), DBNull.Value)
                End If
                updateSet.Add(scr.getExtraValue("UPDATE_SBDH_TRANS_ID_COLUMN"), info.USER_SBDH_ID)
                updateSet.Add(scr.getExtraValue("UPDATE_SBDH_TRANS_PUBLISHER_COLUMN"), info.USER_SBDH_ID_PUBLISHER)
                updateSet.Add(scr.getExtraValue("UPDATE_SBDH_RECEIVE_ID_COLUMN"), info.CHAIN_SBDH_ID)
                updateSet.Add(scr.getExtraValue("UPDATE_SBDH_RECEIVE_PUBLISHER_COLUMN"), info.CHAIN_SBDH_ID_PUBLISHER)

                'ＳＱＬ文生成
                updateEngine.makeDataRowUpdate(dr, SQLID)
                sqlUpdate = clsSQLEdit.makeSQLUpdate(dr, updateSet, sqlWhere, drset, "")

                'ＳＱＬ文実行
                If updateEngine.executeSQL(sqlUpdate) <> 0 Then
                    'ロールバック
                    updateEngine.engineTransRollBack()
                    Call MsgBox("出荷送信更新処理に失敗しました", MsgBoxStyle.Exclamation, Me.Text)
                    Return False
                End If
            Else
                ' Outside pick mode, usePickPack adds an update of the picking output table before
                ' the main one. usePack and the default mode update only the main table.
                If usePickPack Then
                    TableName = scr.getExtraValue(c_PICK_DATA_OUT_TABLE)
                    SQLID = scr.getExtraValue("PICK_UPDATE_SQL_ID")
                    strUpdateFlagColumn = scr.getExtraValue("PICK_UPDATE_COLUMN")
                    strSQLWhere = scr.getExtraValue("POL_UPDATE_WHERE") '出荷送信validate確認

                    updateSet.Clear()
                    sqlWhere.Clear()

                    '出荷送信日時
                    scr.setDBWhereHashChainCode(TableName, sqlWhere)
                    scr.setDBWhereHashUserCode(TableName, sqlWhere)
                    sqlWhere.Add(strSQLWhere, DBNull.Value, "NOT")        'validate
                    sqlWhere.Add(strUpdateFlagColumn, DBNull.Value)

                    ' makeSQLWhere here is called with mode 0, adding the screen's conditions to
                    ' the picking table filter just as for the main table in pick mode.
                    makeSQLWhere(sqlWhere, 0)
                    updateSet.Add(strUpdateFlagColumn, updateDate)  '出荷送信データ更新フラグ
                    If info.TEST_FLG_SHIP = 1 Then
                        updateSet.Add(scr.getExtraValue("PICK_UPDATE_SBDH_TEST_COLUMN"), 1)
                    Else
                        updateSet.Add(scr.getExtraValue("PICK_UPDATE_SBDH_TEST_COLUMN"), DBNull.Value)
                    End If
                    updateSet.Add(scr.getExtraValue("PICK_UPDATE_SBDH_TRANS_ID_COLUMN"), info.USER_SBDH_ID)
                    updateSet.Add(scr.getExtraValue("PICK_UPDATE_SBDH_TRANS_PUBLISHER_COLUMN"), info.USER_SBDH_ID_PUBLISHER)
                    updateSet.Add(scr.getExtraValue("PICK_UPDATE_SBDH_RECEIVE_ID_COLUMN"), info.CHAIN_SBDH_ID)
                    updateSet.Add(scr.getExtraValue("PICK_UPDATE_SBDH_RECEIVE_PUBLISHER_COLUMN"), info.CHAIN_SBDH_ID_PUBLISHER)

                    'ＳＱＬ文生成
                    updateEngine.makeDataRowUpdate(dr, SQLID)
                    sqlUpdate = clsSQLEdit.makeSQLUpdate(dr, updateSet, sqlWhere, drset, "")

                    'ＳＱＬ文実行
                    If updateEngine.executeSQL(sqlUpdate) <> 0 Then
                        'ロールバック
                        updateEngine.engineTransRollBack()
                        ' This message names the summary table, so a failure here can be told
                        ' apart from a failure on the main table.
                        Call MsgBox("出荷送信更新処理に失敗しました：集計表テーブル更新", MsgBoxStyle.Exclamation, Me.Text)
                        Return False
                    End If
                End If
                ' Reached in every non-pick mode. The tables are cleared again because the picking
                ' update above may have filled them.
                updateSet.Clear()
                sqlWhere.Clear()
                TableName = scr.getExtraValue(c_DATA_OUT_TABLE)
                SQLID = scr.getExtraValue("UPDATE_SQL_ID")
                strUpdateFlagColumn = scr.getExtraValue("UPDATE_COLUMN")
                strSQLWhere = scr.getExtraValue("OL_UPDATE_WHERE") '出荷送信validate確認

                '出荷送信日時
                scr.setDBWhereHashChainCode(TableName, sqlWhere)
                scr.setDBWhereHashUserCode(TableName, sqlWhere)
                sqlWhere.Add(strSQLWhere, DBNull.Value, "NOT")        'validate
                sqlWhere.Add(strUpdateFlagColumn, DBNull.Value)
                ' In pick-pack mode the screen's general conditions from makeSQLWhere are not
                ' applied. Instead, unless rdbWhereNo is checked, the column named by
                ' UPDATE_SHIP_WHERE_COLUMN must equal the text of cboWhere2. When rdbWhereNo is
                ' checked, only the chain, user, validate and flag conditions remain.
                If usePickPack Then
                    If rdbWhereNo.Checked = False Then
                        sqlWhere.Add(scr.getExtraValue("UPDATE_SHIP_WHERE_COLUMN"), cboWhere2.Text.ToString())
                    End If
                Else
                    makeSQLWhere(sqlWhere, 0)
                End If

                updateSet.Add(strUpdateFlagColumn, updateDate)  '出荷送信データ更新フラグ
                If info.TEST_FLG_SHIP = 1 Then
                    updateSet.Add(scr.getExtraValue("UPDATE_SBDH_TEST_COLUMN"), 1)
                Else
                    updateSet.Add(scr.getExtraValue("UPDATE_SBDH_TEST_COLUMN"), DBNull.Value)
                End If
                updateSet.Add(scr.getExtraValue("UPDATE_SBDH_TRANS_ID_COLUMN"), info.USER_SBDH_ID)
                updateSet.Add(scr.getExtraValue("UPDATE_SBDH_TRANS_PUBLISHER_COLUMN"), info.USER_SBDH_ID_PUBLISHER)
                updateSet.Add(scr.getExtraValue("UPDATE_SBDH_RECEIVE_ID_COLUMN"), info.CHAIN_SBDH_ID)
                updateSet.Add(scr.getExtraValue("UPDATE_SBDH_RECEIVE_PUBLISHER_COLUMN"), info.CHAIN_SBDH_ID_PUBLISHER)

                'ＳＱＬ文生成
                updateEngine.makeDataRowUpdate(dr, SQLID)
                sqlUpdate = clsSQLEdit.makeSQLUpdate(dr, updateSet, sqlWhere, drset, "")

                'ＳＱＬ文実行
                If updateEngine.executeSQL(sqlUpdate) <> 0 Then
                    'ロールバック
                    updateEngine.engineTransRollBack()
                    Call MsgBox("出荷送信更新処理に失敗しました", MsgBoxStyle.Exclamation, Me.Text)
                    Return False
                End If
            End If

            'トランザクションコミット
            updateEngine.engineTransCommit()
            ' Commit is reached only after every statement in the chosen branch returned zero.
            Return True
        Catch ex As Exception
            ' Exceptions are rethrown as they are.
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Stamps the main output table and its linked rows in the table named by
    ''' DATA_OUT_NONPACK_TABLE with one updateDate, inside one transaction. Its filter has the
    ''' chain, user, validate and screen conditions but no condition on the flag column. It also
    ''' replaces OutDs with a new, empty DataSet.
    ''' </summary>
    Private Function setTransUpdateNonPack() As Boolean
        Try

            'データセットに登録

            OutDs = New DataSet
            Dim connectionKey As String = scr.getExtraValue("ENGINE_NAME")
            Dim TableName As String = scr.getExtraValue(c_DATA_OUT_TABLE)
            Dim SQLID As String = scr.getExtraValue("UPDATE_SQL_ID")
            Dim ColumnOLUpdate As String = scr.getExtraValue("UPDATE_COLUMN")
            Dim ColumnNPUpdate As String = scr.getExtraValue("UPDATE_NONPACK_COLUMN")
            Dim UpdateSql As String
            Dim strSqlWhere As String = scr.getExtraValue("OL_UPDATE_WHERE")
            Dim PackTable As String = scr.getExtraValue("DATA_OUT_NONPACK_TABLE")
            Dim clsSQLEdit As New IT2DBEngine.clsSQLEdit

            Dim dr As DataRow
            Dim selectStr As String
            ' このメソッドを抜ける際に使用するＤＢアクセス用オブジェクト
            Dim updateEngine As IT2DBEngine.clsBaseEngine = info.DBECTL.getEngine(connectionKey)
            ' As in setTransUpdate, the engine is started only when it is not already running.
            ' Here the transaction begins only after both statements have been built.
            If updateEngine.engineStatus = False Then
                Call updateEngine.engineStart(True)
            End If

            Dim whereHash As IT2CommonLib.IT2EXHashTable = New IT2CommonLib.IT2EXHashTable
            Dim drset As IT2CommonLib.IT2EXHashTable = New IT2CommonLib.IT2EXHashTable
            Dim updateSet As IT2CommonLib.IT2EXHashTable = New IT2CommonLib.IT2EXHashTable

            scr.setDBWhereHashChainCode(TableName, whereHash)
            scr.setDBWhereHashUserCode(TableName, whereHash)
            whereHash.Add(strSqlWhere, DBNull.Value, "NOT")
            makeSQLWhere(whereHash, 0)
            ' HashUpdateWhere is given this same table object, so after the method it holds
            ' exactly the conditions used by both statements below.
            HashUpdateWhere = whereHash

            updateDate = Now
            updateSet.Add(ColumnOLUpdate, updateDate)

            'ＳＱＬ文生成
            updateEngine.makeDataRowUpdate(dr, SQLID)
            UpdateSql = clsSQLEdit.makeSQLUpdate(dr, updateSet, whereHash, drset, "")
            ' selectStr is the WHERE clause text on its own. It is reused inside the subquery so
            ' the packing rows chosen are the ones linked to the output rows being stamped.
            selectStr = clsSQLEdit.makeSQLWhere(whereHash, "")

            ' A packing row is stamped when its NP_PACKING_INDEX equals the OL_PACKING_INDEX of
            ' any output row that meets the same conditions. CStr(updateDate) places the timestamp
            ' in quotes in the current culture's date format, so the database must accept that
            ' text as a date.
            Dim updateSelectStr As String = "UPDATE " + PackTable + " SET " + ColumnNPUpdate + "='" + CStr(updateDate) + "' "
            updateSelectStr += " WHERE NP_PACKING_INDEX in (SELECT OL_PACKING_INDEX FROM " + TableName + " " + selectStr + " )"

            'トランザクション開始
            updateEngine.engineTransStart()
            'ＳＱＬ文実行


            If updateEngine.executeSQL(updateSelectStr) <> 0 Then
                'ロールバック
                updateEngine.engineTransRollBack()
                ' The packing table update runs first. Because the output-table statement sits in
                ' the ElseIf condition, it runs only when the packing update returned zero. The
                ' engine's ERR_MSG is appended to the message.
                Call MsgBox("出荷送信更新処理に失敗しました。（出荷梱包テーブル更新）" + vbCrLf + vbCrLf + updateEngine.ERR_MSG, MsgBoxStyle.Exclamation, Me.Text)
                Return False
            ElseIf updateEngine.executeSQL(UpdateSql) <> 0 Then
                'ロールバック
                updateEngine.engineTransRollBack()
                ' Reached only when the packing update succeeded but the output table update
                ' failed. The rollback also undoes the packing stamp.
                Call MsgBox("出荷送信更新処理に失敗しました" + vbCrLf + vbCrLf + updateEngine.ERR_MSG, MsgBoxStyle.Exclamation, Me.Text)
                Return False
            End If


            'トランザクションコミット
            updateEngine.engineTransCommit()

            Return True
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Stamps the main output table much like the non-pick path of setTransUpdate, but writes no
    ''' test column. When useShip is set, it also resets a fixed list of header and detail columns
    ''' for every stamped row, all inside one transaction.
    ''' </summary>
    Private Function setTransUpdate_soltezo() As Boolean
        Try
            Dim connectionKey As String
            Dim whereHash As IT2CommonLib.IT2EXHashTable = New IT2CommonLib.IT2EXHashTable
            Dim drset As IT2CommonLib.IT2EXHashTable = New IT2CommonLib.IT2EXHashTable
            Dim updateSet As IT2CommonLib.IT2EXHashTable = New IT2CommonLib.IT2EXHashTable
            Dim updateTable As String
            Dim SQLID As String
            Dim colOLupdate As String
            Dim strSqlWhere As String
            Dim sqlUpdate As String
            Dim dr As DataRow

            Dim ds As New DataSet
            Dim alIndex As New ArrayList

            connectionKey = scr.getExtraValue("ENGINE_NAME")
            updateTable = scr.getExtraValue(c_DATA_OUT_TABLE)
            SQLID = scr.getExtraValue("UPDATE_SQL_ID")
            colOLupdate = scr.getExtraValue("UPDATE_COLUMN")
            strSqlWhere = scr.getExtraValue("OL_UPDATE_WHERE")  '出荷送信validate確認

            ' このメソッドを抜ける際に使用するＤＢアクセス用オブジェクト
            Dim updateEngine As IT2DBEngine.clsBaseEngine
            Dim clsSQLEdit As New IT2DBEngine.clsSQLEdit

            updateEngine = info.DBECTL.getEngine(connectionKey)
            If updateEngine.engineStatus = False Then
                Call updateEngine.engineStart(True)
            End If
            ' One timestamp serves the whole method. The filter that follows selects validated
            ' rows of the current chain and user whose flag column is still empty.
            updateDate = Now

            ''出荷送信日時
            scr.setDBWhereHashChainCode(updateTable, whereHash)
            scr.setDBWhereHashUserCode(updateTable, whereHash)
            whereHash.Add(strSqlWhere, DBNull.Value, "NOT")        'validate
            whereHash.Add(colOLupdate, DBNull.Value)

            ' makeSQLWhere with mode 0 adds the screen's conditions before the filter is used for
            ' both the read and the stamp.
            makeSQLWhere(whereHash, 0)
            ' Row indexes are read before the stamp. Once the flag column is filled, these rows no
            ' longer match whereHash, so a read afterwards would find nothing and no columns would
            ' be reset. The read runs before the transaction starts.
            If useShip Then
                'データセット作成
                sqlUpdate = "SELECT * FROM " & updateTable & " " & clsSQLEdit.makeSQLWhere(whereHash, "")
                updateEngine.getDataDataSet(ds, updateTable, sqlUpdate)
                For Each indexRow As DataRow In ds.Tables(0).Rows
                    ' Collects OL_INDEX from the first table filled by getDataDataSet. An empty
                    ' result leaves alIndex empty, and the reset loop below then does nothing.
                    alIndex.Add(indexRow("OL_INDEX").ToString)
                Next
            End If

            'トランザクション開始
            updateEngine.engineTransStart()

            '更新データセットの作成
            updateSet.Add(colOLupdate, updateDate)  '出荷送信データ更新フラグ
            ' Only the flag column and the four SBDH ID columns are written. Unlike
            ' setTransUpdate, no test column is set here.
            updateSet.Add(scr.getExtraValue("UPDATE_SBDH_TRANS_ID_COLUMN"), info.USER_SBDH_ID)
            updateSet.Add(scr.getExtraValue("UPDATE_SBDH_TRANS_PUBLISHER_COLUMN"), info.USER_SBDH_ID_PUBLISHER)
            updateSet.Add(scr.getExtraValue("UPDATE_SBDH_RECEIVE_ID_COLUMN"), info.CHAIN_SBDH_ID)
            updateSet.Add(scr.getExtraValue("UPDATE_SBDH_RECEIVE_PUBLISHER_COLUMN"), info.CHAIN_SBDH_ID_PUBLISHER)
            'ＳＱＬ文生成
            updateEngine.makeDataRowUpdate(dr, SQLID)
            sqlUpdate = clsSQLEdit.makeSQLUpdate(dr, updateSet, whereHash, drset, "")
            'ＳＱＬ文実行
            If updateEngine.executeSQL(sqlUpdate) <> 0 Then
                'ロールバック
                updateEngine.engineTransRollBack()
                Call MsgBox("出荷送信更新処理に失敗しました", MsgBoxStyle.Exclamation, Me.Text)
                Return False
            End If

            ' Each collected index runs two statements, one on ORDERSHIP_LIST and one on
            ' ORDERSHIP_DETAILS. Three rows therefore give six statements after the stamp. These
            ' table names are written into the SQL rather than taken from updateTable.
            If useShip Then
                For i As Integer = 0 To alIndex.Count - 1
                    sqlUpdate = "UPDATE ORDERSHIP_LIST SET "
                    sqlUpdate &= "OL_PAYER_GLN = '0', "
                    sqlUpdate &= "OL_PAYER_NAME = NULL, "
                    sqlUpdate &= "OL_PAYER_KANA = NULL, "
                    sqlUpdate &= "OL_BUYER_GLN = '0', "
                    sqlUpdate &= "OL_BUYER_KANA = NULL, "
                    sqlUpdate &= "OL_ADD_TRADE_NUMBER = NULL, "
                    sqlUpdate &= "OL_SHIP_NUMBER = NULL, "
                    ' The direct-delivery GLN becomes '0' only when OL_DIRCT_DELV_CD is present,
                    ' and the name is kept only in that case. With no code, both become NULL.
                    sqlUpdate &= "OL_DIRCT_DELV_GLN = IIF(OL_DIRCT_DELV_CD IS NULL, NULL,'0'), "
                    sqlUpdate &= "OL_DIRCT_DELV_NAME = IIF(OL_DIRCT_DELV_CD IS NULL, NULL,OL_DIRCT_DELV_NAME), "
                    sqlUpdate &= "OL_DIRCT_DELV_KANA = NULL, "
                    sqlUpdate &= "OL_FINL_DELV_GLN = '0', "
                    sqlUpdate &= "OL_FINL_DELV_KANA = NULL, "
                    sqlUpdate &= "OL_SHIPLOC_GLN = '0', "
                    sqlUpdate &= "OL_SHIPLOC_KANA = NULL, "
                    sqlUpdate &= "OL_DISP_SPACE_CD = NULL, "
                    sqlUpdate &= "OL_DISP_SPACE_NAME = NULL, "
                    sqlUpdate &= "OL_DISP_SPACE_KANA = NULL, "
                    sqlUpdate &= "OL_CLAIM_GLN = '0', "
                    sqlUpdate &= "OL_CLAIM_NAME = NULL, "
                    sqlUpdate &= "OL_CLAIM_KANA = NULL, "
                    sqlUpdate &= "OL_SELLER_GLN = '0', "
                    sqlUpdate &= "OL_SELLER_BRANCH = NULL, "
                    sqlUpdate &= "OL_SHIPFROM_CD = NULL, "
                    sqlUpdate &= "OL_DELV_SERVICE_CD = NULL, "
                    sqlUpdate &= "OL_STOCK_TRANS_CD = NULL, "
                    sqlUpdate &= "OL_DELV_CD = NULL, "
                    sqlUpdate &= "OL_DELV_TIME = NULL, "
                    sqlUpdate &= "OL_TRANSPORT_CD = NULL, "
                    sqlUpdate &= "OL_BAR_PRINT = NULL, "
                    sqlUpdate &= "OL_CATEG_NAME1 = NULL, "
                    sqlUpdate &= "OL_CATEG_NAME2 = NULL, "
                    sqlUpdate &= "OL_REC_ABBR_NAME = NULL, "
                    sqlUpdate &= "OL_LABEL_FREE_NAME = NULL, "
                    sqlUpdate &= "OL_LABEL_FREE_KANA = NULL, "
                    sqlUpdate &= "OL_RECV_MAKER_CD = NULL, "
                    sqlUpdate &= "OL_DELV_SHIP_NUMBER = NULL, "
                    sqlUpdate &= "OL_SUB_MAJOR_CATEG = '0', "
                    sqlUpdate &= "OL_DIRCT_DELV_DATE = NULL, "
                    sqlUpdate &= "OL_TRANS_OWNERSHIP_DATE = NULL, "
                    sqlUpdate &= "OL_CAMPAIGN_START_DATE = NULL, "
                    sqlUpdate &= "OL_CAMPAIGN_END_DATE = NULL, "
                    sqlUpdate &= "OL_VALID_UNTILL_DATE = NULL, "
                    sqlUpdate &= "OL_EOS_CD = NULL, "
                    sqlUpdate &= "OL_PB_CD = NULL, "
                    sqlUpdate &= "OL_TEMPERATURE_CD = NULL, "
                    sqlUpdate &= "OL_LIQUOR_CD = NULL, "
                    sqlUpdate &= "OL_PAPERLESS_CD = NULL, "
                    sqlUpdate &= "OL_TRADE_NUMBER_CD = NULL, "
                    sqlUpdate &= "OL_PACK_CD = NULL, "
                    sqlUpdate &= "OL_VAR_MEASURE_CD = NULL, "
                    ' Tax type: with no OL_TAX_RATE the existing value is kept, so NULL stays
                    ' NULL. With a rate, a NULL type becomes '00' and any other type is kept. For
                    ' example, a rate with type NULL gives '00', and a rate with type '10' stays
                    ' '10'.
                    sqlUpdate &= "OL_TAXTYPE_CD = IIF(OL_TAX_RATE IS NULL, IIF(OL_TAXTYPE_CD IS NULL, NULL,OL_TAXTYPE_CD),IIF(OL_TAXTYPE_CD IS NULL, '00',OL_TAXTYPE_CD)), "
                    sqlUpdate &= "OL_FREE_KANA = 'DE', "
                    sqlUpdate &= "OL_SHIP_AMOUNT_SELL_PRICE_TOTAL = NULL, "
                    sqlUpdate &= "OL_SHIP_TAX_TOTAL = NULL, "
                    sqlUpdate &= "OL_SHIP_QUANT_TOTAL = NULL, "
                    sqlUpdate &= "OL_SHIP_UNITQUANT_TOTAL = NULL, "
                    sqlUpdate &= "OL_SHIP_UNIT_WEIGHT_TOTAL = NULL "
                    ' Single quotes in each literal are doubled, so a value containing ' stays
                    ' inside its string. The chain and user column names are looked up from the
                    ' engine for each table.
                    sqlUpdate &= "WHERE OL_INDEX = '" & Replace(alIndex(i).ToString, "'", "''") & "' "
                    sqlUpdate &= "AND " & updateEngine.getChainCodeDBColumn("ORDERSHIP_LIST") & " = '" & Replace(info.CHAIN_CODE, "'", "''") & "' "
                    sqlUpdate &= "AND " & updateEngine.getUserCodeDBColumn("ORDERSHIP_LIST") & " = '" & Replace(info.USER_CODE, "'", "''") & "'"

                    ' Any failure rolls back the whole transaction, including the stamp, so either
                    ' every row is stamped and reset or none is.
                    If updateEngine.executeSQL(sqlUpdate) <> 0 Then
                        'ロールバック
                        updateEngine.engineTransRollBack()
                        Call MsgBox("出荷送信更新処理に失敗しました", MsgBoxStyle.Exclamation, Me.Text)
                        Return False
                    End If

                    sqlUpdate = "UPDATE ORDERSHIP_DETAILS SET "
                    sqlUpdate &= "OD_PREVIOUS_TRADE_NUMBER = NULL, "
                    sqlUpdate &= "OD_PREVIOUS_LINE_NO = NULL, "
                    sqlUpdate &= "OD_SHIP_LINE_NO = NULL, "
                    sqlUpdate &= "OD_SCHEDUL_DATE = NULL, "
                    sqlUpdate &= "OD_DEADLINE_DATE = NULL, "
                    sqlUpdate &= "OD_CENTER_DELV_CD = NULL, "
                    sqlUpdate &= "OD_INTERIM_CD = NULL, "
                    sqlUpdate &= "OD_MAKER_CD = NULL, "
                    sqlUpdate &= "OD_GTIN = '0', "
                    sqlUpdate &= "OD_SUPP_ITEM_CD = NULL, "
                    sqlUpdate &= "OD_ITEM_CD_TYPE = '999', "
                    sqlUpdate &= "OD_SHIP_ITEM_CD = NULL, "
                    sqlUpdate &= "OD_COLOR_CD = '00', "
                    sqlUpdate &= "OD_COLOR_KANA = NULL, "
                    sqlUpdate &= "OD_SIZE_CD = '00', "
                    sqlUpdate &= "OD_SIZE_KANA = NULL, "
                    sqlUpdate &= "OD_PACK_QUANT = NULL, "
                    sqlUpdate &= "OD_PREF_CD = NULL, "
                    sqlUpdate &= "OD_COUNTRY_CD = NULL, "
                    sqlUpdate &= "OD_FIELD_NAME = NULL, "
                    sqlUpdate &= "OD_WATER_AREA_CD = NULL, "
                    sqlUpdate &= "OD_WATER_AREA_NAME = NULL, "
                    sqlUpdate &= "OD_AREA_OF_ORIGIN = NULL, "
                    sqlUpdate &= "OD_GRADE = NULL, "
                    sqlUpdate &= "OD_CLASS = NULL, "
                    sqlUpdate &= "OD_BRAND = NULL, "
                    sqlUpdate &= "OD_ITEM_PR = NULL, "
                    sqlUpdate &= "OD_BIO_CD = NULL, "
                    sqlUpdate &= "OD_BREED_CD = NULL, "
                    sqlUpdate &= "OD_CULT_CD = NULL, "
                    sqlUpdate &= "OD_DEFROST_CD = NULL, "
                    sqlUpdate &= "OD_ITEM_PRESERVE_CD = NULL, "
                    sqlUpdate &= "OD_SHAPE_CD = NULL, "
                    sqlUpdate &= "OD_USE = NULL, "
                    sqlUpdate &= "OD_STATUTO_CLASSIFI_CD = NULL, "
                    sqlUpdate &= "OD_SHIP_ITEM_TAX = NULL, "
                    sqlUpdate &= "OD_ORDER_UNIT_CD = '00', "
                    sqlUpdate &= "OD_ORDER_UNIT_PACKAGE = NULL, "
                    sqlUpdate &= "OD_STOCKOUT_UNIT_QUANT = NULL, "
                    sqlUpdate &= "OD_STOCKOUT_CD = NULL, "
                    sqlUpdate &= "OD_ORDER_UNIT_WEIGHT = NULL, "
                    sqlUpdate &= "OD_ORDER_UNIT_WEIGHT_CD = NULL, "
                    sqlUpdate &= "OD_ORDER_ITEM_WEIGHT = NULL, "
                    sqlUpdate &= "OD_ORDER_WEIGHT = NULL, "
                    sqlUpdate &= "OD_SHIP_WEIGHT = NULL "
                    ' Detail rows are matched on OD_INDEX using the same value read from OL_INDEX,
                    ' so every detail line sharing that value is reset along with its header.
                    sqlUpdate &= "WHERE OD_INDEX = '" & Replace(alIndex(i).ToString, "'", "''") & "' "
                    sqlUpdate &= "AND " & updateEngine.getChainCodeDBColumn("ORDERSHIP_DETAILS") & " = '" & Replace(info.CHAIN_CODE, "'", "''") & "' "
                    sqlUpdate &= "AND " & updateEngine.getUserCodeDBColumn("ORDERSHIP_DETAILS") & " = '" & Replace(info.USER_CODE, "'", "''") & "'"

                    ' A failure here also undoes the header resets from this and earlier
                    ' iterations, because everything shares one transaction.
                    If updateEngine.executeSQL(sqlUpdate) <> 0 Then
                        'ロールバック
                        updateEngine.engineTransRollBack()
                        Call MsgBox("出荷送信更新処理に失敗しました", MsgBoxStyle.Exclamation, Me.Text)
                        Return False
                    End If
                Next
            End If

            'トランザクションコミット
            updateEngine.engineTransCommit()

            ' Commit has run only after the stamp and every header and detail reset returned zero.
            Return True
        Catch ex As Exception
            Throw
        End Try
    End Function
#End Region '送信処理

End Class
