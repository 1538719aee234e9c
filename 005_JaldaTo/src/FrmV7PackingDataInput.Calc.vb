' Builds and checks the quantity data for packing entry and then writes the packing tables.
' GetCalcData puts each entry row into the calc work table DtMemCalcInfo: it either adds
' quantities onto existing rows for the current trade number or appends a new row. CalcDataCheck
' compares order quantities with ship plus stock-out quantities on those rows and may add rows to
' DtMemStockOutInfo. GetSummaryData copies each calc row into DtMemPackingInfo. DBMainProc then
' turns the packing rows into delete, insert and update work and runs it in one transaction
' through DBProc. Failures are reported through the shared ERR_MSG field.
Option Strict Off
Option Explicit On

Imports GrapeCity.Win.MultiRow
Imports IT2InOutCtl

Partial Public Class FrmV7PackingDataInput
    Inherits FrmV7InputBase

#Region "データ計上処理"
    ''' <summary>
    ''' データ計上処理
    ''' </summary>
    ''' <param name="dr"></param>
    ''' <param name="recCode"></param>
    ''' <param name="TradeNoFlag"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function GetCalcData(ByVal dr As DataRow, ByVal recCode As Integer, ByVal TradeNoFlag As Boolean) As Boolean

        Try
            '出荷数量NULLフラグ
            Dim shipNullFlag As Boolean = True
            ' Both flags start True and are changed only in the new-row branch, when the entry
            ' carries a value for the ship or stock-out row-count column; they are stored on the
            ' new calc row.
            Dim stoNullFlag As Boolean = True

            ' With TradeNoFlag True, entry quantities are added onto calc rows that already exist
            ' for the current trade number; otherwise one new calc row is built from the current
            ' order/ship, trade number and entry values.
            If TradeNoFlag = True Then
                '取引番号のみの場合

                'WHERE句格納変数
                Dim strWHERE As String = String.Empty

                '取引番号の値の取得
                For Each getDr As DataRow In DtMemTradeNoInfo.Rows
                    ' Each column of each DtMemTradeNoInfo row becomes a "col = 'value' AND "
                    ' term, with single quotes doubled for the DataTable.Select filter; for
                    ' example, columns A and B holding x and o'k give "A = 'x' AND B = 'o''k' AND
                    ' ".
                    For Each tCol As DataColumn In DtMemTradeNoInfo.Columns
                        Dim colNm As String = tCol.ColumnName
                        Dim fldValue As String = GetStringItem(getDr(colNm))

                        strWHERE &= colNm & " = '" & fldValue.Replace("'", "''") & "' AND "
                    Next
                Next
                ' Drops the trailing " AND " (five characters). If DtMemTradeNoInfo has no rows or
                ' columns, the length passed to Left is negative and Left raises an
                ' ArgumentException.
                strWHERE = Strings.Left(strWHERE, Len(strWHERE) - 5)

                '出荷数量項目情報からレコード区分に該当するデータを取得
                For Each dr2 As DataRow In DtShipQuantInfo.Select("REC_CODE = '" & recCode & "'")

                    ' Each DtShipQuantInfo row for this record code maps an item name, which is a
                    ' column of the entry row dr, to a column of the calc work table.
                    Dim itemNM As String = GetStringItem(dr2.Item(c_ITEM_NAME))
                    Dim dbColName As String = GetStringItem(dr2.Item(c_DB_COL_NAME))


                    Dim calcValue As Decimal = GetDecimalItem(dr(itemNM))


                    '計上レコードの検索
                    For Each dr3 As DataRow In DtMemCalcInfo.Select(strWHERE)

                        ' Every calc row matching the trade-number filter gets the entry value
                        ' added to its current value; for example, an existing 5 plus an entry of
                        ' 3 stores 8.
                        Dim befValue As Decimal = GetDecimalItem(dr3(dbColName))

                        ' The null flag on the existing calc row is cleared only when the entry
                        ' item is non-empty and the target is the ship or stock-out row-count
                        ' column. The addition below runs in every case.
                        If GetStringItem(dr(itemNM)) <> String.Empty Then
                            If dbColName = scr.getExtraValue(ex_DETAIL_SHIP_UNIT_QUANT) OrElse _
                               dbColName = scr.getExtraValue(ex_DETAIL_STO_UNIT_QUANT) Then
                                Select Case dbColName
                                    Case scr.getExtraValue(ex_DETAIL_SHIP_UNIT_QUANT)
                                        '出荷
                                        dr3(c_SHIP_NULL_FLAG) = False
                                    Case scr.getExtraValue(ex_DETAIL_STO_UNIT_QUANT)
                                        '欠品
                                        dr3(c_STO_NULL_FLAG) = False
                                End Select
                            End If
                        End If

                        '出荷数量、欠品数量を加算する
                        dr3(dbColName) = befValue + calcValue
                    Next

                Next
            Else
                '取引番号以外の場合

                '計上ワークに明細のエントリーデータをセット
                Dim drCalc As DataRow = DtMemCalcInfo.NewRow
                ' Copies every order/ship column as a string. If DtMemOrderShipInfo has several
                ' rows, the last row's values are the ones kept, and DtMemCalcInfo must contain
                ' each of these columns.
                For Each drOSH As DataRow In DtMemOrderShipInfo.Rows
                    For Each chkOSHcol As DataColumn In DtMemOrderShipInfo.Columns
                        Dim fldNm As String = chkOSHcol.ColumnName
                        Dim fldValue As String = GetStringItem(drOSH(fldNm))

                        drCalc(fldNm) = fldValue
                    Next
                Next

                '計上ワークに取引番号をセット
                For Each drTrade As DataRow In DtMemTradeNoInfo.Rows
                    ' Trade number columns are written after the order/ship columns, so they
                    ' override any column with the same name.
                    For Each chkOSHcol As DataColumn In DtMemTradeNoInfo.Columns
                        Dim fldNm As String = chkOSHcol.ColumnName
                        Dim fldValue As String = GetStringItem(drTrade(fldNm))

                        drCalc(fldNm) = fldValue
                    Next
                Next

                '出荷数量項目情報から取得
                For Each dr3 As DataRow In DtShipQuantInfo.Select("REC_CODE = '" & recCode & "'")

                    Dim itemNM As String = GetStringItem(dr3.Item(c_ITEM_NAME))
                    Dim dbColName As String = GetStringItem(dr3.Item(c_DB_COL_NAME))
                    ' The value is copied as a string even when it is empty, so an empty entry
                    ' overwrites the column with an empty value.
                    Dim value As String = GetStringItem(dr(itemNM))

                    If GetStringItem(dr(itemNM)) <> String.Empty Then
                        If dbColName = scr.getExtraValue(ex_DETAIL_SHIP_UNIT_QUANT) OrElse _
                           dbColName = scr.getExtraValue(ex_DETAIL_STO_UNIT_QUANT) Then
                            Select Case dbColName
                                Case scr.getExtraValue(ex_DETAIL_SHIP_UNIT_QUANT)
                                    '出荷
                                    shipNullFlag = False
                                Case scr.getExtraValue(ex_DETAIL_STO_UNIT_QUANT)
                                    '欠品
                                    stoNullFlag = False
                            End Select
                        End If
                    End If
                    drCalc(dbColName) = value
                Next

                '受注更新登録用バッファに抜けのある明細のエントリーデータをセット
                For Each drUPD As DataRow In DtOrderUpdateInfo.Select()

                    ' Item names containing ") " are copied only when they also contain the
                    ' record-key text for this recCode followed by a space. For example, with key
                    ' K, "(1) K qty" is copied and "(1) L qty" is skipped. Other item names are
                    ' always copied.
                    Dim itemNM As String = GetStringItem(drUPD.Item(c_ITEM_NAME))
                    Dim dbColName As String = GetStringItem(drUPD.Item(c_DB_COL_NAME))
                    Dim value As String = GetStringItem(dr(itemNM))
                    ' The key text depends only on recCode, so it has the same value on each pass
                    ' of this loop.
                    Dim tempstr As String = GetStringItem(recKeyInfoHash.Item(recCode))

                    If itemNM.Contains(") ") Then
                        If itemNM.Contains(tempstr & " ") Then
                            drCalc(dbColName) = value
                        End If
                    Else
                        drCalc(dbColName) = value
                    End If

                Next

                '発注出荷ヘッダー出荷行数を0に置き換える
                If recCode = 1 OrElse recCode = 2 Then
                    '取引番号単位、伝票単位の場合は数量でも行数でも必ず行う
                    For Each _dr As DataRow In DtShipQuantInfo.Select("REC_CODE = '3'")
                        ' For recCode 1 or 2, the calc columns mapped to record code 3 are reset
                        ' to 0.
                        Dim _strRecCode As String = GetStringItem(_dr.Item(c_DB_COL_NAME))
                        drCalc(_strRecCode) = 0
                    Next
                ElseIf recCode = 3 Then
                    '明細単位の場合
                    For Each _dr As DataRow In DtShipQuantInfo.Select("REC_CODE = '1'")
                        ' For recCode 3, the calc columns mapped to record code 1 are reset to 0.
                        ' Any other recCode leaves both sets unchanged.
                        Dim _strRecCode As String = GetStringItem(_dr.Item(c_DB_COL_NAME))
                        drCalc(_strRecCode) = 0
                    Next
                End If

                ' The flags are written last so that none of the string copies above can overwrite
                ' them.
                drCalc(c_SHIP_NULL_FLAG) = shipNullFlag
                drCalc(c_STO_NULL_FLAG) = stoNullFlag

                '計上ワークに当該レコードを追加
                DtMemCalcInfo.Rows.Add(drCalc)

            End If

            ' The function never returns False. Any failure comes out as an exception from the
            ' Catch block.
            GetCalcData = True

        Catch ex As Exception
            ' The error is rethrown as a plain Exception whose message carries the original
            ' message and stack trace. The original exception type and inner exception are not
            ' kept.
            Throw New Exception(ex.Message & vbCrLf & ex.StackTrace)
        End Try

    End Function
