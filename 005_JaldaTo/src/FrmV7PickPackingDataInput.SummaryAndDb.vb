Imports IT2InOutCtl.FrmV7InputBase
Imports IT2DBEngine.dbEngine
Imports IT2CommonLib.comLib
Imports JaldaTo.cOrderShip

Partial Public Class FrmV7PickPackingDataInput
    Inherits IT2InOutCtl.FrmV7InputBase

#Region "関数・手続き"
#Region "データ取得処理関連"

    ''' <summary>
    ''' 梱包情報取得処理
    ''' </summary>
    ''' <param name="dr">検索用行オブジェクト</param>
    ''' <param name="recCode">出荷伝票情報の行タイプコード</param>
    ''' <param name="TradeNoFlag">取引番号化フラグ</param>
    ''' <returns>True：正常、False：異常</returns>
    ''' <remarks></remarks>
    Private Function GetCalcData(ByVal dr As DataRow, ByVal recCode As Integer, ByVal TradeNoFlag As Boolean) As Boolean

        ' Both branches fold one input row into DtMemCalcInfo. The quantity columns come from
        ' DtShipQuantInfo rows whose rec code matches recCode: each gives a screen item name to
        ' read from dr and a DB column to write. With TradeNoFlag the values are added into
        ' existing calc rows; otherwise one new calc row is built and appended. The result is
        ' always True, and any error leaves as an exception whose message is joined to the stack
        ' trace by pBRKT.
        Try

            '出荷入力
            '受払移動入力
            Dim sNullFlag As Boolean = True
            ' Both flags start True and turn False only when the matching unit quantity column
            ' receives a non-empty value, so True means that quantity was left blank.
            Dim istockoutFlag As Boolean = True

            If TradeNoFlag Then
                '取引番号化データ
                Dim flagWhere As String = String.Empty
                ' Builds an equality condition over every column of every DtMemTradeNoInfo row,
                ' each value wrapped in pSQ and followed by the joiner, for use as a
                ' DataTable.Select filter.
                For Each SE_ROW In DtMemTradeNoInfo.Rows
                    For Each SE_COL In DtMemTradeNoInfo.Columns
                        Dim colName As String = CType(SE_COL, DataColumn).ColumnName
                        Dim itemValue As String = GetStringItem((CType(SE_ROW, DataRow).Item(colName)))
                        flagWhere = flagWhere & pSpace & colName & pEqual & pSQ & itemValue & pSQ & _
                                                  pSpace & pAnd & pSpace
                    Next
                Next
                ' Drops the last five characters, the joiner left after the final condition. With
                ' no trade-number values the string is empty, the length goes negative and
                ' Strings.Left throws, which the Catch rewraps.
                flagWhere = Strings.Left(flagWhere, Len(flagWhere) - 5)

                For Each dr1 As DataRow In DtShipQuantInfo.Select(c_REC_CODE & pEqual & pSQ & recCode & pSQ)
                    Dim vItemname As String = GetStringItem(dr1(c_ITEM_NAME))
                    Dim schma As String = GetStringItem(dr1(c_DB_COL_NAME))
                    ' GetDecimalItem converts the raw cell. Its result for an empty cell is what
                    ' gets added below, while the emptiness test uses the string form.
                    Dim itemValue As Decimal = GetDecimalItem(dr(vItemname))

                    ' Every calc row already holding this trade number receives the addition, so
                    ' one input row can update several calc rows.
                    For Each dr2 As DataRow In DtMemCalcInfo.Select(flagWhere)
                        Dim baseValue As Decimal = GetDecimalItem(dr2.Item(schma))
                        ' A blank entry leaves the null flags untouched, so a flag cleared by an
                        ' earlier row stays False.
                        If GetStringItem(dr(vItemname)) <> String.Empty Then
                            If schma = scr.getExtraValue(ex_DETAIL_SHIP_UNIT_QUANT) OrElse _
                               schma = scr.getExtraValue(ex_DETAIL_STO_UNIT_QUANT) Then
                                Dim shipCol As String = schma
                                Select Case shipCol
                                    Case scr.getExtraValue(ex_DETAIL_SHIP_UNIT_QUANT)
                                        dr2.Item(c_SHIP_NULL_FLAG) = False
                                    Case scr.getExtraValue(ex_DETAIL_STO_UNIT_QUANT)
                                        dr2.Item(c_STO_NULL_FLAG) = False
                                End Select
                            End If
                        End If
                        ' Accumulates rather than overwrites. For example, a stored 5 and an
                        ' entered 3 become 8 in that column.
                        dr2.Item(schma) = baseValue + itemValue
                    Next
                Next
            Else
                ' The new row is filled in layers. Order-ship values go first, then trade-number
                ' values, then entered quantities, then order-update items. A later layer
                ' overwrites a column an earlier one set, and when a source table has several rows
                ' its last row wins.
                Dim baseTblRow As DataRow = DtMemCalcInfo.NewRow

                For Each se_row1 As DataRow In DtMemOrderShipInfo.Rows
                    For Each se_col1 As DataColumn In DtMemOrderShipInfo.Columns
                        Dim colName As String = se_col1.ColumnName
                        Dim value As String = GetStringItem(se_row1.Item(colName))
                        baseTblRow(colName) = value
                    Next
                Next

                For Each se_row2 As DataRow In DtMemTradeNoInfo.Rows
                    For Each se_col2 As DataColumn In DtMemTradeNoInfo.Columns
                        Dim colName As String = se_col2.ColumnName
                        Dim value As String = GetStringItem(se_row2.Item(colName))
                        baseTblRow(colName) = value
                    Next
                Next

                For Each DtShip_Dr As DataRow In DtShipQuantInfo.Select(c_REC_CODE & pEqual & pSQ & recCode & pSQ)
                    Dim vItemname As String = GetStringItem(DtShip_Dr(c_ITEM_NAME))
                    Dim shipCol As String = GetStringItem(DtShip_Dr(c_DB_COL_NAME))
                    ' The string form is stored as it is, so an empty entry writes an empty string
                    ' into the quantity column.
                    Dim shipValue As String = GetStringItem(dr(vItemname))
                    If GetStringItem(dr(vItemname)) <> String.Empty Then
                        If shipCol = scr.getExtraValue(ex_DETAIL_SHIP_UNIT_QUANT) OrElse _
                           shipCol = scr.getExtraValue(ex_DETAIL_STO_UNIT_QUANT) Then
                            Select Case shipCol
                                Case scr.getExtraValue(ex_DETAIL_SHIP_UNIT_QUANT)
                                    sNullFlag = False
                                Case scr.getExtraValue(ex_DETAIL_STO_UNIT_QUANT)
                                    istockoutFlag = False
                            End Select
                        End If
                    End If
                    baseTblRow(shipCol) = shipValue

                Next

                ' Select() with no filter returns every DtOrderUpdateInfo row. Each one maps a
                ' screen item in dr to a column of the new calc row.
                For Each dr1 As DataRow In DtOrderUpdateInfo.Select()
                    Dim vItemname As String = GetStringItem(dr1(c_ITEM_NAME))
                    Dim schma As String = GetStringItem(dr1(c_DB_COL_NAME))
                    Dim baseValue As String = GetStringItem(dr(vItemname))
                    baseTblRow(schma) = baseValue
                Next

                ' Zeroes the quantity columns that belong to the other record type, so a slip or
                ' detail row (1 or 2) carries no return-detail quantities and a return-detail row
                ' (3) carries none of the rec code c_REC_CODE_H ones. Other recCode values zero
                ' nothing.
                If recCode = 1 OrElse recCode = 2 Then
                    '出荷伝票情報の行タイプコードが「1:伝票」または「2：明細」の場合
                    '行タイプコードが「3：返品明細」の出荷情報の数量項目を強制的に0:に設定する
                    For Each drShipQuant As DataRow In
                        DtShipQuantInfo.Select(c_REC_CODE & pEqual & pSQ & c_REC_CODE_R & pSQ)
                        baseTblRow(GetStringItem(drShipQuant(c_DB_COL_NAME))) = 0
                    Next
                ElseIf recCode = 3 Then
                    '出荷伝票情報の行タイプコードが「3：返品明細」の場合
                    '行タイプコードが「1:伝票」または「2：明細」の出荷情報の数量項目を強制的に0:に設定する
                    For Each drShipQuant As DataRow In
                        DtShipQuantInfo.Select(c_REC_CODE & pEqual & pSQ & c_REC_CODE_H & pSQ)
                        baseTblRow(GetStringItem(drShipQuant(c_DB_COL_NAME))) = 0
                    Next
                End If
                ' These flags are what GetSummaryData later copies into the packing rows.
                baseTblRow(c_SHIP_NULL_FLAG) = sNullFlag
                baseTblRow(c_STO_NULL_FLAG) = istockoutFlag
                DtMemCalcInfo.Rows.Add(baseTblRow)
            End If

            Return True
        Catch ex As Exception
            Throw New Exception(ex.Message & pBRKT & ex.StackTrace)
        End Try

    End Function

    ''' <summary>
    ''' 出荷関連数量検証処理
    ''' </summary>
    ''' <returns>True：正常、False：異常</returns>
    ''' <remarks></remarks>
    Private Function CalcDataCheck() As Boolean

        ' Each accumulated calc row is checked. Its order quantity is compared with ship plus
        ' stock-out quantity after that sum passes through calc.VerificationMaxValue with
        ' info.MAX_QUANT. A shortfall with no stock-out quantity produces a stock-out row. Any
        ' other mismatch raises disAgreeFlag, unless it is a hard error that sets ERR_MSG and
        ' returns False. A False return stops checking at once, and stock-out rows already added
        ' stay in DtMemStockOutInfo.
        Try
            For Each dr As DataRow In DtMemCalcInfo.Rows
                Dim CordNO As Integer = 1
                Dim acceptQuant As String = String.Empty
                Dim iStatus As Integer = 0

                ' The over-accept key is read only in tr_REAL chain mode, because only that branch
                ' below uses it.
                If info.CHAIN_MODE = tr_REAL Then
                    acceptQuant = GetStringItem(dr(scr.getExtraValue(ex_OVER_ACCEPT_KEY)))
                End If

                ' The column names for order, ship and stock-out quantities are read from
                ' DtCalcColInfo rather than fixed in code.
                For Each SE_ROW In DtCalcColInfo.Select()
                    Dim ordCol As String = GetStringItem(SE_ROW.Item(c_ORDER))
                    Dim shipCol As String = GetStringItem(SE_ROW.Item(c_SHIP))
                    Dim stockCol As String = GetStringItem(SE_ROW.Item(c_STO))

                    Dim Ord As Decimal = GetDecimalItem(dr(ordCol))
                    Dim Ship As Decimal = GetDecimalItem(dr(shipCol))
                    Dim Sto As Decimal = GetDecimalItem(dr(stockCol))

                    Dim calcNext As Decimal = calc.VerificationMaxValue(Ship + Sto, info.MAX_QUANT)

                    If Ord <> calcNext Then
                        If Ord > calcNext Then
                            ' Shortfall with no stock-out quantity entered. For example, Ord 10,
                            ' Ship 7 and Sto 0 give calcNext 7 when within the maximum, so this
                            ' branch runs.
                            If Sto = 0 Then
                                ' For PAC data with csvInfoHash(3) equal to 1, missing stock-out
                                ' information is an error naming the trade number instead of
                                ' producing a generated row.
                                If DataID = "PAC" AndAlso csvInfoHash(3) = 1 Then
                                    Dim tradeNo As String = GetStringItem(dr(scr.getExtraValue(ex_HEADER_TRADE_NO)))
                                    ERR_MSG = "欠品情報が不足しています。" & vbCrLf & _
                                               "取引番号：" & tradeNo

                                    Return False
                                End If
                                ' Only columns that exist in both tables are copied. The detail
                                ' stock-out quantity column receives calcNext, which here is the
                                ' capped ship quantity because Sto is 0, and the unit quantity
                                ' column receives 0.
                                Dim SROW As DataRow = DtMemStockOutInfo.NewRow

                                For Each col As DataColumn In DtMemCalcInfo.Columns
                                    Dim colName As String = col.ColumnName
                                    If DtMemStockOutInfo.Columns.Contains(colName) Then
                                        If CordNO = 1 Then
                                            Select Case colName
                                                Case scr.getExtraValue(ex_DETAIL_STO_QUANT)
                                                    SROW(colName) = calcNext
                                                Case scr.getExtraValue(ex_DETAIL_STO_UNIT_QUANT)
                                                    SROW(colName) = 0
                                                Case Else
                                                    Dim value As String = GetStringItem(dr(colName))
                                                    SROW(colName) = value
                                            End Select
                                        Else
                                            Select Case colName
                                                Case scr.getExtraValue(ex_DETAIL_STO_QUANT)
                                                    SROW(colName) = 0
                                                Case scr.getExtraValue(ex_DETAIL_STO_UNIT_QUANT)
                                                    SROW(colName) = calcNext
                                                Case Else
                                                    Dim value As String = GetStringItem(dr(colName))
                                                    SROW(colName) = value
                                            End Select
                                        End If

                                    End If
                                Next

                                '貸与キー情報セット(就業所/就業班/作業者/職務コード)
                                For Each drLoop As DataRow In _
                                        DtMemLoopKeyInfo.Select(scr.getExtraValue(ex_LOOP_INDEX) & pEqual & 0)
                                    For Each col As DataColumn In DtMemLoopKeyInfo.Columns
                                        Dim colName As String = col.ColumnName
                                        If DtMemStockOutInfo.Columns.Contains(colName) Then
                                            Dim value As String = GetStringItem(drLoop(colName))
                                            SROW(colName) = value
                                        End If
                                    Next
                                Next

                                ' The generated row is marked as having a blank stock-out
                                ' quantity, and stockOutFlag records that at least one such row
                                ' was made.
                                SROW(c_STO_NULL_FLAG) = True
                                DtMemStockOutInfo.Rows.Add(SROW)

                                stockOutFlag = True

                            Else

                                ' A shortfall with a stock-out quantity present is only flagged.
                                ' err_Trade_No keeps the first mismatching trade number and is
                                ' never overwritten.
                                disAgreeFlag = True
                                If err_Trade_No = String.Empty Then
                                    err_Trade_No = GetStringItem(dr(scr.getExtraValue(ex_HEADER_TRADE_NO)))
                                End If
                            End If
                        Else

                            ' Over-shipment branch, reached when Ord is below calcNext. In tr_REAL
                            ' mode the status is 0 when the accept key equals kj_ACCEPT_FLAG_DATA
                            ' and 2 otherwise. In other modes it comes from info.CHAIN_OVER_ORDER.
                            If info.CHAIN_MODE = tr_REAL Then
                                '納品実績の場合
                                If acceptQuant = kj_ACCEPT_FLAG_DATA Then
                                    iStatus = 0
                                Else
                                    iStatus = 2
                                End If

                            Else
                                iStatus = GetIntegerItem(info.CHAIN_OVER_ORDER) '出荷数量超過
                            End If

                            ' Only a status equal to tr_OVER_ACCEPT_STATUS_2 fails the check. Any
                            ' other status falls through to the same disagreement flag as a
                            ' shortfall.
                            If iStatus = tr_OVER_ACCEPT_STATUS_2 Then '出荷数量超過はエラー
                                Dim tradeNo As String = GetStringItem(dr(scr.getExtraValue(ex_HEADER_TRADE_NO)))
                                ERR_MSG = "出荷数量が超過しています。" & vbCrLf & _
                                           "取引番号：[" & tradeNo & "]"
                                Return False

                            Else
                                disAgreeFlag = True
                                If err_Trade_No = String.Empty Then
                                    err_Trade_No = GetStringItem(dr(scr.getExtraValue(ex_HEADER_TRADE_NO)))
                                End If
                            End If
                        End If
                    End If

                    CordNO = CordNO + 1
                    ' Leaves the DtCalcColInfo loop after its first row, so CordNO is 1 whenever a
                    ' stock-out row is built.
                    Exit For
                Next

            Next

            Return True
        Catch ex As Exception
            Throw New Exception(ex.Message & pBRKT & ex.StackTrace)
        End Try

    End Function

    ''' <summary>
    ''' サマリー情報取得処理
    ''' </summary>
    ''' <returns>True：正常、False：異常</returns>
    ''' <remarks></remarks>
    Private Function GetSummaryData() As Boolean

        ' Turns each calc row into a DtMemPackingInfo row. Every column is copied by name as a
        ' string, then the two null flags are rewritten as Booleans through GetBoolItem.
        Try

            For Each dr As DataRow In DtMemCalcInfo.Rows
                Dim sRow As DataRow = DtMemPackingInfo.NewRow

                For Each col As DataColumn In DtMemPackingInfo.Columns
                    Dim colName As String = col.ColumnName
                    If DtMemPackingInfo.Columns.Contains(colName) Then
                        ' Every packing column must also exist in DtMemCalcInfo, otherwise the
                        ' indexer throws and the Catch rethrows.
                        Dim value As String = GetStringItem(dr(colName))
                        sRow(colName) = value

                    End If
                Next
                ' 出荷数量がNULL時発生のチェック用　2009/02/16(出荷数量がNULL時の発生対応)
                sRow.Item(c_SHIP_NULL_FLAG) = GetBoolItem(dr.Item(c_SHIP_NULL_FLAG))
                sRow.Item(c_STO_NULL_FLAG) = GetBoolItem(dr.Item(c_STO_NULL_FLAG))
                DtMemPackingInfo.Rows.Add(sRow)
            Next

            Return True
        Catch ex As Exception
            Throw New Exception(ex.Message & pBRKT & ex.StackTrace)
        End Try

    End Function

