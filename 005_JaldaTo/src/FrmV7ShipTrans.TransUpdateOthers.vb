' Stamps shipment rows as sent, and loads the rows that are due to be sent. There is one stamping
' routine per trading-partner variant. Each setTransUpdate_ routine gets the database engine named
' in the screen's extra settings and starts it if needed. It then builds a WHERE hashtable from
' the chain code, the user code and two configured columns. Inside one transaction it writes the
' send time and the SBDH sender and receiver values through a generated UPDATE, committing on
' success and rolling back with a message when a statement returns nonzero. The variants differ in
' where the sender and receiver values come from, in whether a test column is written, and, for
' setTransUpdate_Torleren, in whether header and detail fields are also reset row by row.
' getOutData fills the form's OutDs and keeps its WHERE hashtable in HashUpdateWhere; every
' routine here shares the form fields scr, info and updateDate and the form method makeSQLWhere.
Option Strict Off
Option Explicit On

Imports IT2CommonLib.ClsCommon
Imports IT2CommonLib.ClsFuncMenu
Imports IT2logger.clsLogger
Imports IT2ShareInfo.clsShareInfo
Imports IT2ScreenCtl.clsScreenCtl
Imports IT2DBEngine.clsBaseEngine
Imports IT2DBEngine.clsSQLEdit
Imports IT2DBEngine.clsDBExec
Imports CyveVex.clsCommonMst