#End Region

#Region "重複データの存在データ数チェック"
    ''' <summary>
    ''' 計上データチェック処理
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function CalcDataCheck() As Boolean

        Try
            'エントリー明細数分実施
            For Each dr As DataRow In DtMemCalcInfo.Rows

                ' loopType restarts at 1 for each calc row and selects which of the two stock-out
                ' column layouts below is written.
                Dim loopType As Integer = 1

                '書式設定値（出荷始まり）の場合に利用
                Dim key_Ship As String = String.Empty

                Dim overAccept As Integer = 0

                '書式設定値（出荷始まり）の場合、エントリーデータのオーバーアクセプトキーをセット
                If info.CHAIN_MODE = 17001 Then
                    ' Only in chain mode 17001 is the over-accept key read from the calc row. That
                    ' key then decides both the zero-ship check and the over-accept outcome.
                    key_Ship = GetStringItem(dr(scr.getExtraValue(ex_OVER_ACCEPT_KEY)))
                End If

                '計上項目エリアの数分実施
                For Each orderColDR As DataRow In Me.DtCalcColInfo.Select

                    ' Each DtCalcColInfo row names the order, ship and stock-out columns of one
                    ' quantity group on the calc row.
                    Dim order_col As String = GetStringItem(orderColDR(c_ORDER))
                    Dim ship_col As String = GetStringItem(orderColDR(c_SHIP))
                    Dim sto_col As String = GetStringItem(orderColDR(c_STO))

                    '発注・出荷・欠品の同一項目を取得
                    Dim orderNum As Decimal = GetDecimalItem(dr(order_col))
                    Dim shipNum As Decimal = GetDecimalItem(dr(ship_col))
                    Dim stoNum As Decimal = GetDecimalItem(dr(sto_col))
                    ' The ship plus stock-out total is passed through calc.VerificationMaxValue
                    ' with info.MAX_QUANT, and the result is what gets compared with the order
                    ' quantity.
                    Dim maxQuantity As Decimal = calc.VerificationMaxValue(shipNum + stoNum, info.MAX_QUANT)

                    '書式設定（出荷始まり）かつ出荷数量が0の場合
                    If info.CHAIN_MODE = 17001 AndAlso key_Ship = "00" Then
                        If shipNum = 0 Then
                            Dim strTradeNo As String = GetStringItem(dr(scr.getExtraValue(ex_HEADER_TRADE_NO)))
                            ERR_MSG = "出荷始まりで出荷数量０のデータが存在します。" & vbCrLf
                            ERR_MSG &= "対象データの出荷数量を訂正してください。" & vbCrLf & "取引番号：" & strTradeNo
                            Return False
                        End If
                    End If

                    ' There are three outcomes. If the order is above maxQuantity and there is no
                    ' stock-out, a stock-out row is created. If the order is above maxQuantity and
                    ' a stock-out exists, a disagreement is flagged. If the order is below
                    ' maxQuantity, it is over-shipment. For example, order 10 against maxQuantity
                    ' 7 with stock-out 0 creates a stock-out row.
                    If orderNum <> maxQuantity Then
                        '大小比較
                        If orderNum > maxQuantity Then
                            '欠品数量が合ってるかをチェック
                            If stoNum = 0 Then
                                '発注数量と計上出荷＋欠品数量の合計が異なる場合

                                If DataID = "PAC" AndAlso csvInfoHash.Item(3) = 1 Then
                                    '照合でCSV欠品なのに欠品情報が存在しない場合
                                    Dim strTradeNo As String = GetStringItem(dr(scr.getExtraValue(ex_HEADER_TRADE_NO)))
                                    ' For DataID PAC with csvInfoHash entry 3 equal to 1, a
                                    ' missing stock-out quantity is an error instead of a reason
                                    ' to create one.
                                    ERR_MSG = "欠品情報が不足しています。" & vbCrLf & "取引番号：" & strTradeNo
                                    Return False
                                End If

                                '欠品情報の作成
                                Dim InsertDataRow As DataRow = DtMemStockOutInfo.NewRow
                                '計上ワークのレコードを比較し、欠品情報に項目が存在する場合にInsertDataRowへデータをセット
                                For Each clmn As DataColumn In DtMemCalcInfo.Columns
                                    Dim clmnName As String = clmn.ColumnName

                                    ' Only columns present in both the calc and stock-out tables
                                    ' are filled. Other stock-out columns keep their new-row
                                    ' defaults.
                                    If DtMemStockOutInfo.Columns.Contains(clmnName) Then
                                        If loopType = 1 Then

                                            Select Case clmnName

                                                ' In the first layout, the stock-out quantity is
                                                ' maxQuantity and the row count is 0.
                                                Case scr.getExtraValue(ex_DETAIL_STO_QUANT)
                                                    '数量は計上数量
                                                    InsertDataRow(clmnName) = maxQuantity
                                                Case scr.getExtraValue(ex_DETAIL_STO_UNIT_QUANT)
                                                    '行数は0行
                                                    InsertDataRow(clmnName) = 0
                                                Case Else
                                                    '上記以外の項目は計上行と同じデータをセット
                                                    Dim strItemData As String = GetStringItem(dr(clmnName))
                                                    InsertDataRow(clmnName) = strItemData

                                            End Select

                                        Else

                                            ' In the other layout the two values swap: quantity 0
                                            ' and row count maxQuantity.
                                            Select Case clmnName

                                                Case scr.getExtraValue(ex_DETAIL_STO_QUANT)
                                                    '数量は0
                                                    InsertDataRow(clmnName) = 0
                                                Case scr.getExtraValue(ex_DETAIL_STO_UNIT_QUANT)
                                                    '行数は計上数量
                                                    InsertDataRow(clmnName) = maxQuantity
                                                Case Else
                                                    '上記以外の項目は計上行と同じデータをセット
                                                    Dim strItemData As String = GetStringItem(dr(clmnName))
                                                    InsertDataRow(clmnName) = strItemData

                                            End Select

                                        End If
                                    End If
                                Next
                                '欠品キーの全てに取引用キーの項目データをセット
                                For Each drLPK As DataRow In DtMemLoopKeyInfo.Select("NO = 0")
                                    ' Key columns from DtMemLoopKeyInfo rows with NO = 0 then
                                    ' overwrite the copied values. If several rows match, the last
                                    ' one wins.
                                    For Each clmn As DataColumn In DtMemLoopKeyInfo.Columns
                                        Dim clmnName As String = clmn.ColumnName
                                        If DtMemStockOutInfo.Columns.Contains(clmnName) Then
                                            Dim itemData As String = GetStringItem(drLPK(clmnName))
                                            InsertDataRow(clmnName) = itemData
                                        End If
                                    Next
                                Next
                                '欠品情報項目情報に書き込み
                                InsertDataRow(c_STO_NULL_FLAG) = True
                                ' The generated row is marked with a null stock-out flag, and
                                ' stockOutFlag tells later steps that stock-out rows were created.
                                DtMemStockOutInfo.Rows.Add(InsertDataRow)
                                stockOutFlag = True

                            Else
                                '欠品数量が存在する場合
                                disAgreeFlag = True
                                ' Only the first disagreeing trade number is kept for the message,
                                ' while disAgreeFlag stays set for the rest of the run.
                                If err_Trade_No = String.Empty Then
                                    err_Trade_No = GetStringItem(dr(scr.getExtraValue(ex_HEADER_TRADE_NO)))
                                End If
                            End If

                        Else
                            '計上出荷＋欠品数量が訂正受注数量を超過している場合

                            '書式設定値判定
                            If info.CHAIN_MODE = 17001 Then
                                ' Mode 17001 derives the over-accept setting from the key: "00"
                                ' gives 0 and any other key gives 2. Other modes read it from
                                ' CHAIN_OVER_ORDER.
                                If key_Ship = "00" Then
                                    overAccept = 0
                                Else
                                    overAccept = 2
                                End If
                            Else
                                overAccept = GetIntegerItem(info.CHAIN_OVER_ORDER)
                            End If

                            ' A setting of 2 rejects over-shipment outright. Any other value only
                            ' flags a disagreement and records the trade number.
                            If overAccept = 2 Then
                                '処理リターン0
                                Dim strTradeNo As String = GetStringItem(dr(scr.getExtraValue(ex_HEADER_TRADE_NO)))
                                ERR_MSG = "出荷数量が超過しています。" & vbCrLf & "取引番号：[" & strTradeNo & "]"
                                Return False
                            End If

                            disAgreeFlag = True
                            If err_Trade_No = String.Empty Then
                                err_Trade_No = GetStringItem(dr(scr.getExtraValue(ex_HEADER_TRADE_NO)))
                            End If
                        End If
                    End If

                    loopType += 1

                    ' Exit For ends the inner loop after the first DtCalcColInfo row, so each calc
                    ' row is checked only against that first column set and loopType is
                    ' incremented just once.
                    Exit For
                Next
            Next

            ' True means no blocking error was found. Disagreements and generated stock-out rows
            ' are reported only through disAgreeFlag, err_Trade_No and stockOutFlag.
            Return True

        Catch ex As Exception
            Throw New Exception(ex.Message & vbCrLf & ex.StackTrace)
        End Try

    End Function
