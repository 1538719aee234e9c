' Marks not-yet-sent shipment orders as sent and then overwrites selected fields on each order's
' list row and detail rows, in one of two fixed patterns. Both functions read column and table
' names through scr.getExtraValue and start the named engine if it is stopped. They then build one
' condition hashtable (chain code, user code, update key not null, send column null) and select
' the matching rows to collect their OL_INDEX values. Inside one transaction they stamp all
' matching rows with the send time and SBDH ids, then run two UPDATEs per order. The select must
' come before the stamp, because the stamp fills the column the conditions require to be null. A
' nonzero executeSQL result rolls everything back, shows a message and returns False.
Option Strict Off
Option Explicit On

Imports IT2CommonLib.ClsCommon
Imports IT2CommonLib.ClsCommonEDI
Imports IT2CommonLib.ClsFuncDataSet
Imports IT2CommonLib.ClsXml
Imports IT2Communication.NetComm

Partial Public Class FrmV7ShipTrans
    Inherits System.Windows.Forms.Form

    'Menu_Code = "ST" 出荷送信処理（それぞれの取引先専用　********************************
    '------------------------------
    '　出荷伝票のチェック送信更新
    '
    ' 返り値：成功success(True),失敗:False
    '------------------------------
    Private Function setTransUpdate_Belnedex() As Boolean
        'from set11

        Try
            Dim engnm As String                                             'エンジン名
            Dim sqlID0 As String                                            '更新ID(１つめ)
            Dim tblNM0 As String                                            '更新テーブル名(１つめ)
            Dim strColumn0 As String                                        '更新カラム名(１つめ)
            Dim strDBWhere0 As String                                       '更新キー名(1つめ)
            Dim str As String                                               'SQL文

            ' Holds the WHERE conditions; the same instance renders the SELECT below and is passed
            ' again to makeSQLUpdate, so the rows read and the rows stamped are chosen by the same
            ' conditions.
            Dim hs As New IT2CommonLib.IT2EXHashTable

            ' Maps each column to stamp to its new value; the column names themselves come from
            ' configuration keys, so the stamped columns can differ per setup.
            Dim valueHT As New IT2CommonLib.IT2EXHashTable '値ハッシュテーブル
            ' Nothing is added to this table here; it is handed to makeSQLUpdate as it stands.
            Dim ValueGetHT As New IT2CommonLib.IT2EXHashTable '値ハッシュテーブル
            Dim ds As New DataSet
            Dim drUpdi As DataRow
            Dim drUpdList As New ArrayList

            ' Filled from the selected rows sorted by OL_INDEX, so the per-order updates run in
            ' that column's sort order.
            Dim drArray() As DataRow = Nothing '出荷一覧のデータ（OL_INDEX順にソート）

            '取引数量単位コードのワーク
            Dim strTrade_Number_CD As String = String.Empty 'OL　取引数量単位コード
            ' These three work values are refreshed from each row at the top of the loop and drive
            ' the conditional SET items in both per-order statements.
            Dim strVar_measure_CD As String = String.Empty '数量変更区分コード　ＯＬテーブル
            Dim strOL_Index As String = String.Empty 'OL　OL_INDEX
            Dim ClsFunc As New IT2CommonLib.ClsFuncDataSet

            '------------------------------
            'ValueHashTable作成
            '------------------------------
            'エンジン名取得
            engnm = scr.getExtraValue("ENGINE_NAME")

            'テーブル名取得
            tblNM0 = scr.getExtraValue(c_DATA_OUT_TABLE)

            'SQL KEY取得　（一つめのSQLIDを取得）
            sqlID0 = scr.getExtraValue("UPDATE_SQL_ID")

            'カラム名取得
            strColumn0 = scr.getExtraValue("UPDATE_COLUMN")

            'WHEREのキー名を取得（一つめのキー名を取得）
            strDBWhere0 = scr.getExtraValue("OL_UPDATE_WHERE")

            ' Used here only to turn the condition and value hashtables into WHERE and UPDATE
            ' text.
            Dim sqlEdit As New IT2DBEngine.clsSQLEdit

            ' The engine is looked up by the configured name and started only when its status is
            ' False, so a running engine is reused as is.
            Dim eng As IT2DBEngine.clsBaseEngine = info.DBECTL.getEngine(engnm)
            If eng.engineStatus = False Then
                eng.engineStart(True)
            End If

            ' Taken once per call, so every row stamped by the single UPDATE below gets the same
            ' timestamp.
            updateDate = Now()

            'HASHテーブル作成

            'Where 条件

            '条件 : チェーン番号
            scr.setDBWhereHashChainCode(tblNM0, hs)
            '条件：利用者番号
            scr.setDBWhereHashUserCode(tblNM0, hs)


            '条件 : 更新キーがNULLでない
            hs.Add(strDBWhere0, System.DBNull.Value, "NOT")

            '条件 : 出荷送信前ならNULL
            hs.Add(strColumn0, System.DBNull.Value)
            '条件のセット
            makeSQLWhere(hs, 0)

            '更新対象の取得
            str = "SELECT * FROM " & tblNM0
            ' Because the conditions demand that the send column is null, rows stamped by an
            ' earlier run are not selected again.
            str &= " " & sqlEdit.makeSQLWhere(hs, "")

            ' Only the first table of the DataSet is read afterwards, so the query result is
            ' expected to land there.
            eng.getDataDataSet(ds, tblNM0, str)

            ' Collects the OL_INDEX of each selected row as a string.
            For Each dr As DataRow In ds.Tables(0).Rows
                drUpdList.Add(dr.Item("OL_INDEX").ToString)
            Next
            'OL_INDEX順にソート
            drArray = ds.Tables(0).Select("", "OL_INDEX")

            ' The transaction opens after the read, so the stamp and all per-order updates either
            ' commit together or are rolled back together.
            eng.engineTransStart()

            '値設定　OL一覧の更新
            '更新項目（1つめのテーブル用）
            valueHT.Add(strColumn0, updateDate)
            '更新項目（1つめのテーブル用）
            valueHT.Add(scr.getExtraValue("UPDATE_SBDH_TRANS_ID_COLUMN"), info.USER_SBDH_ID)
            ' The four SBDH columns receive the sender's and the receiving chain's id and
            ' publisher values held on info.
            valueHT.Add(scr.getExtraValue("UPDATE_SBDH_TRANS_PUBLISHER_COLUMN"), info.USER_SBDH_ID_PUBLISHER)
            valueHT.Add(scr.getExtraValue("UPDATE_SBDH_RECEIVE_ID_COLUMN"), info.CHAIN_SBDH_ID)
            valueHT.Add(scr.getExtraValue("UPDATE_SBDH_RECEIVE_PUBLISHER_COLUMN"), info.CHAIN_SBDH_ID_PUBLISHER)
            ' CDbl accepts any numeric text, so "1" or "1.0" marks a test send; "0" or "2" writes
            ' NULL, and non-numeric text throws, which the Catch rethrows.
            If CDbl(info.TEST_FLG_SHIP) = 1 Then
                valueHT.Add(scr.getExtraValue("UPDATE_SBDH_TEST_COLUMN"), 1)      'テスト送信
            Else
                ' NULL is written explicitly, so a test flag already in this column is overwritten
                ' on a normal send.
                valueHT.Add(scr.getExtraValue("UPDATE_SBDH_TEST_COLUMN"), DBNull.Value)
            End If


            '更新項目の設定　DATA_OUT_TABLEの更新項目

            eng.makeDataRowUpdate(drUpdi, sqlID0)
            '更新

            str = sqlEdit.makeSQLUpdate(drUpdi, valueHT, hs, ValueGetHT, "")

            ' This one statement stamps every row matching the conditions; a nonzero result is
            ' treated as failure.
            If eng.executeSQL(str) <> 0 Then

                'エラーメッセージの表示
                eng.engineTransRollBack()
                MsgBox("出荷送信更新処理に失敗しました", MsgBoxStyle.Exclamation, Me.Text)

                ' Returning False after rollback leaves all rows unstamped, so a later run selects
                ' the same orders again.
                Return False
            End If

            'from piml11_setDetailUpdateData

            '2011/06/22
            '出荷データは出荷伝票数分更新
            For Each dr As DataRow In drArray

                ' Values are converted with DB2String so the string comparisons below work on
                ' database values.
                strOL_Index = ClsFunc.DB2String(dr.Item("OL_INDEX"))
                strVar_measure_CD = ClsFunc.DB2String(dr.Item("OL_VAR_MEASURE_CD"))
                strTrade_Number_CD = ClsFunc.DB2String(dr.Item("OL_TRADE_NUMBER_CD"))

                ' Every SET item ends with a comma except the last one, so any item added must go
                ' before OL_SHIP_UNIT_WEIGHT_TOTAL, or that item must gain a comma.
                str = "UPDATE ORDERSHIP_LIST SET "

                ' The GLN columns are set to the literal '0' rather than NULL, unlike the name and
                ' kana columns.
                str &= "OL_PAYER_GLN = '0', "
                str &= "OL_PAYER_NAME = NULL, "
                str &= "OL_PAYER_KANA = NULL, " '今だけ
                ' The buyer code is set to the same fixed value on every order, whatever was
                ' stored before.
                str &= "OL_BUYER_CD = '3006', "

                str &= "OL_BUYER_GLN = '0', "
                '2011/06/02 piml_62対応に変更　22の場合1から0に変更(暫定対応）
                If strTrade_Number_CD = "22" Then

                    ' Added only for an exact "22": "22" sets the trade number to '0', while "21",
                    ' " 22" or an empty value leaves it unchanged.
                    str &= "OL_TRADE_NUMBER = '0', " '取引伝票番号

                End If
                str &= "OL_ADD_TRADE_NUMBER = NULL, "
                ' IIF is evaluated by the database per row: with OL_DIRCT_DELV_CD null the GLN
                ' becomes NULL, otherwise '0', so the target database must accept IIF.
                str &= "OL_DIRCT_DELV_GLN = IIF(OL_DIRCT_DELV_CD IS NULL, NULL,'0'), " '直接納品先
                ' The name and kana are kept when a direct delivery code exists and cleared when
                ' it does not, matching the GLN rule above.
                str &= "OL_DIRCT_DELV_NAME = IIF(OL_DIRCT_DELV_CD IS NULL, NULL,OL_DIRCT_DELV_NAME), "
                str &= "OL_DIRCT_DELV_KANA = IIF(OL_DIRCT_DELV_CD IS NULL, NULL,OL_DIRCT_DELV_KANA), "
                str &= "OL_FINL_DELV_GLN = '0', " '最終納品先
                str &= "OL_SHIPLOC_GLN = '0', " '出荷場所
                str &= "OL_SHIPLOC_NAME = NULL, "
                str &= "OL_DISP_SPACE_CD = NULL, "
                str &= "OL_DISP_SPACE_NAME = NULL, "
                str &= "OL_DISP_SPACE_KANA = NULL, "
                str &= "OL_CLAIM_GLN = '0', "
                str &= "OL_SELLER_GLN = '0', " '仕入先
                str &= "OL_SHIP_CD = NULL, " '出荷伝票
                str &= "OL_SHIPFROM_CD = NULL, "
                str &= "OL_ROUTE_CD = NULL, "
                str &= "OL_STOCK_TRANS_CD = NULL, " '在庫・通過区分
                str &= "OL_DELV_CD = NULL, "


                str &= "OL_DELV_TIME = NULL, "

                str &= "OL_TRANSPORT_CD = NULL, "
                str &= "OL_BAR_PRINT = NULL, " 'バーコード印字

                str &= "OL_CATEG_NAME1 = NULL, " 'カテゴリー名

                str &= "OL_LABEL_FREE_KANA = NULL, "
                str &= "OL_RECV_MAKER_CD = NULL, "
                str &= "OL_DIRCT_DELV_DATE = NULL, " '直接納品日
                str &= "OL_CORRECT_DIRCT_DELV_DATE = NULL, " '訂正直接納品日

                str &= "OL_TRANS_OWNERSHIP_DATE = NULL, " '所有権移転日

                str &= "OL_CAMPAIGN_END_DATE = NULL, " 'キャンペーン終了日


                str &= "OL_ORDER_CATEG_CD = NULL, " '発注カテゴリ
                str &= "OL_SHIP_NOTIFI_REQ_CD = NULL, "
                str &= "OL_EOS_CD = NULL, " 'EOS
                str &= "OL_PB_CD = NULL, " 'PB区分

                str &= "OL_TEMPERATURE_CD = NULL, " '温度帯
                str &= "OL_LIQUOR_CD = NULL, " '酒区分
                str &= "OL_PAPERLESS_CD = NULL, " 'ペーパーレス

                str &= "OL_PACK_CD = NULL, " '梱包コード

                str &= "OL_SHIP_AMOUNT_SELL_PRICE_TOTAL = NULL, "
                str &= "OL_SHIP_TAX_TOTAL = NULL, " 'OL_消費税額合計
                str &= "OL_SHIP_UNITQUANT_TOTAL = NULL, " '単位数量合計

                ' Last SET item, written without a trailing comma so the WHERE clause follows
                ' directly.
                str &= "OL_SHIP_UNIT_WEIGHT_TOTAL = NULL "

                ' Single quotes in the index are doubled so the value stays inside the literal;
                ' for example A'B becomes 'A''B'.
                str &= "WHERE OL_INDEX = '" & Replace(strOL_Index, "'", "''") & "' "

                ' The chain and user column names come from the engine, and the values from info,
                ' so the update is limited to the same chain and user as the selection.
                str &= "AND " & eng.getChainCodeDBColumn("ORDERSHIP_LIST") & " = '" & Replace(info.CHAIN_CODE, "'", "''") & "' "
                str &= "AND " & eng.getUserCodeDBColumn("ORDERSHIP_LIST") & " = '" & Replace(info.USER_CODE, "'", "''") & "'"

                'SQLの実行
                If eng.executeSQL(str) <> 0 Then
                    ' Rolling back here also undoes the stamp and the updates already made for
                    ' earlier orders in the loop.
                    eng.engineTransRollBack()
                    MsgBox("出荷送信更新処理に失敗しました", MsgBoxStyle.Exclamation, Me.Text)
                    Return False
                End If

                '2011/06/29
                '2つ目
                str = "UPDATE ORDERSHIP_DETAILS SET "
                '2011/06/02 piml_62対応に変更　22の場合1から0に変更(暫定対応）
                If strTrade_Number_CD = "22" Then

                    ' The detail rows follow the same "22" rule as the list row, so the header and
                    ' its details keep the same trade number.
                    str &= "OD_TRADE_NUMBER = '0', " '取引伝票番号
                End If

                str &= "OD_ADD_LINE_NO = NULL, " '追加取引伝票行番号

                str &= "OD_PREVIOUS_TRADE_NUMBER = NULL, " '異動前取引伝票番号
                str &= "OD_PREVIOUS_LINE_NO = NULL, " '異動前行番号

                str &= "OD_SCHEDUL_DATE = NULL, " '発注日

                str &= "OD_DEADLINE_DATE = NULL, " '希望着日
                str &= "OD_CENTER_DELV_CD = NULL, " 'センター納品区分コード
                str &= "OD_INTERIM_CD = NULL, " '訂正区分コード
                str &= "OD_MAKER_CD = NULL, " 'メーカーコード
                ' GTIN is set to '0' on every detail row, not cleared to NULL.
                str &= "OD_GTIN = '0', " 'GTIN
                '2011/06/02 piml_62対応に変更(暫定対応）
                If strTrade_Number_CD = "22" Then

                    ' Item code type '999' is written only for trade number code "22"; for any
                    ' other code the column keeps its value.
                    str &= "OD_ITEM_CD_TYPE = '999', " 'ITEM_CD_TYPE
                End If
                str &= "OD_SHIP_ITEM_CD = NULL, " '商品コード

                str &= "OD_PREF_CD = NULL, " '都道府県コード
                str &= "OD_COUNTRY_CD = NULL, " '原産地コード
                str &= "OD_WATER_AREA_CD = NULL, " '漁獲水域コード
                str &= "OD_WATER_AREA_NAME = NULL, " 'water_Area_Name
                str &= "OD_AREA_OF_ORIGIN = NULL, " 'OD_ORIGIN_AREA
                str &= "OD_GRADE = NULL, " '規格名
                str &= "OD_CLASS = NULL, " '等級名
                str &= "OD_BRAND = NULL, " 'ブランド名

                str &= "OD_BIO_CD = NULL, " '生物種コード
                str &= "OD_BREED_CD = NULL, " '栽培・飼育方法コード
                str &= "OD_ITEM_PRESERVE_CD = NULL, " '保存方法コード
                str &= "OD_SHAPE_CD = NULL, " '形態用途コード
                str &= "OD_STATUTO_CLASSIFI_CD = NULL, " '法的分類コード


                str &= "OD_SHIP_ITEM_TAX = NULL, "
                ' Variable measure code "01" sets the order unit to '33' and keeps the weight
                ' columns; any other value, including empty, clears the four weight columns and
                ' leaves the order unit as it was.
                If strVar_measure_CD = "01" Then

                    str &= "OD_ORDER_UNIT_CD = '33', "
                End If

                If strVar_measure_CD <> "01" Then
                    str &= "OD_ORDER_UNIT_WEIGHT_CD = NULL, "
                    str &= "OD_ORDER_ITEM_WEIGHT = NULL, "
                    str &= "OD_ORDER_WEIGHT = NULL, "
                    str &= "OD_SHIP_WEIGHT = NULL, " '出荷重量
                End If
                str &= "OD_ORDER_UNIT_PACKAGE = NULL, " '発注単位入数
                str &= "OD_SHIP_UNIT_QUANT = NULL, " '出荷単位数量
                str &= "OD_STOCKOUT_UNIT_QUANT = NULL, "
                str &= "OD_STOCKOUT_CD = NULL, " '欠品区分

                ' Cleared for both variable measure cases, and last in the SET list, so it carries
                ' no comma.
                str &= "OD_ORDER_UNIT_WEIGHT = NULL "

                ' Detail rows are matched by OD_INDEX against the order's OL_INDEX, so this one
                ' statement updates every detail line of that order.
                str &= "WHERE OD_INDEX = '" & Replace(strOL_Index, "'", "''") & "' "

                str &= "AND " & eng.getChainCodeDBColumn("ORDERSHIP_DETAILS") & " = '" & Replace(info.CHAIN_CODE, "'", "''") & "' "
                str &= "AND " & eng.getUserCodeDBColumn("ORDERSHIP_DETAILS") & " = '" & Replace(info.USER_CODE, "'", "''") & "'"

                'SQLの実行
                If eng.executeSQL(str) <> 0 Then
                    eng.engineTransRollBack()
                    MsgBox("出荷送信更新処理に失敗しました", MsgBoxStyle.Exclamation, Me.Text)
                    Return False

                End If


            Next

            ' Reached only when the stamp and every per-order pair succeeded; with no selected
            ' rows the loop does nothing and only the stamp is committed.
            eng.engineTransCommit()


            Return True

        Catch ex As Exception
            ' The exception is rethrown as is; this path calls no rollback, and the caller
            ' receives the original error.
            Throw
        End Try

    End Function


    ''' <summary>
    ''' Writes the same stamp as setTransUpdate_Belnedex but sets no test column. The per-order
    ''' clearing runs only when useShip is True. It does not branch on the trade-number or
    ''' variable-measure codes; it clears them outright.
    ''' </summary>
    Private Function setTransUpdate_NorreMex() As Boolean
        'from set11

        Try
            Dim engnm As String                                             'エンジン名
            Dim sqlID0 As String                                            '更新ID(１つめ)
            Dim tblNM0 As String                                            '更新テーブル名(１つめ)
            Dim strColumn0 As String                                        '更新カラム名(１つめ)
            Dim strDBWhere0 As String                                       '更新キー名(1つめ)
            Dim str As String                                               'SQL文

            Dim hs As New IT2CommonLib.IT2EXHashTable

            Dim valueHT As New IT2CommonLib.IT2EXHashTable '値ハッシュテーブル
            Dim ValueGetHT As New IT2CommonLib.IT2EXHashTable '値ハッシュテーブル
            Dim ds As New DataSet
            Dim drUpdi As DataRow
            ' Receives the OL_INDEX values in the order the query returned them; unlike the first
            ' function, no sort is applied.
            Dim ListArray As New ArrayList

            'ValueHashTable作成
            '※エンジンはOL編集用（出荷一覧
            'エンジン名取得
            engnm = scr.getExtraValue("ENGINE_NAME")

            'テーブル名取得
            tblNM0 = scr.getExtraValue(c_DATA_OUT_TABLE)

            'SQL KEY取得　（一つめのSQLIDを取得）
            sqlID0 = scr.getExtraValue("UPDATE_SQL_ID")

            'カラム名取得
            strColumn0 = scr.getExtraValue("UPDATE_COLUMN")

            'WHEREのキー名を取得（一つめのキー名を取得）
            strDBWhere0 = scr.getExtraValue("OL_UPDATE_WHERE")

            Dim sqlEdit As New IT2DBEngine.clsSQLEdit

            Dim eng As IT2DBEngine.clsBaseEngine = info.DBECTL.getEngine(engnm)
            If eng.engineStatus = False Then
                eng.engineStart(True)
            End If

            ' Shared with the first function and reset on each call, so it holds the time of the
            ' most recent stamp.
            updateDate = Now()

            'HASHテーブル作成

            'Where 条件

            '条件 : チェーン番号
            scr.setDBWhereHashChainCode(tblNM0, hs)
            '条件：利用者番号
            scr.setDBWhereHashUserCode(tblNM0, hs)


            '条件 : 更新キーがNULLでない
            hs.Add(strDBWhere0, System.DBNull.Value, "NOT")

            '条件 : 出荷送信前ならNULL
            hs.Add(strColumn0, System.DBNull.Value)
            '条件のセット
            makeSQLWhere(hs, 0)

            'from set11_getDetailUpdateData

            If useShip = True Then

                ' The select runs only when useShip is True; otherwise ListArray stays empty and
                ' the loop below is skipped.
                str = "SELECT * FROM " & tblNM0
                str &= " " & sqlEdit.makeSQLWhere(hs, "")

                eng.getDataDataSet(ds, tblNM0, str)

                For Each dr As DataRow In ds.Tables(0).Rows
                    ListArray.Add(dr.Item("OL_INDEX").ToString)
                Next
            End If

            ' As in the first function, the transaction starts only after the read.
            eng.engineTransStart()

            '更新項目（1つめのテーブル用）
            valueHT.Add(strColumn0, updateDate)
            '更新項目（1つめのテーブル用）
            valueHT.Add(scr.getExtraValue("UPDATE_SBDH_TRANS_ID_COLUMN"), info.USER_SBDH_ID)
            ' The same four SBDH id and publisher values are stamped as in the first function.
            valueHT.Add(scr.getExtraValue("UPDATE_SBDH_TRANS_PUBLISHER_COLUMN"), info.USER_SBDH_ID_PUBLISHER)
            valueHT.Add(scr.getExtraValue("UPDATE_SBDH_RECEIVE_ID_COLUMN"), info.CHAIN_SBDH_ID)
            valueHT.Add(scr.getExtraValue("UPDATE_SBDH_RECEIVE_PUBLISHER_COLUMN"), info.CHAIN_SBDH_ID_PUBLISHER)


            '更新項目の設定　DATA_OUT_TABLEの更新項目

            eng.makeDataRowUpdate(drUpdi, sqlID0)
            '更新

            str = sqlEdit.makeSQLUpdate(drUpdi, valueHT, hs, ValueGetHT, "")

            ' A nonzero result rolls back before any per-order update has run, so no row is
            ' changed.
            If eng.executeSQL(str) <> 0 Then

                'エラーメッセージの表示
                eng.engineTransRollBack()
                MsgBox("出荷送信更新処理に失敗しました", MsgBoxStyle.Exclamation, Me.Text)

                Return False
            End If

            '2011/06/22
            '出荷データは出荷伝票数分更新

            If Me.useShip = True Then

                ' Runs once per collected index; with zero selected rows the upper bound is -1 and
                ' the body never runs.
                For i As Integer = 0 To ListArray.Count - 1

                    ' The SET list again ends without a comma on its last item, so new items must
                    ' be placed before OL_SHIP_UNIT_WEIGHT_TOTAL.
                    str = "UPDATE ORDERSHIP_LIST SET "
                    str &= "OL_PAYER_GLN = '0', "
                    str &= "OL_PAYER_NAME = NULL, "
                    str &= "OL_PAYER_KANA = NULL, "
                    str &= "OL_BUYER_GLN = '0', "
                    str &= "OL_BUYER_KANA = NULL, "
                    str &= "OL_ADD_TRADE_NUMBER = NULL, "
                    str &= "OL_SHIP_NUMBER = NULL, " '出荷時は出荷伝票番号の入力が必須になる可能性あり
                    str &= "OL_DIRCT_DELV_GLN = IIF(OL_DIRCT_DELV_CD IS NULL, NULL,'0'), " '直接納品先
                    str &= "OL_DIRCT_DELV_NAME = IIF(OL_DIRCT_DELV_CD IS NULL, NULL,OL_DIRCT_DELV_NAME), "
                    ' The direct delivery kana is cleared always, while the name just above keeps
                    ' the conditional rule.
                    str &= "OL_DIRCT_DELV_KANA = NULL, "
                    str &= "OL_FINL_DELV_GLN = '0', "  '最終納品先
                    str &= "OL_FINL_DELV_KANA = NULL, "
                    str &= "OL_SHIPLOC_GLN = '0', "  '出荷場所
                    str &= "OL_SHIPLOC_NAME = NULL, " '出荷場所
                    str &= "OL_SHIPLOC_KANA = NULL, "
                    str &= "OL_DISP_SPACE_CD = NULL, "
                    str &= "OL_DISP_SPACE_NAME = NULL, "
                    str &= "OL_DISP_SPACE_KANA = NULL, "
                    str &= "OL_CLAIM_GLN = '0', "
                    str &= "OL_CLAIM_NAME = NULL, "
                    str &= "OL_CLAIM_KANA = NULL, "
                    str &= "OL_SELLER_GLN = '0', " '仕入先
                    str &= "OL_SELLER_KANA = NULL, "
                    str &= "OL_SHIP_CD = NULL, " '出荷伝票
                    str &= "OL_SHIPFROM_CD = NULL, "
                    str &= "OL_DELV_SERVICE_CD = NULL, " '納品サービス区分
                    str &= "OL_STOCK_TRANS_CD = NULL, " '在庫・通過区分
                    str &= "OL_DELV_CD = NULL, "

                    str &= "OL_DELV_TIME = NULL, "
                    str &= "OL_TRANSPORT_CD = NULL, "
                    str &= "OL_BAR_PRINT = NULL, " 'バーコード印字
                    str &= "OL_CATEG_NAME1 = NULL, " 'カテゴリー名
                    str &= "OL_CATEG_NAME2 = NULL, " 'カテゴリー名

                    str &= "OL_REC_ABBR_NAME = NULL, "
                    str &= "OL_LABEL_FREE_NAME = NULL, " 'ラベルフリー項目
                    str &= "OL_LABEL_FREE_KANA = NULL, "
                    str &= "OL_RECV_MAKER_CD = NULL, "
                    str &= "OL_DELV_SHIP_NUMBER = NULL, " '配送時送り状番号
                    ' The sub major category is set to the literal '0' on every order.
                    str &= "OL_SUB_MAJOR_CATEG = '0', "  'サブ大分類

                    str &= "OL_DIRCT_DELV_DATE = NULL, " '直接納品日
                    str &= "OL_TRANS_OWNERSHIP_DATE = NULL, " '所有権移転日
                    str &= "OL_CAMPAIGN_START_DATE = NULL, " 'キャンペーン開始日
                    str &= "OL_CAMPAIGN_END_DATE = NULL, " 'キャンペーン終了日
                    str &= "OL_VALID_UNTILL_DATE = NULL, " '有効期限

                    str &= "OL_EOS_CD = NULL, " 'EOS
                    str &= "OL_PB_CD = NULL, " 'PB区分

                    str &= "OL_TEMPERATURE_CD = NULL, " '温度帯
                    str &= "OL_LIQUOR_CD = NULL, " '酒区分
                    str &= "OL_PAPERLESS_CD = NULL, " 'ペーパーレス

                    ' These two codes are the branch conditions in setTransUpdate_Belnedex. Here
                    ' they are cleared, so no later statement can read them from the row.
                    str &= "OL_TRADE_NUMBER_CD = NULL, " '取引数量単位コード
                    str &= "OL_PACK_CD = NULL, " '梱包コード

                    str &= "OL_VAR_MEASURE_CD = NULL, " '数量変更区分コード
                    ' Worked cases: rate null and type null gives NULL; rate null and type '10'
                    ' keeps '10'; rate set and type null gives '00'; rate set and type '10' keeps
                    ' '10'. Only a missing type with a rate present is changed.
                    str &= "OL_TAXTYPE_CD = IIF(OL_TAX_RATE IS NULL, IIF(OL_TAXTYPE_CD IS NULL, NULL,OL_TAXTYPE_CD),IIF(OL_TAXTYPE_CD IS NULL, '00',OL_TAXTYPE_CD)), " '税区分コード

                    ' Every order gets the same fixed text in this column.
                    str &= "OL_FREE_KANA = 'DE', " 'カナフリー
                    str &= "OL_SHIP_AMOUNT_SELL_PRICE_TOTAL = NULL, " 'OL_売上金額合計
                    str &= "OL_SHIP_TAX_TOTAL = NULL, " 'OL_消費税額合計
                    str &= "OL_SHIP_QUANT_TOTAL = NULL, " 'OL_数量合計
                    str &= "OL_SHIP_UNITQUANT_TOTAL = NULL, " '単位数量合計
                    str &= "OL_SHIP_UNIT_WEIGHT_TOTAL = NULL "
                    ' The index comes from ListArray and has its single quotes doubled, as in the
                    ' first function.
                    str &= "WHERE OL_INDEX = '" & Replace(ListArray(i).ToString, "'", "''") & "' "
                    ' Limits the update to the current chain and user, matching the conditions of
                    ' the earlier select.
                    str &= "AND " & eng.getChainCodeDBColumn("ORDERSHIP_LIST") & " = '" & Replace(info.CHAIN_CODE, "'", "''") & "' "
                    str &= "AND " & eng.getUserCodeDBColumn("ORDERSHIP_LIST") & " = '" & Replace(info.USER_CODE, "'", "''") & "'"

                    ' A failure on any order rolls back the stamp and all earlier orders, and the
                    ' method returns False.
                    If eng.executeSQL(str) <> 0 Then
                        eng.engineTransRollBack()
                        MsgBox("出荷送信更新処理に失敗しました", MsgBoxStyle.Exclamation, Me.Text)

                        Return False
                    End If

                    '2011/06/29
                    '2つ目
                    str = "UPDATE ORDERSHIP_DETAILS SET "

                    ' Unlike the first function, this statement contains no conditional items, so
                    ' every detail row gets the same fixed list of values.
                    str &= "OD_PREVIOUS_TRADE_NUMBER = NULL, " '異動前取引伝票番号
                    str &= "OD_PREVIOUS_LINE_NO = NULL, " '異動前行番号
                    str &= "OD_SHIP_LINE_NO = NULL, " '出荷行番号
                    str &= "OD_SCHEDUL_DATE = NULL, " '発注日

                    str &= "OD_DEADLINE_DATE = NULL, " '希望着日
                    str &= "OD_CENTER_DELV_CD = NULL, " 'センター納品区分コード
                    str &= "OD_INTERIM_CD = NULL, " '訂正区分コード
                    str &= "OD_MAKER_CD = NULL, " 'メーカーコード
                    str &= "OD_GTIN = '0', " 'GTIN
                    str &= "OD_SUPP_ITEM_CD = NULL, " '商品番号
                    ' Unlike setTransUpdate_Belnedex, item code type '999' is set for every detail
                    ' row, not only for trade-number code "22". Order unit '00' is likewise set
                    ' unconditionally.
                    str &= "OD_ITEM_CD_TYPE = '999', " 'ITEM_CD_TYPE
                    str &= "OD_SHIP_ITEM_CD = NULL, " '商品コード
                    ' Color and size codes are set to '00', while their kana names are cleared to
                    ' NULL.
                    str &= "OD_COLOR_CD = '00', " '色コード

                    str &= "OD_COLOR_KANA = NULL, "  '色名
                    str &= "OD_SIZE_CD = '00', "  'サイズコード
                    str &= "OD_SIZE_KANA = NULL, "  'サイズ名

                    str &= "OD_PACK_QUANT = NULL, "
                    str &= "OD_PREF_CD = NULL, " '都道府県コード
                    str &= "OD_COUNTRY_CD = NULL, " '原産地コード
                    str &= "OD_FIELD_NAME = NULL, "
                    str &= "OD_WATER_AREA_CD = NULL, " '漁獲水域コード
                    str &= "OD_WATER_AREA_NAME = NULL, " 'water_Area_Name
                    str &= "OD_AREA_OF_ORIGIN = NULL, " 'OD_ORIGIN_AREA
                    str &= "OD_GRADE = NULL, " '規格名
                    str &= "OD_CLASS = NULL, " '等級名
                    str &= "OD_BRAND = NULL, " 'ブランド名
                    str &= "OD_ITEM_PR = NULL, " '商品特性
                    str &= "OD_BIO_CD = NULL, " '生物種コード
                    str &= "OD_BREED_CD = NULL, " '栽培・飼育方法コード
                    str &= "OD_CULT_CD = NULL, " '養殖適合

                    str &= "OD_DEFROST_CD = NULL, " '解凍方法区分
                    str &= "OD_ITEM_PRESERVE_CD = NULL, " '保存方法コード
                    str &= "OD_SHAPE_CD = NULL, " '形態用途コード
                    str &= "OD_USE = NULL, " '使用用途

                    str &= "OD_STATUTO_CLASSIFI_CD = NULL, " '法的分類コード
                    str &= "OD_SHIP_ITEM_TAX = NULL, "

                    str &= "OD_ORDER_UNIT_CD = '00', "

                    str &= "OD_ORDER_UNIT_PACKAGE = NULL, " '発注単位入数
                    str &= "OD_STOCKOUT_UNIT_QUANT = NULL, "
                    str &= "OD_STOCKOUT_CD = NULL, " '欠品区分

                    str &= "OD_ORDER_UNIT_WEIGHT = NULL, "
                    str &= "OD_ORDER_UNIT_WEIGHT_CD = NULL, "

                    str &= "OD_ORDER_ITEM_WEIGHT = NULL, " '発注重量
                    str &= "OD_ORDER_WEIGHT = NULL, " '発注重量
                    ' Last SET item, so it carries no trailing comma.
                    str &= "OD_SHIP_WEIGHT = NULL " '出荷重量

                    ' All detail lines whose OD_INDEX equals the order's index are updated by this
                    ' one statement.
                    str &= "WHERE OD_INDEX = '" & Replace(ListArray(i).ToString, "'", "''") & "' "
                    str &= "AND " & eng.getChainCodeDBColumn("ORDERSHIP_DETAILS") & " = '" & Replace(info.CHAIN_CODE, "'", "''") & "' "
                    str &= "AND " & eng.getUserCodeDBColumn("ORDERSHIP_DETAILS") & " = '" & Replace(info.USER_CODE, "'", "''") & "'"

                    ' A failure here rolls back the list row update for this order as well as
                    ' everything done before it.
                    If eng.executeSQL(str) <> 0 Then
                        eng.engineTransRollBack()
                        MsgBox("出荷送信更新処理に失敗しました", MsgBoxStyle.Exclamation, Me.Text)
                        Return False
                    End If

                Next
            End If

            ' When useShip is False, only the stamp is committed.
            eng.engineTransCommit()

            Return True

        Catch ex As Exception
            ' Rethrows the original exception; as in the first function, no rollback runs on this
            ' path.
            Throw
        End Try

    End Function


End Class