Partial Public Class FrmV7ShipTrans
    Inherits System.Windows.Forms.Form

    '送信対象データセット

    '更新処理時刻

    'SQL実行時使用定数

    ''' <summary>
    ''' 出荷データの送信可否更新処理（ダイエー）
    ''' 参考：clsV7ScreenOutDef.setTransUpdate_Torleren
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function setTransUpdate_Torleren() As Boolean
        ' Returns True only after the commit. Returns False after a rollback when any statement's
        ' executeSQL result is nonzero. Exceptions are rethrown to the caller unchanged, so this
        ' method shows no message for them.
        Try
            Dim engName As String
            Dim updID As String
            Dim updTable As String
            Dim updColmn As String
            Dim updWhere As String
            Dim updSQL As String
            Dim dRow As DataRow

            Dim ht As New IT2CommonLib.IT2EXHashTable
            Dim htData As New IT2CommonLib.IT2EXHashTable
            Dim htPara As New IT2CommonLib.IT2EXHashTable
            Dim dsData As New DataSet
            Dim al As New ArrayList

            Dim engine As IT2DBEngine.clsBaseEngine
            Dim sqled As New IT2DBEngine.clsSQLEdit

            ' The engine name, target table, SQL ID and column names all come from the screen's
            ' extra settings, so the stamp works on whatever table c_DATA_OUT_TABLE resolves to.
            ' The reset statements further down, however, name ORDERSHIP_LIST and
            ' ORDERSHIP_DETAILS directly.
            engName = scr.getExtraValue("ENGINE_NAME")
            updTable = scr.getExtraValue(c_DATA_OUT_TABLE)
            updID = scr.getExtraValue("UPDATE_SQL_ID")
            updColmn = scr.getExtraValue("UPDATE_COLUMN")
            updWhere = scr.getExtraValue("OL_UPDATE_WHERE")

            'データベースエンジン取得・スタートチェック
            engine = info.DBECTL.getEngine(engName)
            ' The engine is started only when engineStatus reports it is not running, so repeated
            ' sends reuse an engine that is already open.
            If engine.engineStatus = False Then
                engine.engineStart(True)
            End If

            ' One timestamp is taken before any SQL runs, so every row stamped by this call
            ' receives the identical value. It is kept in a form field, so it is still readable
            ' after the method returns.
            updateDate = Now

            '***************************************************************
            ' 出荷行を更新
            '***************************************************************
            'WHERE句設定
            scr.setDBWhereHashChainCode(updTable, ht)
            ' The WHERE is built in a fixed order. Chain code and user code limit rows to the
            ' current partner and user. Then updWhere is added with DBNull under "NOT", and
            ' updColmn is added with DBNull. Finally makeSQLWhere appends the state conditions for
            ' DataType 0, which getOutData's parameter doc lists as the not-yet-sent case.
            scr.setDBWhereHashUserCode(updTable, ht)
            ht.Add(updWhere, DBNull.Value, "NOT")
            ht.Add(updColmn, DBNull.Value)
            makeSQLWhere(ht, 0)

            '*********************************************************************
            ' WHERE条件で対象となるORDERSHIP_LISTのリストを一度配列に保存しておく
            ' 後続の処理で更新するため
            '*********************************************************************
            If useShip Then
                ' Header keys are read before the stamp is written, and outside the transaction.
                ' This is needed because the stamp changes updColmn, which the WHERE tests against
                ' DBNull, so the same WHERE run afterwards would no longer pick these rows. Each
                ' OL_INDEX is kept as a string for the per-row resets below.
                updSQL = "SELECT * FROM " & updTable & " " & sqled.makeSQLWhere(ht, "")
                engine.getDataDataSet(dsData, updTable, updSQL)
                For Each dr As DataRow In dsData.Tables(0).Rows
                    '対象となったOL_INDEXの値を配列に保存
                    al.Add(dr("OL_INDEX").ToString)
                Next
            End If

            'トランザクション処理開始
            engine.engineTransStart()

            '更新する値を設定
            htData.Add(updColmn, updateDate)
            ' The four SBDH column names come from settings, while their values come from the
            ' shared info object. The sender ID and publisher come from the user side, and the
            ' receiver ID and publisher come from the chain side.
            htData.Add(scr.getExtraValue("UPDATE_SBDH_TRANS_ID_COLUMN"), info.USER_SBDH_ID)
            htData.Add(scr.getExtraValue("UPDATE_SBDH_TRANS_PUBLISHER_COLUMN"), info.USER_SBDH_ID_PUBLISHER)
            htData.Add(scr.getExtraValue("UPDATE_SBDH_RECEIVE_ID_COLUMN"), info.CHAIN_SBDH_ID)
            htData.Add(scr.getExtraValue("UPDATE_SBDH_RECEIVE_PUBLISHER_COLUMN"), info.CHAIN_SBDH_ID_PUBLISHER)

            ' CDbl throws on a non-numeric flag, and that exception leaves through the rethrow.
            ' For example, "1" converts to 1 and writes 1 to the test column, while "0" or any
            ' other number writes DBNull.
            If CDbl(info.TEST_FLG_SHIP) = 1 Then
                htData.Add(scr.getExtraValue("UPDATE_SBDH_TEST_COLUMN"), 1)
            Else
                htData.Add(scr.getExtraValue("UPDATE_SBDH_TEST_COLUMN"), DBNull.Value)
            End If

            'UPDATE文編集
            engine.makeDataRowUpdate(dRow, updID)
            ' makeDataRowUpdate is given dRow and the SQL ID first. makeSQLUpdate then combines
            ' dRow, the new values in htData and the WHERE in ht into one UPDATE string; htPara is
            ' passed in empty.
            updSQL = sqled.makeSQLUpdate(dRow, htData, ht, htPara, "")

            'SQL実行
            If engine.executeSQL(updSQL) <> 0 Then
                ' A nonzero result from executeSQL counts as failure. The rollback removes the
                ' stamp from every matched row, the user sees a message, and the method returns
                ' False instead of throwing.
                engine.engineTransRollBack()
                MsgBox("出荷送信更新処理に失敗しました", MsgBoxStyle.Exclamation, Me.Text)
                Return False
            End If

            ' The resets run inside the same transaction as the stamp, as one header statement and
            ' one detail statement per captured key. A failure on any key therefore undoes the
            ' stamp and all earlier resets. With no captured keys the loop does nothing and only
            ' the stamp is committed.
            If useShip Then
                For i As Integer = 0 To al.Count - 1
                    '***************************************************************
                    ' 出荷レコード更新
                    '***************************************************************
                    'UPDATE文編集
                    updSQL = "UPDATE ORDERSHIP_LIST SET "
                    '必須などのＦＶマークのないものはNULL埋め
                    updSQL &= "OL_PAYER_GLN = '0', "
                    ' Each assignment to a literal '0' or NULL overwrites that field on every
                    ' captured header, whatever it held before. The IIF assignments below instead
                    ' derive the new value from the row's own columns.
                    updSQL &= "OL_PAYER_NAME = NULL, "
                    updSQL &= "OL_PAYER_KANA = NULL, "
                    updSQL &= "OL_BUYER_GLN = '0', "
                    updSQL &= "OL_SHIP_NUMBER = NULL, "
                    ' The three direct-delivery fields depend on OL_DIRCT_DELV_CD. When a code is
                    ' present, the GLN becomes '0' and the name and kana are kept; when there is
                    ' no code, all three become NULL.
                    updSQL &= "OL_DIRCT_DELV_GLN = IIF(OL_DIRCT_DELV_CD IS NULL, NULL,'0'), "
                    updSQL &= "OL_DIRCT_DELV_NAME = IIF(OL_DIRCT_DELV_CD IS NULL, NULL,OL_DIRCT_DELV_NAME), "
                    updSQL &= "OL_DIRCT_DELV_KANA = IIF(OL_DIRCT_DELV_CD IS NULL, NULL,OL_DIRCT_DELV_KANA), "
                    updSQL &= "OL_FINL_DELV_GLN = '0', "
                    updSQL &= "OL_SHIPLOC_GLN = '0', "
                    updSQL &= "OL_SHIPLOC_NAME = NULL, "
                    updSQL &= "OL_CLAIM_GLN = '0', "
                    updSQL &= "OL_SELLER_GLN = '0', "
                    updSQL &= "OL_SHIPFROM_CD = NULL, "
                    updSQL &= "OL_DELV_TIME = NULL, "
                    updSQL &= "OL_TRANSPORT_CD = NULL, "
                    updSQL &= "OL_RECV_MAKER_CD = NULL, "
                    updSQL &= "OL_CORRECT_DIRCT_DELV_DATE = NULL, "
                    updSQL &= "OL_VALID_UNTILL_DATE = NULL, "
                    updSQL &= "OL_EOS_CD = NULL, "
                    updSQL &= "OL_TRADE_NUMBER_CD = NULL, "
                    updSQL &= "OL_PACK_CD = NULL, "
                    updSQL &= "OL_VAR_MEASURE_CD = NULL, "
                    '税率が入っていたら課税区分は必須（00をセット）
                    updSQL &= "OL_TAXTYPE_CD = IIF(OL_TAX_RATE IS NULL, IIF(OL_TAXTYPE_CD IS NULL, NULL,OL_TAXTYPE_CD),IIF(OL_TAXTYPE_CD IS NULL, '00',OL_TAXTYPE_CD)), "
                    updSQL &= "OL_SHIP_TAX_TOTAL = NULL, "
                    updSQL &= "OL_SHIP_UNITQUANT_TOTAL = NULL, "
                    ' The last assignment has no trailing comma, so the WHERE text can follow it
                    ' directly.
                    updSQL &= "OL_SHIP_UNIT_WEIGHT_TOTAL = NULL "
                    'WHERE文
                    updSQL &= "WHERE OL_INDEX = '" & Replace(al.Item(i).ToString, "'", "''") & "' "
                    updSQL &= "AND " & engine.getChainCodeDBColumn("ORDERSHIP_LIST") & " = '" & Replace(info.CHAIN_CODE, "'", "''") & "' "
                    updSQL &= "AND " & engine.getUserCodeDBColumn("ORDERSHIP_LIST") & " = '" & Replace(info.USER_CODE, "'", "''") & "'"

                    'SQL実行
                    If engine.executeSQL(updSQL) <> 0 Then
                        engine.engineTransRollBack()
                        MsgBox("出荷送信更新処理に失敗しました", MsgBoxStyle.Exclamation, Me.Text)
                        Return False
                    End If

                    '***************************************************************
                    ' 出荷明細更新
                    '***************************************************************
                    '親行連動項目を初期状態に戻す
                    'UPDATE文編集
                    updSQL = "UPDATE ORDERSHIP_DETAILS SET "
                    ' Details are tied to their header through OD_INDEX holding the header's
                    ' OL_INDEX value. One statement therefore resets every detail line under the
                    ' captured header, whatever the number of lines.
                    updSQL &= "OD_PREVIOUS_TRADE_NUMBER = NULL, "
                    updSQL &= "OD_PREVIOUS_LINE_NO = NULL, "
                    updSQL &= "OD_SHIP_LINE_NO = NULL, "
                    updSQL &= "OD_MINOR_CATEG = NULL, "
                    updSQL &= "OD_SCHEDUL_DATE = NULL, "
                    updSQL &= "OD_CENTER_DELV_CD = NULL, "
                    updSQL &= "OD_INTERIM_CD = NULL, "
                    updSQL &= "OD_MAKER_CD = NULL, "
                    ' OD_SUPP_ITEM_CD is the only detail field set to '0'; every other field in
                    ' this statement becomes NULL.
                    updSQL &= "OD_SUPP_ITEM_CD = '0', "
                    updSQL &= "OD_SHIP_ITEM_CD = NULL, "
                    updSQL &= "OD_ITEM_SPEC = NULL, "
                    updSQL &= "OD_ITEM_SPEC_KANA = NULL, "
                    updSQL &= "OD_PACK_QUANT = NULL, "
                    updSQL &= "OD_PREF_CD = NULL, "
                    updSQL &= "OD_COUNTRY_CD = NULL, "
                    updSQL &= "OD_FIELD_NAME = NULL, "
                    updSQL &= "OD_WATER_AREA_CD = NULL, "
                    updSQL &= "OD_WATER_AREA_NAME = NULL, "
                    updSQL &= "OD_AREA_OF_ORIGIN = NULL, "
                    updSQL &= "OD_GRADE = NULL, "
                    updSQL &= "OD_CLASS = NULL, "
                    updSQL &= "OD_BRAND = NULL, "
                    updSQL &= "OD_ITEM_PR = NULL, "
                    updSQL &= "OD_BIO_CD = NULL, "
                    updSQL &= "OD_BREED_CD = NULL, "
                    updSQL &= "OD_CULT_CD = NULL, "
                    updSQL &= "OD_DEFROST_CD = NULL, "
                    updSQL &= "OD_ITEM_PRESERVE_CD = NULL, "
                    updSQL &= "OD_SHAPE_CD = NULL, "
                    updSQL &= "OD_USE = NULL, "
                    updSQL &= "OD_SHIP_ITEM_TAX = NULL, "
                    updSQL &= "OD_ORDER_UNIT_WEIGHT = NULL, "
                    updSQL &= "OD_ORDER_UNIT_WEIGHT_CD = NULL, "
                    updSQL &= "OD_ORDER_ITEM_WEIGHT = NULL, "
                    updSQL &= "OD_ORDER_WEIGHT = NULL, "
                    updSQL &= "OD_SHIP_WEIGHT = NULL "
                    'WHERE文
                    updSQL &= "WHERE OD_INDEX = '" & Replace(al.Item(i).ToString, "'", "''") & "' "
                    updSQL &= "AND " & engine.getChainCodeDBColumn("ORDERSHIP_DETAILS") & " = '" & Replace(info.CHAIN_CODE, "'", "''") & "' "
                    updSQL &= "AND " & engine.getUserCodeDBColumn("ORDERSHIP_DETAILS") & " = '" & Replace(info.USER_CODE, "'", "''") & "'"

                    'SQL実行
                    If engine.executeSQL(updSQL) <> 0 Then
                        engine.engineTransRollBack()
                        MsgBox("出荷送信更新処理に失敗しました", MsgBoxStyle.Exclamation, Me.Text)
                        Return False
                    End If
                Next
            End If


            ' The commit is reached only after the stamp and, when useShip is set, every header
            ' and detail reset have succeeded.
            engine.engineTransCommit()
            Return True
        Catch ex As Exception
            ' Throw without an argument keeps the original stack trace for the caller.
            Throw
        End Try
    End Function
    ''' <summary>
    ''' 出荷データの送信可否更新処理
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function setTransUpdate_YB() As Boolean
        ' Same stamping as the Torleren variant, but it writes no test column and resets no header or
        ' detail fields.
        Try
            Dim engName As String
            Dim updID As String
            Dim updTable As String
            Dim updColmn As String
            Dim updWhere As String
            Dim updSQL As String
            Dim dRow As DataRow

            Dim ht As New IT2CommonLib.IT2EXHashTable
            Dim htData As New IT2CommonLib.IT2EXHashTable
            Dim htPara As New IT2CommonLib.IT2EXHashTable
            Dim dsData As New DataSet
            Dim al As New ArrayList

            Dim engine As IT2DBEngine.clsBaseEngine
            Dim sqled As New IT2DBEngine.clsSQLEdit

            engName = scr.getExtraValue("ENGINE_NAME")
            updTable = scr.getExtraValue(c_DATA_OUT_TABLE)
            updID = scr.getExtraValue("UPDATE_SQL_ID")
            updColmn = scr.getExtraValue("UPDATE_COLUMN")
            updWhere = scr.getExtraValue("OL_UPDATE_WHERE")

            'データベースエンジン取得・スタートチェック
            engine = info.DBECTL.getEngine(engName)
            If engine.engineStatus = False Then
                engine.engineStart(True)
            End If

            updateDate = Now

            '***************************************************************
            ' 出荷行を更新
            '***************************************************************
            'WHERE句設定
            scr.setDBWhereHashChainCode(updTable, ht)
            scr.setDBWhereHashUserCode(updTable, ht)
            ht.Add(updWhere, DBNull.Value, "NOT")
            ht.Add(updColmn, DBNull.Value)
            makeSQLWhere(ht, 0)

            '*********************************************************************
            ' WHERE条件で対象となるORDERSHIP_LISTのリストを一度配列に保存しておく
            ' 後続の処理で更新するため
            '*********************************************************************
            If useShip Then
                ' When useShip is set, header keys are still read into al before the transaction
                ' begins, exactly as in the Torleren variant.
                updSQL = "SELECT * FROM " & updTable & " " & sqled.makeSQLWhere(ht, "")
                engine.getDataDataSet(dsData, updTable, updSQL)
                For Each dr As DataRow In dsData.Tables(0).Rows
                    '対象となったOL_INDEXの値を配列に保存
                    al.Add(dr("OL_INDEX").ToString)
                Next
            End If

            'トランザクション処理開始
            engine.engineTransStart()

            '更新する値を設定
            htData.Add(updColmn, updateDate)
            htData.Add(scr.getExtraValue("UPDATE_SBDH_TRANS_ID_COLUMN"), info.USER_SBDH_ID)
            htData.Add(scr.getExtraValue("UPDATE_SBDH_TRANS_PUBLISHER_COLUMN"), info.USER_SBDH_ID_PUBLISHER)
            htData.Add(scr.getExtraValue("UPDATE_SBDH_RECEIVE_ID_COLUMN"), info.CHAIN_SBDH_ID)
            htData.Add(scr.getExtraValue("UPDATE_SBDH_RECEIVE_PUBLISHER_COLUMN"), info.CHAIN_SBDH_ID_PUBLISHER)

            'UPDATE文編集
            engine.makeDataRowUpdate(dRow, updID)
            updSQL = sqled.makeSQLUpdate(dRow, htData, ht, htPara, "")

            'SQL実行
            If engine.executeSQL(updSQL) <> 0 Then
                engine.engineTransRollBack()
                MsgBox("出荷送信更新処理に失敗しました", MsgBoxStyle.Exclamation, Me.Text)
                Return False
            End If

            ' The commit leaves matched rows with updColmn set to updateDate, so the DBNull
            ' condition on that column no longer selects them.
            engine.engineTransCommit()
            Return True
        Catch ex As Exception
            Throw
        End Try
    End Function
    ''' <summary>
    ''' 出荷データの送信可否更新処理（オリンピック）
    ''' バージョン2
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function setTransUpdate_Norritro() As Boolean
        Try
            Dim engName As String
            Dim updID As String
            Dim updTable As String
            Dim updColmn As String
            Dim updWhere As String
            Dim updSQL As String
            Dim dRow As DataRow

            Dim ht As New IT2CommonLib.IT2EXHashTable
            Dim htData As New IT2CommonLib.IT2EXHashTable
            Dim htPara As New IT2CommonLib.IT2EXHashTable

            Dim engine As IT2DBEngine.clsBaseEngine
            Dim sqled As New IT2DBEngine.clsSQLEdit

            engName = scr.getExtraValue("ENGINE_NAME")
            updTable = scr.getExtraValue(c_DATA_OUT_TABLE)
            updID = scr.getExtraValue("UPDATE_SQL_ID")
            updColmn = scr.getExtraValue("UPDATE_COLUMN")
            updWhere = scr.getExtraValue("OL_UPDATE_WHERE")

            'データベースエンジン取得・スタートチェック
            engine = info.DBECTL.getEngine(engName)
            If engine.engineStatus = False Then
                engine.engineStart(True)
            End If

            ' Setting the shared updateDate just before the update keeps it equal to the value
            ' written to updColmn.
            updateDate = Now

            '***************************************************************
            ' 出荷行を更新
            '***************************************************************
            'WHERE句設定
            scr.setDBWhereHashChainCode(updTable, ht)
            scr.setDBWhereHashUserCode(updTable, ht)
            ht.Add(updWhere, DBNull.Value, "NOT")
            ht.Add(updColmn, DBNull.Value)
            ' No header keys are captured in this variant, so only the stamp and SBDH columns
            ' change. The other fields of the matched rows are left as they are.
            makeSQLWhere(ht, 0)

            'トランザクション処理開始
            engine.engineTransStart()

            '更新する値を設定
            htData.Add(updColmn, updateDate)
            ' Unlike the Torleren and YB variants, the sender ID column receives info.USER_CODE
            ' rather than info.USER_SBDH_ID. The publisher and receiver values come from the same
            ' info members as in those variants.
            htData.Add(scr.getExtraValue("UPDATE_SBDH_TRANS_ID_COLUMN"), info.USER_CODE)
            htData.Add(scr.getExtraValue("UPDATE_SBDH_TRANS_PUBLISHER_COLUMN"), info.USER_SBDH_ID_PUBLISHER)
            htData.Add(scr.getExtraValue("UPDATE_SBDH_RECEIVE_ID_COLUMN"), info.CHAIN_SBDH_ID)
            htData.Add(scr.getExtraValue("UPDATE_SBDH_RECEIVE_PUBLISHER_COLUMN"), info.CHAIN_SBDH_ID_PUBLISHER)

            'UPDATE文編集
            engine.makeDataRowUpdate(dRow, updID)
            updSQL = sqled.makeSQLUpdate(dRow, htData, ht, htPara, "")

            '処理件数が0件でもエラーとはしない。

            'SQL実行
            If engine.executeSQL(updSQL) <> 0 Then
                engine.engineTransRollBack()
                MsgBox("出荷送信更新処理に失敗しました", MsgBoxStyle.Exclamation, Me.Text)
                Return False
            End If

            ' The commit is reached only when executeSQL returned zero.
            engine.engineTransCommit()
            Return True
        Catch ex As Exception
            Throw
        End Try
    End Function
    ''' <summary>
    ''' 出荷データの送信可否更新処理
    ''' 送り状未発行がある場合
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function setTransUpdate_CoopBMS() As Boolean
        Try
            Dim engName As String
            Dim updID As String
            Dim updTable As String
            Dim updColmn As String
            Dim updWhere As String
            Dim dRow As DataRow = Nothing
            Dim updSQL As String = String.Empty
            Dim ht As New IT2CommonLib.IT2EXHashTable
            Dim htData As New IT2CommonLib.IT2EXHashTable
            Dim htPara As New IT2CommonLib.IT2EXHashTable
            Dim engine As IT2DBEngine.clsBaseEngine
            Dim sqled As New IT2DBEngine.clsSQLEdit

            engName = scr.getExtraValue("ENGINE_NAME")
            updID = scr.getExtraValue("UPDATE_SQL_ID")
            updTable = scr.getExtraValue(c_DATA_OUT_TABLE)
            updColmn = scr.getExtraValue("UPDATE_COLUMN")
            updWhere = scr.getExtraValue("OL_UPDATE_WHERE")

            'データベースエンジン取得・スタートチェック
            engine = info.DBECTL.getEngine(engName)
            If engine.engineStatus = False Then
                ' The engine start check and the setting lookups above follow the same order as
                ' the other variants.
                engine.engineStart(True)
            End If

            updateDate = Now

            '出荷行を更新
            'WHERE句設定
            scr.setDBWhereHashChainCode(updTable, ht)
            scr.setDBWhereHashUserCode(updTable, ht)
            ht.Add(updWhere, DBNull.Value, "NOT")
            ht.Add(updColmn, DBNull.Value)
            ' An extra equality condition narrows the stamp to rows whose OL_SHIP_NOTIFI_REQ_CD is
            ' "01". Matched rows with any other code keep updColmn unset after this call.
            ht.Add("OL_SHIP_NOTIFI_REQ_CD", "01")
            makeSQLWhere(ht, 0)

            'トランザクション処理開始
            engine.engineTransStart()

            '更新する値を設定
            htData.Add(updColmn, updateDate)
            ' The sender ID is info.USER_CODE, as in the Norritro variant. The test column follows
            ' info.TEST_FLG_SHIP the same way as in the Torleren variant: 1 for a flag of 1,
            ' DBNull otherwise.
            htData.Add(scr.getExtraValue("UPDATE_SBDH_TRANS_ID_COLUMN"), info.USER_CODE)
            htData.Add(scr.getExtraValue("UPDATE_SBDH_TRANS_PUBLISHER_COLUMN"), info.USER_SBDH_ID_PUBLISHER)
            htData.Add(scr.getExtraValue("UPDATE_SBDH_RECEIVE_ID_COLUMN"), info.CHAIN_SBDH_ID)
            htData.Add(scr.getExtraValue("UPDATE_SBDH_RECEIVE_PUBLISHER_COLUMN"), info.CHAIN_SBDH_ID_PUBLISHER)
            If CDbl(info.TEST_FLG_SHIP) = 1 Then
                htData.Add(scr.getExtraValue("UPDATE_SBDH_TEST_COLUMN"), 1)
            Else
                htData.Add(scr.getExtraValue("UPDATE_SBDH_TEST_COLUMN"), DBNull.Value)
            End If

            'UPDATE文編集
            engine.makeDataRowUpdate(dRow, updID)
            updSQL = sqled.makeSQLUpdate(dRow, htData, ht, htPara, "")

            'SQL実行
            If engine.executeSQL(updSQL) <> 0 Then
                ' A rollback here leaves every row, including those with code "01", without the
                ' stamp.
                engine.engineTransRollBack()
                MsgBox("出荷送信更新処理に失敗しました", MsgBoxStyle.Exclamation, Me.Text)
                Return False
            End If

            engine.engineTransCommit()
            Return True
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' 出荷データの送信可否更新処理
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function setTransUpdate_Talneza() As Boolean
        Try
            Dim engName As String
            Dim updID As String
            Dim updTable As String
            Dim updColmn As String
            Dim updWhere As String
            Dim dRow As DataRow = Nothing
            Dim updSQL As String = String.Empty
            Dim ht As New IT2CommonLib.IT2EXHashTable
            Dim htData As New IT2CommonLib.IT2EXHashTable
            Dim htPara As New IT2CommonLib.IT2EXHashTable
            Dim engine As IT2DBEngine.clsBaseEngine
            Dim sqled As New IT2DBEngine.clsSQLEdit
            Dim chainName As String = String.Empty
            Dim chainSBDH As String = String.Empty

            engName = scr.getExtraValue("ENGINE_NAME")
            updID = scr.getExtraValue("UPDATE_SQL_ID")
            updTable = scr.getExtraValue(c_DATA_OUT_TABLE)
            updColmn = scr.getExtraValue("UPDATE_COLUMN")
            updWhere = scr.getExtraValue("OL_UPDATE_WHERE")

            'データベースエンジン取得・スタートチェック
            engine = info.DBECTL.getEngine(engName)
            If engine.engineStatus = False Then
                engine.engineStart(True)
            End If

            '売上先から受領先SBDH_ID情報を導く
            chainName = cboWhere1.Text.ToString
            ' Mid is 1-based. For example, combo text "AB12 Store" gives "12", and the sender ID
            ' becomes USER_SBDH_ID followed by "12".
            chainSBDH = info.USER_SBDH_ID & Mid(chainName, 3, 2)

            updateDate = Now

            '出荷行を更新
            'WHERE句設定
            scr.setDBWhereHashChainCode(updTable, ht)
            scr.setDBWhereHashUserCode(updTable, ht)
            ht.Add(updWhere, DBNull.Value, "NOT")
            ht.Add(updColmn, DBNull.Value)
            makeSQLWhere(ht, 0)

            'トランザクション処理開始
            engine.engineTransStart()

            '更新する値を設定
            htData.Add(updColmn, updateDate)
            ' The derived value replaces info.USER_SBDH_ID in the sender ID column. The receiver
            ' ID and both publishers still come from info.
            htData.Add(scr.getExtraValue("UPDATE_SBDH_TRANS_ID_COLUMN"), chainSBDH)
            htData.Add(scr.getExtraValue("UPDATE_SBDH_TRANS_PUBLISHER_COLUMN"), info.USER_SBDH_ID_PUBLISHER)
            htData.Add(scr.getExtraValue("UPDATE_SBDH_RECEIVE_ID_COLUMN"), info.CHAIN_SBDH_ID)
            htData.Add(scr.getExtraValue("UPDATE_SBDH_RECEIVE_PUBLISHER_COLUMN"), info.CHAIN_SBDH_ID_PUBLISHER)

            'UPDATE文編集
            engine.makeDataRowUpdate(dRow, updID)
            updSQL = sqled.makeSQLUpdate(dRow, htData, ht, htPara, "")

            'SQL実行
            If engine.executeSQL(updSQL) <> 0 Then
                engine.engineTransRollBack()
                MsgBox("出荷送信更新処理に失敗しました", MsgBoxStyle.Exclamation, Me.Text)
                Return False
            End If

            ' Commit only after the single UPDATE returned zero; no per-row resets happen in this
            ' variant.
            engine.engineTransCommit()
            Return True
        Catch ex As Exception
            Throw
        End Try
    End Function
    ''' <summary>
    ''' ビックカメラG-FOOT出荷文送信処理
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function setTransUpdate_GFoot() As Boolean
        ' Same stamping as the Talneza variant, with the test column added.
        Try
            Dim engName As String
            Dim updID As String
            Dim updTable As String
            Dim updColmn As String
            Dim updWhere As String
            Dim dRow As DataRow = Nothing
            Dim updSQL As String = String.Empty
            Dim ht As New IT2CommonLib.IT2EXHashTable
            Dim htData As New IT2CommonLib.IT2EXHashTable
            Dim htPara As New IT2CommonLib.IT2EXHashTable
            Dim engine As IT2DBEngine.clsBaseEngine
            Dim sqled As New IT2DBEngine.clsSQLEdit
            Dim chainName As String = String.Empty
            Dim chainSBDH As String = String.Empty

            engName = scr.getExtraValue("ENGINE_NAME")
            updID = scr.getExtraValue("UPDATE_SQL_ID")
            updTable = scr.getExtraValue(c_DATA_OUT_TABLE)
            updColmn = scr.getExtraValue("UPDATE_COLUMN")
            updWhere = scr.getExtraValue("OL_UPDATE_WHERE")

            'データベースエンジン取得・スタートチェック
            engine = info.DBECTL.getEngine(engName)
            If engine.engineStatus = False Then
                engine.engineStart(True)
            End If

            '売上先から受領先SBDH_ID情報を導く
            chainName = cboWhere1.Text.ToString
            ' Derived the same way as in the Talneza variant: USER_SBDH_ID plus characters 3 and 4
            ' of the combo text.
            chainSBDH = info.USER_SBDH_ID & Mid(chainName, 3, 2)

            ' The shared timestamp is taken after the combo is read and before the WHERE is built.
            ' It is the exact value written to updColmn below.
            updateDate = Now

            '出荷行を更新
            'WHERE句設定
            scr.setDBWhereHashChainCode(updTable, ht)
            scr.setDBWhereHashUserCode(updTable, ht)
            ht.Add(updWhere, DBNull.Value, "NOT")
            ht.Add(updColmn, DBNull.Value)
            makeSQLWhere(ht, 0)

            'トランザクション処理開始
            engine.engineTransStart()

            '更新する値を設定
            htData.Add(updColmn, updateDate)
            htData.Add(scr.getExtraValue("UPDATE_SBDH_TRANS_ID_COLUMN"), chainSBDH)
            htData.Add(scr.getExtraValue("UPDATE_SBDH_TRANS_PUBLISHER_COLUMN"), info.USER_SBDH_ID_PUBLISHER)
            htData.Add(scr.getExtraValue("UPDATE_SBDH_RECEIVE_ID_COLUMN"), info.CHAIN_SBDH_ID)
            htData.Add(scr.getExtraValue("UPDATE_SBDH_RECEIVE_PUBLISHER_COLUMN"), info.CHAIN_SBDH_ID_PUBLISHER)
            If CDbl(info.TEST_FLG_SHIP) = 1 Then
                htData.Add(scr.getExtraValue("UPDATE_SBDH_TEST_COLUMN"), 1)
            Else
                htData.Add(scr.getExtraValue("UPDATE_SBDH_TEST_COLUMN"), DBNull.Value)
            End If

            'UPDATE文編集
            engine.makeDataRowUpdate(dRow, updID)
            ' The UPDATE is built from the same three hashtables as the other variants, with
            ' htPara passed in empty.
            updSQL = sqled.makeSQLUpdate(dRow, htData, ht, htPara, "")

            'SQL実行
            If engine.executeSQL(updSQL) <> 0 Then
                engine.engineTransRollBack()
                MsgBox("出荷送信更新処理に失敗しました", MsgBoxStyle.Exclamation, Me.Text)
                Return False
            End If

            ' Commit only after the single UPDATE returned zero.
            engine.engineTransCommit()
            Return True
        Catch ex As Exception
            Throw
        End Try
    End Function
    ''' <summary>
    ''' 出荷データの送信可否更新処理（タワラヤBMS開発）
    ''' バージョン2
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function setTransUpdate_ObvinoBMS() As Boolean
        Try
            Dim engName As String
            Dim updID As String
            Dim updTable As String
            Dim updColmn As String
            Dim updWhere As String
            Dim dRow As DataRow = Nothing
            Dim updSQL As String = String.Empty

            Dim ht As New IT2CommonLib.IT2EXHashTable
            Dim htData As New IT2CommonLib.IT2EXHashTable
            Dim htPara As New IT2CommonLib.IT2EXHashTable

            Dim engine As IT2DBEngine.clsBaseEngine
            Dim sqled As New IT2DBEngine.clsSQLEdit

            ' mainChain takes the value returned by cboWhere1.getSplitStringBf, passed through
            ' DB2String. It becomes the receiver ID in place of info.CHAIN_SBDH_ID.
            Dim mainChain As String = String.Empty
            ' cls is used only to run DB2String on the combo value.
            Dim cls As New IT2CommonLib.ClsFuncDataSet

            engName = scr.getExtraValue("ENGINE_NAME")
            updID = scr.getExtraValue("UPDATE_SQL_ID")
            updTable = scr.getExtraValue(c_DATA_OUT_TABLE)
            updColmn = scr.getExtraValue("UPDATE_COLUMN")
            updWhere = scr.getExtraValue("OL_UPDATE_WHERE")

            'データベースエンジン取得・スタートチェック
            engine = info.DBECTL.getEngine(engName)
            If engine.engineStatus = False Then
                engine.engineStart(True)
            End If

            '売上先から受領先SBDH_ID情報を導く
            mainChain = cls.DB2String(cboWhere1.getSplitStringBf)

            updateDate = Now

            '出荷行を更新
            'WHERE句設定
            scr.setDBWhereHashChainCode(updTable, ht)
            scr.setDBWhereHashUserCode(updTable, ht)
            ht.Add(updWhere, DBNull.Value, "NOT")
            ht.Add(updColmn, DBNull.Value)
            makeSQLWhere(ht, 0)

            'トランザクション処理開始
            engine.engineTransStart()

            '更新する値を設定
            htData.Add(updColmn, updateDate)
            ' The sender ID is info.USER_CODE and the receiver ID comes from the combo. Both
            ' publisher columns still come from info.
            htData.Add(scr.getExtraValue("UPDATE_SBDH_TRANS_ID_COLUMN"), info.USER_CODE)
            htData.Add(scr.getExtraValue("UPDATE_SBDH_TRANS_PUBLISHER_COLUMN"), info.USER_SBDH_ID_PUBLISHER)
            htData.Add(scr.getExtraValue("UPDATE_SBDH_RECEIVE_ID_COLUMN"), mainChain)
            htData.Add(scr.getExtraValue("UPDATE_SBDH_RECEIVE_PUBLISHER_COLUMN"), info.CHAIN_SBDH_ID_PUBLISHER)

            'UPDATE文編集
            engine.makeDataRowUpdate(dRow, updID)
            updSQL = sqled.makeSQLUpdate(dRow, htData, ht, htPara, "")

            'SQL実行
            If engine.executeSQL(updSQL) <> 0 Then
                engine.engineTransRollBack()
                MsgBox("出荷送信更新処理に失敗しました", MsgBoxStyle.Exclamation, Me.Text)
                Return False
            End If

            ' Commit only after the single UPDATE returned zero.
            engine.engineTransCommit()
            Return True
        Catch ex As Exception
            Throw
        End Try
    End Function
    ''' <summary>
    ''' 送信対象抽出用SQL実行処理
    ''' </summary>
    ''' <param name="outSQLIDTag"></param>
    ''' <param name="outTableTag"></param>
    ''' <param name="DataType">0:未送信 1:再送信 2:状態確認 </param>
    ''' <returns></returns>
    ''' <remarks>状態確認の場合最新10件を取得　未送信、再送信時は全件</remarks>
    Private Function getOutData(ByVal outSQLIDTag As String, ByVal outTableTag As String, ByVal DataType As Integer) As Boolean
        ' Returns True when the data set is filled. Returns False when getDataDataSet reports
        ' failure or any exception occurs. Unlike the update routines, exceptions are shown in a
        ' critical message box with the stack trace and are not rethrown.
        Try
            Dim engName As String
            Dim sqlid As String
            Dim tableName As String
            Dim engine As IT2DBEngine.clsBaseEngine

            ' OutDs is replaced before anything else, so after a failed call it no longer holds
            ' the previous results.
            OutDs = New DataSet

            engName = scr.getExtraValue("ENGINE_NAME")
            ' The SQL ID and the table name are both looked up through setting keys supplied by
            ' the caller, so one routine serves different extraction queries.
            sqlid = scr.getExtraValue(outSQLIDTag)
            tableName = scr.getExtraValue(outTableTag)

            'データベースエンジン取得・スタートチェック
            engine = info.DBECTL.getEngine(engName)
            If engine.engineStatus = False Then
                engine.engineStart(True)
            End If

            Dim ht As New IT2CommonLib.IT2EXHashTable
            ' orderHt stays empty and is passed as the ordering argument of getDataDataSet.
            Dim orderHt As New IT2CommonLib.IT2EXHashTable

            '画面の初期状態で設定してある条件はチェーンＣＤ・ユーザーＣＤのみ
            scr.setDBWhereHashChainCode(tableName, ht)
            ' Only chain code and user code are taken from the screen; makeSQLWhere then adds the
            ' state conditions chosen by DataType.
            scr.setDBWhereHashUserCode(tableName, ht)

            '状態条件のみ
            makeSQLWhere(ht, DataType)
            ' The hashtable holding these chain, user and state conditions is kept in
            ' HashUpdateWhere, so later code can reuse exactly the conditions used for this
            ' extraction.
            HashUpdateWhere = ht

            'DBからデータを取得
            If engine.getDataDataSet(OutDs, sqlid, ht, orderHt) = False Then
                Return False
            End If

            Return True

        Catch ex As Exception
            ' Any exception is shown in the message box and turned into a False return, so callers
            ' see only the Boolean.
            MsgBox(ex.Message & vbCrLf & ex.StackTrace, MsgBoxStyle.Critical, Me.Text)
            Return False
        End Try
    End Function

End Class