#End Region

#Region "合算データの求め方"
    ''' <summary>
    ''' サマリデータ処理
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function GetSummaryData() As Boolean

        Try

            For Each dr As DataRow In DtMemCalcInfo.Rows

                '梱包用のレコードを新規追加
                Dim drPacking As DataRow = DtMemPackingInfo.NewRow
                ' Each packing column is copied as a string from the calc row with the same name.
                ' The Contains test always passes because the loop runs over the packing table's
                ' own columns, so the calc row must have every packing column or the read throws.
                For Each column As DataColumn In DtMemPackingInfo.Columns
                    Dim fldNm As String = column.ColumnName

                    If DtMemPackingInfo.Columns.Contains(fldNm) = True Then
                        Dim fldValue As String = GetStringItem(dr(fldNm))
                        drPacking(fldNm) = fldValue
                    End If
                Next

                ' The null flags are written again as Booleans through GetBoolItem, replacing the
                ' string copies made in the loop.
                drPacking(c_SHIP_NULL_FLAG) = GetBoolItem(dr(c_SHIP_NULL_FLAG))
                drPacking(c_STO_NULL_FLAG) = GetBoolItem(dr(c_STO_NULL_FLAG))

                '梱包用ワークにデータセット
                DtMemPackingInfo.Rows.Add(drPacking)
            Next

            GetSummaryData = True

        Catch ex As Exception
            Throw New Exception(ex.Message & vbCrLf & ex.StackTrace)
        End Try

    End Function