#End Region

#Region "ＤＢ処理関連"

    ''' <summary>
    ''' ＤＢ登録処理
    ''' </summary>
    ''' <returns>True：正常、False：異常</returns>
    ''' <remarks></remarks>
    Private Function DBMainProc() As Boolean

        ' The steps must run in this order. The delete SQL, the insert data and the update SQL are
        ' all prepared before the transaction starts, so a failure in preparation touches nothing
        ' in the database. A preparation step adds its context prefix to ERR_MSG only when it set
        ' a message itself.
        Try
            'DB既存情報削除SQL作成
            If GetPackingDeleteInfo() = False Then
                If Me.ERR_MSG <> String.Empty Then
                    Me.ERR_MSG = "ＤＢ既存情報取得処理中にエラーが発生しました。" & _
                                   "入力処理は中止します。" & vbCrLf & Me.ERR_MSG & vbCrLf
                End If
                Return False
            End If

            'DB格納情報取得処理
            If GetDBInsertDataProc() = False Then
                If Me.ERR_MSG <> String.Empty Then
                    ERR_MSG = "ＤＢ格納情報取得中にエラーが発生しました。" & _
                                "入力処理は中止します。" & vbCrLf & Me.ERR_MSG & vbCrLf
                End If
                Return False
            End If

            'DB更新情報取得処理
            If DBUpdateProc() = False Then
                If Me.ERR_MSG <> String.Empty Then
                    Me.ERR_MSG = "ＤＢ更新情報取得中にエラーが発生しました。" & _
                                   "入力処理は中止します。" & vbCrLf & Me.ERR_MSG & vbCrLf
                End If
                Return False
            End If

            '梱包管理番号重複チェック
            If getMaxPackManageNoForDB() > NEW_PMNO_DB Then
                Me.ERR_MSG = "梱包管理番号重複エラーが発生しました。" & _
                                "入力処理は中止します。" & vbCrLf
                Return False
            End If

            'データベーストランザクション開始
            If ParentDBE.engineTransStart() = False Then
                Me.ERR_MSG = "ＤＢトランザクション開始処理に失敗しました。" & vbCrLf & ParentDBE.ERR_MSG & vbCrLf
                Return False
            End If

            'データ登録処理
            If DBProc() = False Then
                If Me.ERR_MSG <> String.Empty Then
                    Me.ERR_MSG = "ＤＢ更新処理中にエラーが発生しました。" & _
                                   "入力処理は中止します。" & vbCrLf & Me.ERR_MSG & vbCrLf
                End If
                'データベースロールバック
                If ParentDBE.engineTransRollBack() = False Then
                    Me.ERR_MSG = Me.ERR_MSG & "ＤＢロールバック処理に失敗しました。" & vbCrLf & ParentDBE.ERR_MSG & vbCrLf
                    Return False
                End If

                Return False
            End If

            'データベースコミット
            If ParentDBE.engineTransCommit() = False Then
                Me.ERR_MSG = "ＤＢコミット処理に失敗しました。" & vbCrLf & ParentDBE.ERR_MSG & vbCrLf
                'データベースロールバック
                If ParentDBE.engineTransRollBack() = False Then
                    Me.ERR_MSG = Me.ERR_MSG & "ＤＢロールバック処理に失敗しました。" & vbCrLf & ParentDBE.ERR_MSG & vbCrLf
                    Return False
                End If

                Return False
            End If

            Return True
        Catch ex As Exception
            Throw New Exception(ex.Message & pBRKT & ex.StackTrace)
        End Try

    End Function

    ''' <summary>
    ''' ＤＢ更新処理
    ''' </summary>
    ''' <returns>True：正常、False：異常</returns>
    ''' <remarks></remarks>
    Private Function DBProc() As Boolean

        ' Runs inside the caller's transaction, in this order: linked detail deletes, packing info
        ' deletes, detail inserts, packing info inserts, header updates, then list updates. The
        ' first failure returns False and leaves the rollback to DBMainProc. Hashtable key order
        ' is unspecified, so statements within one group run in no fixed order.
        Try
            Dim iStatus As Integer = 0  'DB処理の例外を判定する
            Dim DBSQL As String = String.Empty
            Dim DBKey As New ArrayList

            'DB既存情報の削除
            '梱包情報紐付け有りの削除(更新時で同一作業時間で連続して更新処理を行われた場合に紐付け情報を取得する為)
            For Each key As String In htDelPackDetailSQL.Keys
                DBSQL = htDelPackDetailSQL(key).ToString
                iStatus = ParentDBE.executeSQL(DBSQL)
                ' For executeSQL only a positive status counts as failure, while the
                ' executeDataRow calls below treat any non-zero status as failure.
                If iStatus > 0 Then
                    Me.ERR_MSG = "梱包紐付け有りＤＢ既存データ削除に失敗しました。" & vbCrLf & ParentDBE.ERR_MSG
                    Return False
                End If
            Next

            '梱包情報の削除
            For Each key As String In htDelPackInfoSQL.Keys
                DBSQL = htDelPackInfoSQL(key).ToString
                iStatus = ParentDBE.executeSQL(DBSQL)
                If iStatus > 0 Then
                    Me.ERR_MSG = "梱包情報ＤＢ既存データ削除に失敗しました。" & vbCrLf & ParentDBE.ERR_MSG
                    Return False
                End If
            Next

            '梱包情報紐付け有りの格納
            For Each dr As DataRow In dtPackDetail.Rows
                iStatus = ParentDBE.executeDataRow(dr)
                If iStatus <> 0 Then
                    Me.ERR_MSG = "レコードデータ格納に失敗しました" & vbCrLf & _
                                 "テーブル名：" & PACKING_DETAIL_TABLE_NAME & vbCrLf & ParentDBE.ERR_MSG & vbCrLf & iStatus
                    Return False
                End If
            Next

            '梱包情報管理の格納
            For Each dr As DataRow In dtPackInfo.Rows
                ' DBKey catches a packing management number repeated within this batch before that
                ' row is written.
                Dim key As String = GetStringItem(dr.Item(scr.getExtraValue(ex_PACK_MGR_NO)))
                If DBKey.Contains(key) Then
                    Me.ERR_MSG = "梱包管理番号の重複が発生しました" & vbCrLf & _
                                "テーブル名：" & PACKING_INFO_TABLE_NAME & vbCrLf & ParentDBE.ERR_MSG
                    Return False
                Else
                    DBKey.Add(key)
                End If
                iStatus = ParentDBE.executeDataRow(dr)
                If iStatus <> 0 Then
                    Me.ERR_MSG = "レコードデータ格納に失敗しました" & vbCrLf & _
                                 "テーブル名：" & PACKING_INFO_TABLE_NAME & vbCrLf & ParentDBE.ERR_MSG
                    Return False
                End If
            Next

            '発注出荷ヘッダ更新
            For Each key As String In htUpdOrderShipDetailSQL.Keys
                DBSQL = htUpdOrderShipDetailSQL(key).ToString
                iStatus = ParentDBE.executeSQL(DBSQL)
                If iStatus > 0 Then
                    Me.ERR_MSG = "発注出荷ヘッダＤＢ更新処理に失敗しました。" & vbCrLf & ParentDBE.ERR_MSG
                    Return False
                End If
            Next

            '発注出荷明細更新
            For Each key As String In htUpdOrderShipListSQL.Keys
                DBSQL = htUpdOrderShipListSQL(key).ToString
                iStatus = ParentDBE.executeSQL(DBSQL)
                If iStatus > 0 Then
                    Me.ERR_MSG = "発注出荷明細ＤＢ更新処理に失敗しました。" & vbCrLf & ParentDBE.ERR_MSG
                    Return False
                End If
            Next

            Return True
        Catch ex As Exception
            Throw New Exception(ex.Message & pBRKT & ex.StackTrace)
        End Try

    End Function

    ''' <summary>
    ''' ＤＢ更新前処理
    ''' </summary>
    ''' <returns>True：正常、False：異常</returns>
    ''' <remarks></remarks>
    Private Function GetPackingDeleteInfo() As Boolean

        ' Queries PACKING_DETAIL_TABLE_NAME once for each packing row by header and detail index.
        ' Every management number found is collected, and DELETE statements are queued for the
        ' detail link and for each linked PACKING_INFO_TABLE_NAME row. Nothing is deleted here;
        ' DBProc executes the queued statements later.
        Dim whereString As String = String.Empty
        Dim iStatus As Integer = 0
        Dim DBSQL As String = String.Empty
        Dim NEW_PMNO_KEY As New ArrayList

        Try

            'ＤＢ既存情報削除処理（梱包情報紐付け有り）
            Dim dts As New DataSet
            For Each savPackingInfo As DataRow In DtMemPackingInfo.Rows

                Dim recCode As String = GetStringItem(savPackingInfo.Item(scr.getExtraValue(ex_HEADER_INDEX)))
                Dim detailSeq As String = GetStringItem(savPackingInfo.Item(scr.getExtraValue(ex_DETAIL_INDEX)))
                whereString = GetPackingDetailWhereString(recCode, detailSeq)
                DBSQL = "SELECT * FROM " & PACKING_DETAIL_TABLE_NAME & " WHERE " & whereString
                If ParentDBE.getDataDataSet(dts, PACKING_DETAIL_TABLE_NAME, DBSQL) = False Then
                    Me.ERR_MSG = "梱包情報紐付け有りＤＢ取得に失敗しました。" & vbCrLf & ParentDBE.ERR_MSG
                    Return False
                End If

                ' When no stored detail exists for this row, nothing is queued for it.
                If dts.Tables(0).Rows.Count <> 0 Then
                    'DB既存情報データが存在する場合梱包管理番号を一時バッファテーブルに格納
                    For Each dr As DataRow In dts.Tables(0).Rows
                        ' NEW_PMNO_KEY is never cleared between packing rows, so later iterations
                        ' revisit earlier numbers. The Contains checks below keep each delete
                        ' queued only once.
                        NEW_PMNO_KEY.Add(dr.Item(scr.getExtraValue(ex_PACK_D_MGR_NO)))
                    Next

                    DBSQL = "DELETE FROM " & PACKING_DETAIL_TABLE_NAME & " WHERE " & whereString

                    ' The key is recCode and detailSeq joined with no separator. A key already
                    ' present keeps its first statement.
                    If htDelPackDetailSQL.Contains(recCode & detailSeq) Then
                    Else
                        htDelPackDetailSQL.Add(recCode & detailSeq, DBSQL)
                    End If

                    For i As Integer = 0 To NEW_PMNO_KEY.Count - 1
                        Dim i_pmo As String = NEW_PMNO_KEY(i)
                        whereString = GetPackingInfoWhereString(i_pmo)
                        DBSQL = "DELETE FROM " & PACKING_INFO_TABLE_NAME & " WHERE " & whereString
                        If htDelPackInfoSQL.Contains(i_pmo) Then
                        Else
                            htDelPackInfoSQL.Add(i_pmo, DBSQL)
                        End If
                    Next
                End If
            Next

            ' Releases the key list and the query DataSet once all packing rows are processed.
            NEW_PMNO_KEY = Nothing

            ' データ取得の為のメモリテーブルを開放
            dts.Dispose()
            dts = Nothing

            Return True
        Catch ex As Exception
            Throw New Exception(ex.Message & pBRKT & ex.StackTrace)
        End Try

    End Function

#End Region

#End Region
End Class