#End Region

#Region "梱包情報の作成"

    ''' <summary>
    ''' ＤＢ更新情報格納処理
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function DBMainProc() As Boolean
        Try

            ' The steps run in order: collect existing-data deletes, build the insert data, build
            ' the updates, check the pack management number, then open the transaction. Failures
            ' before the transaction need no rollback. The ERR_MSG prefix is added only when a
            ' step left a message.
            If GetPackingDeleteInfo() = False Then

                If ERR_MSG <> String.Empty Then
                    ERR_MSG = "ＤＢ既存情報取得処理中にエラーが発生しました。入力処理は中止します。" & vbCrLf & ERR_MSG & vbCrLf
                End If
                Return False

            End If


            If GetDBInsertDataProc() = False Then

                If ERR_MSG <> String.Empty Then
                    ERR_MSG = "ＤＢ格納情報取得中にエラーが発生しました。入力処理は中止します。" & vbCrLf & ERR_MSG & vbCrLf
                End If
                Return False

            End If

            If DBUpdateProc() = False Then

                If ERR_MSG <> String.Empty Then
                    ERR_MSG = "ＤＢ更新情報取得中にエラーが発生しました。入力処理は中止します。" & vbCrLf & ERR_MSG & vbCrLf
                End If
                Return False

            End If


            '梱包管理番号重複エラー対応
            If getMaxPackManageNoForDB() > NEW_PMNO_DB Then
                ' If the highest pack management number in the database is above NEW_PMNO_DB, the
                ' run stops before any transaction is opened.
                ERR_MSG = "梱包管理番号重複エラーが発生しました。入力処理は中止します。" & vbCrLf
                Return False
            End If

            'DBトランザクション開始
            If ParentDBE.engineTransStart = False Then
                ' From here on, every failure path tries a rollback.
                ERR_MSG = "ＤＢトランザクション開始処理に失敗しました。" & vbCrLf & ParentDBE.ERR_MSG & vbCrLf
                Return False
            End If

            ' If DBProc fails, its message is wrapped and the transaction is rolled back. A failed
            ' rollback adds its own message to the text.
            If DBProc() = False Then

                If ERR_MSG <> String.Empty Then
                    ERR_MSG = "ＤＢ更新処理中にエラーが発生しました。入力処理は中止します。" & vbCrLf & ERR_MSG & vbCrLf
                End If

                'DBロールバック
                If ParentDBE.engineTransRollBack = False Then
                    ERR_MSG &= "ＤＢロールバック処理に失敗しました。" & vbCrLf & ParentDBE.ERR_MSG & vbCrLf
                    Return False
                End If

                Return False
            End If

            'DBコミット
            If ParentDBE.engineTransCommit = False Then
                ' A failed commit also attempts a rollback, and the method returns False whether
                ' or not the rollback succeeds.
                ERR_MSG = "ＤＢコミット処理に失敗しました。" & vbCrLf & ParentDBE.ERR_MSG & vbCrLf
                'DBロールバック
                If ParentDBE.engineTransRollBack = False Then
                    ERR_MSG &= "ＤＢロールバック処理に失敗しました。" & vbCrLf & ParentDBE.ERR_MSG & vbCrLf
                    Return False
                End If
                Return False
            End If

            Return True

        Catch ex As Exception
            Throw New Exception(ex.Message & vbCrLf & ex.StackTrace)
        End Try


    End Function
    ''' <summary>
    ''' DB格納処理
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function DBProc() As Boolean

        Try

            ' executeSQL results above 0 are treated as failure, while executeDataRow results
            ' other than 0 are treated as failure.
            Dim IntRtn As Integer = 0
            Dim SqlStr As String = String.Empty
            ' Collects pack management numbers already written in this run so that a repeat inside
            ' dtPackInfo stops the insert.
            Dim nextpackNmCheck As New ArrayList

            '■■既存数量の初期化▼▼
            '========================='
            '梱包紐付け有りのレコード削除 '
            '========================='
            For Each strKey As String In htDelPackDetailSQL.Keys

                ' Existing detail links are deleted first, then the packing info rows they pointed
                ' to, and only then are new rows inserted, so re-entered data replaces what was
                ' stored. Hashtable key order sets the order within each group.
                SqlStr = htDelPackDetailSQL.Item(strKey).ToString
                IntRtn = ParentDBE.executeSQL(SqlStr)
                If IntRtn > 0 Then
                    ERR_MSG = "梱包紐付け有りＤＢ既存データ削除に失敗しました。" & vbCrLf & ParentDBE.ERR_MSG
                    Return False
                End If
            Next


            '========================='
            '梱包情報のレコード削除 '
            '========================='
            For Each strKey As String In htDelPackInfoSQL.Keys

                SqlStr = htDelPackInfoSQL.Item(strKey).ToString
                IntRtn = ParentDBE.executeSQL(SqlStr)

                If IntRtn > 0 Then
                    ERR_MSG = "梱包情報ＤＢ既存データ削除に失敗しました。" & vbCrLf & ParentDBE.ERR_MSG
                    Return False
                End If
            Next


            '梱包紐付け有り情報作成の為の情報書き込み
            For Each dr As DataRow In dtPackDetail.Rows
                IntRtn = ParentDBE.executeDataRow(dr)
                If IntRtn <> 0 Then
                    'エラーの場合処理を中止
                    ERR_MSG = "レコードデータ格納に失敗しました" & vbCrLf & "テーブル名：" & PACKING_DETAIL_TABLE_NAME & vbCrLf & _
                               ParentDBE.ERR_MSG & vbCrLf & IntRtn
                    Return False
                End If
            Next


            '梱包用ワークの検索＆ＤＢ格納処理
            For Each dr As DataRow In dtPackInfo.Rows

                Dim PackMNO As String = GetStringItem(dr(scr.getExtraValue(ex_PACK_MGR_NO)))
                ' A pack management number seen twice in dtPackInfo aborts the run.
                ' ArrayList.Contains searches the list from the start on each row.
                If nextpackNmCheck.Contains(PackMNO) = True Then
                    'エラーの場合処理を中止
                    ERR_MSG = "梱包管理番号の重複エラーが発生しました" & vbCrLf & "テーブル名：" & PACKING_INFO_TABLE_NAME & vbCrLf & _
                               ParentDBE.ERR_MSG
                    Return False
                End If
                nextpackNmCheck.Add(PackMNO)

                IntRtn = ParentDBE.executeDataRow(dr)
                If IntRtn <> 0 Then
                    'エラーの場合処理を中止
                    ERR_MSG = "レコードデータ格納に失敗しました" & vbCrLf & "テーブル名：" & PACKING_INFO_TABLE_NAME & vbCrLf & _
                               ParentDBE.ERR_MSG
                    Return False
                End If
            Next

            '発注出荷ヘッダー更新
            For Each strKey As String In htUpdOrderShipDetailSQL.Keys

                ' The header and detail updates run after all inserts, using SQL built earlier
                ' into the two update hashtables.
                SqlStr = htUpdOrderShipDetailSQL.Item(strKey).ToString
                IntRtn = ParentDBE.executeSQL(SqlStr)

                If IntRtn > 0 Then
                    ERR_MSG = "発注出荷ヘッダＤＢ更新処理に失敗しました。" & vbCrLf & ParentDBE.ERR_MSG
                    Return False
                End If
            Next

            '発注出荷明細更新
            For Each strKey As String In htUpdOrderShipListSQL.Keys

                SqlStr = htUpdOrderShipListSQL.Item(strKey).ToString

                IntRtn = ParentDBE.executeSQL(SqlStr)

                If IntRtn > 0 Then
                    ERR_MSG = "発注出荷明細ＤＢ更新処理に失敗しました。" & vbCrLf & ParentDBE.ERR_MSG
                    Return False
                End If
            Next
            '■■既存数量の初期化▲▲

            Return True

        Catch ex As Exception
            Throw New Exception(ex.Message & vbCrLf & ex.StackTrace)
        End Try

    End Function
    ''' <summary>
    ''' 梱包情報削除情報取得処理
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function GetPackingDeleteInfo() As Boolean

        Try

            Dim SqlStr As String = String.Empty

            Dim ListWhereStr As String = String.Empty
            Dim PackWhereStr As String = String.Empty

            ' packNmList is never cleared between packing rows, so each later row walks every
            ' number gathered so far. The Contains checks below keep each delete statement to a
            ' single entry.
            Dim packNmList As New ArrayList
            Dim PackInfoDs As New DataSet

            For Each dr As DataRow In DtMemPackingInfo.Rows
                ' The detail rows to read and delete are selected by the header index and detail
                ' index of each packing row.
                ListWhereStr = GetPackingDetailWhereString(GetStringItem(dr(scr.getExtraValue(ex_HEADER_INDEX))), GetStringItem(dr(scr.getExtraValue(ex_DETAIL_INDEX))))

                SqlStr = "SELECT * FROM " & PACKING_DETAIL_TABLE_NAME & " WHERE " & ListWhereStr
                If ParentDBE.getDataDataSet(PackInfoDs, PACKING_DETAIL_TABLE_NAME, SqlStr) = False Then
                    ERR_MSG = "梱包情報紐付け有りＤＢ取得に失敗しました。" & vbCrLf & ParentDBE.ERR_MSG
                    Return False
                End If

                ' Only the first table of the reused DataSet is read. A delete is queued only when
                ' linked detail rows exist for this row.
                If PackInfoDs.Tables(0).Rows.Count <> 0 Then
                    For Each dr2 As DataRow In PackInfoDs.Tables(0).Rows
                        packNmList.Add(dr2(scr.getExtraValue(ex_PACK_D_MGR_NO)))
                    Next

                    'データが存在する場合は削除処理を行う
                    SqlStr = "DELETE FROM " & PACKING_DETAIL_TABLE_NAME & " WHERE " & ListWhereStr

                    ' The key is the header index and detail index joined by a tab, so each detail
                    ' position gets exactly one delete statement.
                    If htDelPackDetailSQL.Contains(GetStringItem(dr(scr.getExtraValue(ex_HEADER_INDEX))) & vbTab & _
                                GetStringItem(dr(scr.getExtraValue(ex_DETAIL_INDEX)))) = False Then
                        htDelPackDetailSQL.Add(GetStringItem(dr(scr.getExtraValue(ex_HEADER_INDEX))) & vbTab & GetStringItem(dr(scr.getExtraValue(ex_DETAIL_INDEX))), SqlStr)
                    End If

                    For i As Integer = 0 To packNmList.Count - 1

                        PackWhereStr = GetPackingInfoWhereString(GetStringItem(packNmList.Item(i)))
                        SqlStr = "DELETE FROM " & PACKING_INFO_TABLE_NAME & " WHERE " & PackWhereStr

                        ' Packing info deletes are keyed by pack management number, so a number
                        ' shared by several detail rows is deleted once.
                        If htDelPackInfoSQL.Contains(GetStringItem(packNmList.Item(i))) = False Then
                            '存在しない場合に限り、リストに追加
                            htDelPackInfoSQL.Add(GetStringItem(packNmList.Item(i)), SqlStr)
                        End If

                    Next

                End If
            Next

            ' The list and DataSet are released only on the success path. Early returns and
            ' exceptions skip this cleanup.
            packNmList = Nothing
            PackInfoDs.Dispose()
            PackInfoDs = Nothing

            Return True

        Catch ex As Exception
            Throw New Exception(ex.Message & vbCrLf & ex.StackTrace)
        End Try

    End Function
#End Region

End Class
