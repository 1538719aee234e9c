Partial Public Class FrmV7TradeTelephoneForNorritro
    Inherits System.Windows.Forms.Form

#Region "保存処理関連メソッド"
    ''' <summary>
    ''' 名前を付けて保存処理
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub SaveAs()
        ' The checks run first and the database work runs last. Every early Return below therefore
        ' leaves the database untouched and keeps blnDataChange as it was, so the user can correct
        ' the input and press save again.
        Try
            'DBERROR時保管変数データ取得
            Dim strMaxShipQua As String = scr.getExtraValue("SHIP_QUANT")
            ' PROC_MODE picks the path. With 2 the order is deleted, and with 0 or 1 the input is
            ' validated first. setData reads the same field later to choose between deleting,
            ' inserting, or deleting and then inserting.
            If Me.PROC_MODE = 2 Then
                ' Delete mode skips the change flag and all input checks. The only prompt is for a
                ' shipment-confirmed order.
                If Me.blnDataFixation = 1 Then
                    ' 出荷確定済データの削除を行うには、出荷確定解除を行なう必要があります
                    '出荷確定解除を行い、削除しますか？
                    If MsgBox("出荷確定済データの削除を行うには、出荷確定解除を行なう必要があります" & vbCrLf & "出荷確定解除を行い、削除しますか？", MsgBoxStyle.YesNo Or MsgBoxStyle.Question, Me.Text) _
                        = MsgBoxResult.No Then
                        ' Answering No here returns before any database engine is fetched, so no
                        ' delete statement is built or run.
                        Return
                    End If
                End If
            Else
                ' In new and change modes an unchanged form is never written. The flag goes back
                ' to False only after setData succeeds and the commit has run.
                If blnDataChange = False Then
                    MsgBox("データは変更されていません", MsgBoxStyle.Information, Me.Text)
                    Return
                End If

                '入力チェック
                '自動計算項目セット処理
                Call AutoCalcTotalProc()

                '入力エラーがある場合
                If IsCheckInputError(0) Then
                    ' IsCheckInputError returns True when it finds an error. It is called with 0
                    ' here and with 1 in the second pass below. AutoCalcTotalProc has already
                    ' stored fresh totals in ListDr before this first call.
                    Return
                End If

                ' The three date fields are checked in screen order. The first bad field stops the
                ' save, and the message names that field by the text of its label.
                If Not checkDate(Me.txtListCol6) Then
                    MsgBox("[" + lblListCol6.Text + "]は日付の入力形式が正しくありません。", MsgBoxStyle.Exclamation, Me.Text)
                    Return
                End If

                If Not checkDate(Me.txtListCol7) Then
                    MsgBox("[" + lblListCol7.Text + "]は日付の入力形式が正しくありません。", MsgBoxStyle.Exclamation, Me.Text)
                    Return
                End If

                '納品日取得
                If Not checkDate(Me.txtListCol10) Then
                    ' setListData uses txtListCol10 as the delivery date when cboListCol8 is not
                    ' "1". It uses txtListCol7 for route "01". For that reason both dates must
                    ' parse whichever route is chosen.
                    MsgBox("[" + lblListCol10.Text + "]は日付の入力形式が正しくありません。", MsgBoxStyle.Exclamation, Me.Text)
                    Return
                End If

                ' Both branches run IsCheckInputError(1). The edit-mode branch also asks the user
                ' to confirm, but only after EndEdit has committed the pending cell. If the user
                ' answers No, that committed edit stays in the grid.
                If GcMultiRow1.IsCurrentCellInEditMode Then
                    ' Commits the cell being edited so its value reaches the detail rows before
                    ' the detail checks run.
                    GcMultiRow1.EndEdit()

                    '入力エラーがある場合
                    If IsCheckInputError(1) Then
                        Return
                    End If

                    If MsgBox("取引明細情報の編集中に保存ボタンが押されました" & vbCrLf & _
                              "保存処理を続行してもよろしいですか？", _
                              MsgBoxStyle.YesNo Or MsgBoxStyle.Question, Me.Text) = MsgBoxResult.No Then
                        Return
                    End If
                Else
                    '入力エラーがある場合
                    If IsCheckInputError(1) Then
                        Return
                    End If
                End If

                '商品マスタ登録チェック
                If checkItemCode() = False Then
                    ' checkItemCode and checkCalcMoney return False to stop the save. They run
                    ' after the detail check, so they see committed cell values and the totals
                    ' computed earlier.
                    Return
                End If

                '計算チェック
                If checkCalcMoney() = False Then
                    Return
                End If

                '出荷確定解除確認
                If Me.blnDataFixation = 1 Then
                    ' 出荷確定済データの変更を行うには、出荷確定解除を行なう必要があります
                    '出荷確定解除を行い、変更を保存しますか？
                    If MsgBox("出荷確定済データの変更を行うには、出荷確定解除を行なう必要があります" & vbCrLf & "出荷確定解除を行い、変更を保存しますか？", MsgBoxStyle.YesNo Or MsgBoxStyle.Question, Me.Text) _
                        = MsgBoxResult.No Then
                        ' In change mode the shipment release prompt comes last, after every check
                        ' has passed. The user is asked only when the data could otherwise be
                        ' saved.
                        Return
                    End If
                End If
            End If

            ' Delete, new and change modes share this path from here on: look up the engine, start
            ' one transaction, call setData, then commit or roll back.
            If IsNothing(info.DBECTL) Then
                MsgBox("更新処理にてDBエラーが発生しました.", MsgBoxStyle.Exclamation, Me.Text)
                Return
            End If

            Dim MyEngine As IT2DBEngine.clsBaseEngine
            ' The engine is looked up by the name returned for the grpList group. A missing DBECTL
            ' or a missing engine shows the same DB error and returns before any transaction is
            ' started.
            MyEngine = info.DBECTL.getEngine(scr.getMainDBEngineName_S(grpList.Name))

            'データベースエンジンがNothingならエラー
            If IsNothing(MyEngine) Then
                MsgBox("更新処理にてDBエラーが発生しました", MsgBoxStyle.Exclamation, Me.Text)
                Return
            End If

            ' Everything setData writes shares this transaction. Only its return value decides
            ' between rollback and commit.
            MyEngine.engineTransStart()

            '取引データ更新
            If Not setData(MyEngine) Then
                ' On failure initScreen is not called, so the user's input stays on the form for
                ' another attempt.
                MyEngine.engineTransRollBack()
                MsgBox("更新処理にてDBエラーが発生しました", MsgBoxStyle.Exclamation, Me.Text)
                Return
            Else
                ' After the commit the flag is cleared, a mode-specific message is shown and
                ' initScreen resets the form. An exception raised in this branch leaves through
                ' the Catch without a rollback call.
                MyEngine.engineTransCommit()

                'データチェンジフラグをFalse
                blnDataChange = False

                '新規モード、変更モード、複写モード
                If Me.PROC_MODE = 2 Then
                    MsgBox("削除が完了しました", MsgBoxStyle.Information, Me.Text)
                Else
                    MsgBox("保存が完了しました", MsgBoxStyle.Information, Me.Text)
                End If

                '画面初期化処理
                initScreen()
            End If

        Catch ex As Exception
            ' Rethrown as a plain Exception that carries only the message text.
            Throw New Exception(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' データ設定
    ''' </summary>
    ''' <param name="MyEngine">DBエンジン</param>
    ''' <returns>セットデータ</returns>
    ''' <remarks></remarks>
    Private Function setData(ByRef MyEngine As IT2DBEngine.clsBaseEngine) As Boolean
        ' Builds and runs the statements for one save inside the caller's transaction. Modes 1 and
        ' 2 delete by key. Modes 0 and 1 insert the header row and one row for each non-blank
        ' detail line. The method returns True only when no statement reported a positive result
        ' and nothing threw.
        Try
            'SQL作成クラス
            Dim myClsSql As New IT2DBEngine.clsSQLEdit

            '単一項目用行ロウ
            Dim dr As DataRow = Nothing

            '単一項目用パラメータコレクション
            Dim setHashList As IT2CommonLib.IT2EXHashTable = New IT2CommonLib.IT2EXHashTable

            'データチェック用明細データセット
            Dim ds As New DataSet
            ' ds takes the single-item (header) layout and mrds the grid layout. Both feed the
            ' delete statements. In change mode, ds also supplies the stored key and creation
            ' dates that setListData and setDetailsData reuse.
            Dim mrds As New DataSet

            '単一項目用SQL
            Dim sqlStr As String

            ' tpHash is reused. It holds the header values first, then it is cleared and refilled
            ' for each detail row.
            Dim tpHash As IT2CommonLib.IT2EXHashTable = New IT2CommonLib.IT2EXHashTable
            ' Detail line counter starting at 1. setDetailsData pads it to five digits.
            Dim intRow As Integer = 1

            Dim strCOLNO As String
            ' Column name returned for grid column 1. A detail row with no value in this column is
            ' not inserted.
            strCOLNO = scr.getDBColInfoFromColNo(GRID_NAME, 1, 1, 0)
            ' SQL ids passed to makeDataRowInsert, one for the header insert and one for each
            ' detail insert.
            Dim ORDER_INSERT_SQLID As String = scr.getExtraValue("SQLID_LIST_INSERT")
            Dim DETAIL_INSERT_SQLID As String = scr.getExtraValue("SQLID_DETAILS_INSERT")

            ' Key for a new order: 15 timestamp digits followed by "00001", 20 characters in all.
            ' It is rebuilt on every call but only written to the tables in mode 0.
            Me.strIndex = Format(Date.Now, "yyMMddHHmmssfff") & "00001"
            ' strDateNow comes from a second Date.Now call, so its time may trail the one in
            ' strIndex slightly. It becomes the update date in every saved mode, and in mode 0
            ' also the add and telephone dates.
            Me.strDateNow = Format(Date.Now, "yyyy/MM/dd HH:mm:ss")

            ' ListDr supplies the header values and DetailsDataDataRowAry the detail rows. Without
            ' either of them there is nothing to write, so the check runs before any SQL is built.
            If IsNothing(Me.ListDr) OrElse IsNothing(Me.DetailsDataDataRowAry) Then
                MsgBox("データが正しく取得できていません", MsgBoxStyle.Exclamation, Me.Text)
                ' Exit Function returns the Boolean default False, so SaveAs rolls the transaction
                ' back.
                Exit Function
            End If

            '件名（単項目）DataSet取得
            scr.getSingleDBDataSet(ds, grpList.Name)

            '明細(MultiRow)DataSet取得
            scr.getGridDBDataSet(mrds, GRID_NAME, False)

            ' The header delete condition starts from ListWHash, and txtDetailKey's name and text
            ' are added to it. That narrows the delete to the order whose key is on screen.
            If PROC_MODE >= 1 Then
                'キー情報でデータが１件の場合
                setHashList = Me.ListWHash

                '単一項目用ハッシュテーブルの内容からWhere句作成（Whereは全てイコール結合）
                scr.setSingleBindDBWhere(Me.txtDetailKey.Name, Me.txtDetailKey.Text, setHashList)

                sqlStr = myClsSql.makeSelectDs2DeleteSQL(ds, setHashList, "")
                ' A positive result from executeSQL counts as failure, and returning False makes
                ' SaveAs roll back.
                If MyEngine.executeSQL(sqlStr) > 0 Then
                    Return False
                End If

                sqlStr = Nothing

                ' The detail delete uses DetailWHash as it stands. In this method only the header
                ' condition gets the key text added.
                sqlStr = myClsSql.makeSelectDs2DeleteSQL(mrds, DetailWHash, "")
                If MyEngine.executeSQL(sqlStr) > 0 Then
                    Return False
                End If

                sqlStr = Nothing

            End If

            ' Mode 1 runs both blocks. The header and its lines are deleted above and inserted
            ' again here, all inside the caller's transaction, so a failure at any step rolls the
            ' whole change back. Mode 2 only deletes and mode 0 only inserts.
            If PROC_MODE <= 1 Then
                'ヘッダーデータ作成
                For i As Integer = 0 To ListDr.Table.Columns.Count - 1
                    ' Int32 and Double columns holding DBNull are sent as 0. All other columns are
                    ' copied as they are, DBNull included. IndexOf > 0 matches because the full
                    ' type names start with "SYSTEM.".
                    If ListDr.Table.Columns(i).DataType.FullName.ToUpper.IndexOf("INT32") > 0 OrElse _
                      ListDr.Table.Columns(i).DataType.FullName.ToUpper.IndexOf("DOUBLE") > 0 Then
                        ' Example: a Double total column holding DBNull enters tpHash as 0. The
                        ' blank-to-NULL pass in setListData then keeps it, because the text of 0
                        ' is not empty.
                        If ListDr.Item(ListDr.Table.Columns(i).ColumnName) Is DBNull.Value Then
                            tpHash.Add(ListDr.Table.Columns(i).ColumnName, 0)
                        Else
                            tpHash.Add(ListDr.Table.Columns(i).ColumnName, ListDr.Item(ListDr.Table.Columns(i).ColumnName))
                        End If
                    Else
                        tpHash.Add(ListDr.Table.Columns(i).ColumnName, ListDr.Item(ListDr.Table.Columns(i).ColumnName))
                    End If
                Next

                ' tpHash is passed ByRef and changed in place. setListData replaces many of the
                ' copied values with screen values, login values, fixed codes and dates, then
                ' turns values with empty text into DBNull.
                setListData(tpHash, ds, Me.PROC_MODE, Me.strDateNow, Me.strIndex)

                'ヘッダーデータInsert
                MyEngine.makeDataRowInsert(dr, ORDER_INSERT_SQLID)
                ' The insert statement is built from dr and the completed tpHash. A positive
                ' result from executeSQL ends the save with False, as with the deletes.
                sqlStr = myClsSql.makeSQLInsert(dr, tpHash)
                If MyEngine.executeSQL(sqlStr) > 0 Then
                    Return False
                End If
                sqlStr = Nothing

                ' Every detail row shares the header's key, which is strIndex in mode 0 or the
                ' stored key in mode 1. Each row adds its own line number.
                For Each dr2 As DataRow In Me.DetailsDataDataRowAry
                    ' The hash is cleared first so that no header column or earlier row's value
                    ' leaks into this row's insert.
                    tpHash.Clear()

                    ' dr is set back to Nothing before makeDataRowInsert is called for each row,
                    ' as it was before the header insert.
                    dr = Nothing
                    'カラムが存在してデータが無いものは処理を飛ばす
                    If dr2.Table.Columns.Contains(strCOLNO) AndAlso _
                             dr2(strCOLNO) IsNot DBNull.Value AndAlso _
                             Not String.IsNullOrEmpty(dr2(strCOLNO)) Then

                        ' A row is kept only when the grid's first column exists and holds a
                        ' non-empty value. All columns of a kept row are copied before
                        ' setDetailsData adds header and fixed values.
                        For i As Integer = 0 To dr2.Table.Columns.Count - 1
                            tpHash.Add(dr2.Table.Columns(i).ColumnName, dr2.Item(dr2.Table.Columns(i).ColumnName))
                        Next

                        ' intRow goes into a String parameter, so row 3 arrives as "3" and is
                        ' stored as "00003".
                        setDetailsData(tpHash, dr2, ListDr, PROC_MODE, Me.strDateNow, Me.strIndex, intRow, ds)

                        MyEngine.makeDataRowInsert(dr, DETAIL_INSERT_SQLID)

                        'クエリー実行
                        sqlStr = myClsSql.makeSQLInsert(dr, tpHash)
                        If MyEngine.executeSQL(sqlStr) > 0 Then
                            Return False
                        End If

                        ' The line number advances only for rows that were inserted, so skipped
                        ' blank rows leave no gaps. Grid rows A, blank, B are saved as 00001 and
                        ' 00002.
                        intRow = intRow + 1
                    End If

                Next
            End If

            'データチェンジフラグをFalse
            blnDataChange = False

            '全て終了時正常終了でリターン
            Return True
        Catch ex As Exception
            ' setData reports the error itself and returns False, so SaveAs rolls back and then
            ' shows its own message as well.
            MsgBox("保存処理に失敗しました" & vbCrLf & ex.Message & vbCrLf & ex.StackTrace, MsgBoxStyle.Critical, Me.Text)
            ' False also comes back when building or running a statement throws. SaveAs treats
            ' that like a failed statement and rolls back.
            Return False
        End Try
    End Function

    ''' <summary>
    ''' データ設定(Mainテーブル)
    ''' </summary>
    ''' <param name="setHash">項目設定ハッシュテーブル</param>
    ''' <param name="ListDs">データセット</param>
    ''' <param name="PROC_MODE">操作モード(0:新規登録モード　1:変更モード)</param>
    ''' <param name="strDateNow">更新日付</param>
    ''' <param name="strIndex">インデックス</param>
    ''' <remarks></remarks>
    Private Sub setListData(ByRef setHash As IT2CommonLib.IT2EXHashTable, ByVal ListDs As DataSet, ByVal PROC_MODE As Integer, _
                            ByVal strDateNow As String, _
                            ByVal strIndex As String)
        ' Fills setHash with the header values in a fixed order. Screen selections come first,
        ' then values from info, fixed codes, totals from ListDr, cleared print and confirmation
        ' dates, and finally the key and dates chosen by mode. A later call for the same column
        ' replaces the earlier value.
        Try

            '単一項目カスタマイズ用（連番）
            Dim D_LINE_NO As String = scr.getSingleBindDBColumnName("txtDetailKey")

            '単一項目カスタマイズ用（得意先・スーパー）
            Dim CUSTOMER_SUPER_CD As String = scr.getSingleBindDBColumnName("cboKeyNo")

            '単一項目カスタマイズ用（取引先2）
            Dim CUSTOMER2_CD As String = scr.getSingleBindDBColumnName(Me.cboListCol9.Name)

            '単一項目カスタマイズ用（納品日）
            Dim DELIVER_DATE As String = scr.getSingleBindDBColumnName(Me.txtListCol10.Name)
            ' These lookups return the column names used as keys in setHash and ListDr. The values
            ' are assigned below.
            Dim CHAIN_CD As String = scr.getExtraValue("CHAIN_CD")
            Dim USER_CD As String = scr.getExtraValue("USER_CD")
            Dim PAYER_CD As String = scr.getExtraValue("PAYER_CD")
            Dim PAYER_GLN As String = scr.getExtraValue("PAYER_GLN")
            Dim BUYER_GLN As String = scr.getExtraValue("BUYER_GLN")
            Dim BUYER_NAME As String = scr.getExtraValue("BUYER_NAME")
            Dim BUYER_KANA As String = scr.getExtraValue("BUYER_KANA")
            Dim TRADE_NUMBER_ORDER As String = scr.getExtraValue("TRADE_NUMBER_ORDER")
            Dim DIRCT_DELV_GLN As String = scr.getExtraValue("DIRCT_DELV_GLN")
            Dim DIRCT_DELV_NAME As String = scr.getExtraValue("DIRCT_DELV_NAME")
            Dim DIRCT_DELV_KANA As String = scr.getExtraValue("DIRCT_DELV_KANA")
            Dim FINL_DELV_GLN As String = scr.getExtraValue("FINL_DELV_GLN")
            Dim FINL_DELV_NAME As String = scr.getExtraValue("FINL_DELV_NAME")
            Dim FINL_DELV_KANA As String = scr.getExtraValue("FINL_DELV_KANA")
            Dim SHIPLOC_CD As String = scr.getExtraValue("SHIPLOC_CD")
            Dim SHIPLOC_GLN As String = scr.getExtraValue("SHIPLOC_GLN")
            Dim SHIPLOC_KANA As String = scr.getExtraValue("SHIPLOC_KANA")
            Dim CLAIM_CD As String = scr.getExtraValue("CLAIM_CD")
            Dim CLAIM_GLN As String = scr.getExtraValue("CLAIM_GLN")
            Dim CLAIM_NAME As String = scr.getExtraValue("CLAIM_NAME")
            Dim CLAIM_KANA As String = scr.getExtraValue("CLAIM_KANA")
            Dim SELLER_GLN As String = scr.getExtraValue("SELLER_GLN")
            Dim SELLER_NAME As String = scr.getExtraValue("SELLER_NAME")
            Dim SELLER_KANA As String = scr.getExtraValue("SELLER_KANA")
            Dim CORRECT_DIRCT_DELV_DATE As String = scr.getExtraValue("CORRECT_DIRCT_DELV_DATE")
            Dim ROUTE_CD As String = scr.getExtraValue("ROUTE_CD")
            Dim EOS_CD As String = scr.getExtraValue("EOS_CD")
            Dim TRADETYPE_CD As String = scr.getExtraValue("TRADETYPE_CD")
            Dim MAKING_ORIGIN As String = scr.getExtraValue("MAKING_ORIGIN")
            Dim TEL_DATE As String = scr.getExtraValue("TEL_DATE")
            Dim PRINT_REC_DATE As String = scr.getExtraValue("PRINT_REC_DATE")
            Dim PRINT_PICK_DATE As String = scr.getExtraValue("PRINT_PICK_DATE")
            Dim PRINT_ORDER_DATE As String = scr.getExtraValue("PRINT_ORDER_DATE")
            Dim SHIPFIX_DATE As String = scr.getExtraValue("SHIPFIX_DATE")
            Dim ORDER_QUANT_TOTAL As String = scr.getExtraValue("ORDER_QUANT_TOTAL")
            Dim ORDER_AMOUNT_ORIGNL_PRICE_TOTAL As String = scr.getExtraValue("ORDER_AMOUNT_ORIGNL_PRICE_TOTAL")
            Dim ORDER_AMOUNT_SELL_PRICE_TOTAL As String = scr.getExtraValue("ORDER_AMOUNT_SELL_PRICE_TOTAL")
            Dim SHIP_QUANT_TOTAL As String = scr.getExtraValue("SHIP_QUANT_TOTAL")
            Dim SHIP_AMOUNT_ORIGNL_PRICE_TOTAL As String = scr.getExtraValue("SHIP_AMOUNT_ORIGNL_PRICE_TOTAL")
            Dim SHIP_AMOUNT_SELL_PRICE_TOTAL As String = scr.getExtraValue("SHIP_AMOUNT_SELL_PRICE_TOTAL")
            Dim UP_DATE As String = scr.getExtraValue("UP_DATE")
            Dim ADD_DATE As String = scr.getExtraValue("ADD_DATE")

            ' CLAIM_CD takes the user code, the same value as USER_CD. The claim name and kana
            ' come from info as well.
            setHashTable(setHash, CHAIN_CD, info.CHAIN_CODE)
            setHashTable(setHash, USER_CD, info.USER_CODE)
            setHashTable(setHash, CLAIM_CD, info.USER_CODE)
            setHashTable(setHash, CLAIM_NAME, info.USER_NAME)
            setHashTable(setHash, CLAIM_KANA, info.USER_NAME_KANA)

            ' The key combo's text is stored twice, as CUSTOMER_SUPER_CD and as
            ' TRADE_NUMBER_ORDER.
            Call setHashTable(setHash, CUSTOMER_SUPER_CD, Me.cboKeyNo.Text)
            Call setHashTable(setHash, TRADE_NUMBER_ORDER, Me.cboKeyNo.Text)
            ' Throughout this file the Bf part of a combo goes into code columns or lookups, and
            ' the Af part into name columns.
            Call setHashTable(setHash, PAYER_CD, Me.cboListCol1.getSplitStringBf)
            Call setHashTable(setHash, SHIPLOC_CD, Me.cboListCol2.getSplitStringBf)

            ' The value "1" selects route "01", taking the direct delivery destination from
            ' cboListCol2 and the delivery date from txtListCol7. Any other value selects route
            ' "02" with cboListCol9 and txtListCol10, and leaves DELIVER_DATE at the value copied
            ' from ListDr.
            If Me.cboListCol8.getSplitStringBf = "1" Then
                Call setHashTable(setHash, CUSTOMER2_CD, Me.cboListCol2.getSplitStringBf)
                Call setHashTable(setHash, DELIVER_DATE, Me.txtListCol7.Text)
                Call setHashTable(setHash, CORRECT_DIRCT_DELV_DATE, Me.txtListCol7.Text)
                Call setHashTable(setHash, DIRCT_DELV_NAME, Me.cboListCol2.getSplitStringAf)
                Call setHashTable(setHash, DIRCT_DELV_KANA, getRecieverData(Me.cboListCol2.getSplitStringBf, 1))
                Call setHashTable(setHash, ROUTE_CD, "01")
            Else
                Call setHashTable(setHash, CORRECT_DIRCT_DELV_DATE, Me.txtListCol10.Text)
                Call setHashTable(setHash, DIRCT_DELV_NAME, Me.cboListCol9.getSplitStringAf)
                Call setHashTable(setHash, DIRCT_DELV_KANA, getRecieverData(Me.cboListCol9.getSplitStringBf, 1))
                Call setHashTable(setHash, ROUTE_CD, "02")
            End If

            ' BUYER_KANA is read from gnXmlBuyer, using a setting read by name and the buyer
            ' combo's Bf part as the key.
            Call setHashTable(setHash, BUYER_NAME, Me.cboListCol1.getSplitStringAf)
            Call setHashTable(setHash, BUYER_KANA, gnXmlBuyer.getValue(scr.getExtraValue("CBO_BUYER_SAVEKANA"), Me.cboListCol1.getSplitStringBf))

            ' cboListCol2 supplies the final delivery name and kana and the shipping location kana
            ' on both routes. On route "01" it also supplies the direct delivery fields.
            Call setHashTable(setHash, FINL_DELV_NAME, Me.cboListCol2.getSplitStringAf)
            Call setHashTable(setHash, FINL_DELV_KANA, getRecieverData(Me.cboListCol2.getSplitStringBf, 1))

            Call setHashTable(setHash, SHIPLOC_KANA, getRecieverData(Me.cboListCol2.getSplitStringBf, 1))

            Call setHashTable(setHash, SELLER_NAME, Me.cboListCol4.getSplitStringAf)
            ' The seller name comes from cboListCol4's Af part, and its kana from getSellerData
            ' with the Bf part and 1.
            Call setHashTable(setHash, SELLER_KANA, getSellerData(Me.cboListCol4.getSplitStringBf, 1))

            ' The GLN fields are always written as "0". The EOS and trade type codes below are
            ' likewise fixed, whatever was entered.
            Call setHashTable(setHash, PAYER_GLN, "0")
            Call setHashTable(setHash, BUYER_GLN, "0")
            Call setHashTable(setHash, DIRCT_DELV_GLN, "0")
            Call setHashTable(setHash, FINL_DELV_GLN, "0")
            Call setHashTable(setHash, SHIPLOC_GLN, "0")
            Call setHashTable(setHash, CLAIM_GLN, "0")
            Call setHashTable(setHash, SELLER_GLN, "0")

            Call setHashTable(setHash, EOS_CD, "02")
            Call setHashTable(setHash, TRADETYPE_CD, "01")

            ' These totals were written into ListDr by AutoCalcTotalProc earlier in SaveAs. This
            ' method runs only in modes 0 and 1, where that calculation always happens first.
            Call setHashTable(setHash, ORDER_QUANT_TOTAL, ListDr.Item(ORDER_QUANT_TOTAL))
            Call setHashTable(setHash, ORDER_AMOUNT_ORIGNL_PRICE_TOTAL, ListDr.Item(ORDER_AMOUNT_ORIGNL_PRICE_TOTAL))
            Call setHashTable(setHash, ORDER_AMOUNT_SELL_PRICE_TOTAL, ListDr.Item(ORDER_AMOUNT_SELL_PRICE_TOTAL))
            Call setHashTable(setHash, SHIP_QUANT_TOTAL, ListDr.Item(SHIP_QUANT_TOTAL))
            Call setHashTable(setHash, SHIP_AMOUNT_ORIGNL_PRICE_TOTAL, ListDr.Item(SHIP_AMOUNT_ORIGNL_PRICE_TOTAL))
            Call setHashTable(setHash, SHIP_AMOUNT_SELL_PRICE_TOTAL, ListDr.Item(SHIP_AMOUNT_SELL_PRICE_TOTAL))
            Call setHashTable(setHash, MAKING_ORIGIN, "1")

            Call setHashTable(setHash, PRINT_REC_DATE, DBNull.Value)
            Call setHashTable(setHash, PRINT_PICK_DATE, DBNull.Value)
            Call setHashTable(setHash, PRINT_ORDER_DATE, DBNull.Value)
            ' Clearing the print dates and the shipment confirmation date on every save is what
            ' releases the shipment confirmation the user agreed to in SaveAs.
            Call setHashTable(setHash, SHIPFIX_DATE, DBNull.Value)

            ' UP_DATE gets the save time in both modes. ADD_DATE and TEL_DATE change only in new
            ' mode and keep their stored values on change.
            Call setHashTable(setHash, UP_DATE, strDateNow)

            ' setData calls this method only with modes 0 and 1. For any other value, the key and
            ' the two dates would keep whatever was copied from ListDr.
            Select Case PROC_MODE
                Case 0
                    '新規登録モード
                    Call setHashTable(setHash, D_LINE_NO, strIndex)
                    Call setHashTable(setHash, TEL_DATE, strDateNow)
                    Call setHashTable(setHash, ADD_DATE, strDateNow)
                Case 1
                    '変更モード
                    Call setHashTable(setHash, D_LINE_NO, ListDs.Tables(0).Rows(0).Item(D_LINE_NO))
                    Call setHashTable(setHash, TEL_DATE, ListDs.Tables(0).Rows(0).Item(TEL_DATE))
                    Call setHashTable(setHash, ADD_DATE, ListDs.Tables(0).Rows(0).Item(ADD_DATE))
            End Select

            'ブランクの内容も空欄に更新
            For intI As Integer = 0 To setHash.Count - 1
                ' Any value that is not DBNull but whose text is empty becomes DBNull, so blank
                ' entries are stored as NULL rather than as empty strings. DBNull values and
                ' values with text are left as they are.
                If Not ((setHash.getItem(intI) Is DBNull.Value) OrElse _
                             setHash.getItem(intI).ToString <> String.Empty) Then
                    setHash(setHash.getKey(intI)) = DBNull.Value
                End If
            Next

        Catch ex As Exception
            ' The error returns to setData, whose Catch shows it and returns False so that SaveAs
            ' rolls back.
            Throw ex
        End Try
    End Sub


    ''' <summary>
    ''' データ設定(Detailテーブル)
    ''' </summary>
    ''' <param name="setHash">項目設定ハッシュテーブル</param>
    ''' <param name="dr">データロウ</param>
    ''' <param name="ListDr">ヘッダーデータロウ</param>
    ''' <param name="PROC_MODE">操作モード(0:新規登録モード　1:変更モード)</param>
    ''' <param name="strDateNow">更新日付</param>
    ''' <param name="strIndex">インデックス</param>
    ''' <param name="strRowCount">明細行番号</param>
    ''' <param name="ListDs">データセット</param>
    ''' <remarks></remarks>
    Private Sub setDetailsData(ByRef setHash As IT2CommonLib.IT2EXHashTable, _
                         ByVal dr As DataRow, _
                         ByVal ListDr As DataRow, _
                         ByVal PROC_MODE As Integer, _
                         ByVal strDateNow As String, _
                         ByVal strIndex As String, _
                         ByVal strRowCount As String, _
                         ByVal ListDs As DataSet)
        ' Completes one detail row's setHash. It adds the line number, codes and the delivery date
        ' from the header row, order values copied from shipment values, fixed codes, and the key
        ' and dates chosen by mode.
        Try

            'D明細行番号
            Dim D_LINE_NO As String = scr.getSingleBindDBColumnName("txtDetailKey")

            'ヘッダーデータ反映
            Dim CUSTOMER_SUPER_CD As String = scr.getSingleBindDBColumnName("cboKeyNo")
            ' These names belong to the header controls, but the values are read from ListDr
            ' rather than from the controls. Every detail row gets the payer, shipping location,
            ' seller and delivery date held in the header row.
            Dim PAYER_CD As String = scr.getSingleBindDBColumnName(Me.cboListCol1.Name)
            Dim SHIPLOC_CD As String = scr.getSingleBindDBColumnName(Me.cboListCol2.Name)
            Dim SELLER_CD As String = scr.getSingleBindDBColumnName(Me.cboListCol4.Name)
            ' This delivery date column is the one bound to txtListCol7. setListData looks up the
            ' column bound to txtListCol10 under the same variable name.
            Dim DELIVER_DATE As String = scr.getSingleBindDBColumnName(Me.txtListCol7.Name)

            Dim CHAIN_CD As String = scr.getExtraValue("CHAIN_CD")
            Dim USER_CD As String = scr.getExtraValue("USER_CD")
            Dim CLAIM_CD As String = scr.getExtraValue("CLAIM_CD")
            'D明細行番号
            Dim D_INDEX As String = scr.getExtraValue("D_INDEX")

            Dim D_INDEX_CHILD As String = scr.getExtraValue("D_INDEX_CHILD")

            Dim D_CHAIN_CD As String = scr.getExtraValue("D_CHAIN_CD")
            Dim D_USER_CD As String = scr.getExtraValue("D_USER_CD")
            Dim D_TRADE_NUMBER As String = scr.getExtraValue("D_TRADE_NUMBER")
            Dim D_PAYER_CD As String = scr.getExtraValue("D_PAYER_CD")
            Dim D_BUYER_CD As String = scr.getExtraValue("D_BUYER_CD")
            Dim D_FINL_DELV_CD As String = scr.getExtraValue("D_FINL_DELV_CD")
            Dim D_CLAIM_CD As String = scr.getExtraValue("D_CLAIM_CD")
            Dim D_SELLER_CD As String = scr.getExtraValue("D_SELLER_CD")
            Dim D_SELLER_BRANCH As String = scr.getExtraValue("D_SELLER_BRANCH")
            Dim D_SHIP_CD As String = scr.getExtraValue("D_SHIP_CD")
            Dim D_FINL_DELV_DATE As String = scr.getExtraValue("D_FINL_DELV_DATE")
            Dim D_UP_DATE As String = scr.getExtraValue("D_UP_DATE")
            Dim D_ADD_DATE As String = scr.getExtraValue("D_ADD_DATE")
            '出荷単位つき
            Dim SHIP_ORDER_UNIT As String = scr.getExtraValue("SHIP_ORDER_UNIT")
            Dim D_ORDER_UNIT As String = scr.getExtraValue("D_ORDER_UNIT")
            Dim D_ORDER_ORIGNL_PRICE As String = scr.getExtraValue("D_ORDER_ORIGNL_PRICE")
            Dim D_ORDER_SELL_PRICE As String = scr.getExtraValue("D_ORDER_SELL_PRICE")
            Dim ORIGNL_PRICE As String = scr.getExtraValue("ORIGNL_PRICE")
            Dim SELL_PRICE As String = scr.getExtraValue("SELL_PRICE")
            Dim ADD_DATE As String = scr.getExtraValue("ADD_DATE")

            ' Example: strRowCount "12" becomes "00012". PadLeft never shortens, so a number
            ' longer than five digits keeps all its digits.
            Call setHashTable(setHash, D_INDEX_CHILD, strRowCount.PadLeft(5, "0"))

            Call setHashTable(setHash, D_CHAIN_CD, info.CHAIN_CODE)
            Call setHashTable(setHash, D_USER_CD, info.USER_CODE)
            Call setHashTable(setHash, D_CLAIM_CD, info.USER_CODE)
            ' The trade number is the key combo's text, the same value the header stores as
            ' TRADE_NUMBER_ORDER.
            Call setHashTable(setHash, D_TRADE_NUMBER, Me.cboKeyNo.Text)

            If Not IsNothing(PAYER_CD) OrElse Not PAYER_CD = String.Empty Then
                Call setHashTable(setHash, D_PAYER_CD, ListDr.Item(PAYER_CD))
                Call setHashTable(setHash, D_BUYER_CD, ListDr.Item(PAYER_CD))
            End If

            If Not IsNothing(SHIPLOC_CD) OrElse Not SHIPLOC_CD = String.Empty Then
                Call setHashTable(setHash, D_FINL_DELV_CD, ListDr.Item(SHIPLOC_CD))
            End If

            If Not IsNothing(SELLER_CD) OrElse Not SELLER_CD = String.Empty Then
                Call setHashTable(setHash, D_SELLER_CD, ListDr.Item(SELLER_CD))
            End If

            If Not IsNothing(DELIVER_DATE) OrElse Not DELIVER_DATE = String.Empty Then
                Call setHashTable(setHash, D_FINL_DELV_DATE, ListDr.Item(DELIVER_DATE))
            End If

            ' These copies read setHash itself, so they take the shipment unit and prices that
            ' setData copied from the grid row.
            Call setHashTable(setHash, D_ORDER_UNIT, setHash(SHIP_ORDER_UNIT))
            Call setHashTable(setHash, D_ORDER_ORIGNL_PRICE, setHash(ORIGNL_PRICE))
            Call setHashTable(setHash, D_ORDER_SELL_PRICE, setHash(SELL_PRICE))

            '数量も設定しておく
            Call setHashTable(setHash, scr.getExtraValue("ORDER_QUANT"), setHash(scr.getExtraValue("SHIP_QUANT")))
            ' Order quantity and amounts mirror the shipment values, just as AutoCalcTotalProc
            ' gives both header total columns the same sums.
            Call setHashTable(setHash, scr.getExtraValue("ORDER_AO_PRICE"), setHash(scr.getExtraValue("AO_PRICE")))
            Call setHashTable(setHash, scr.getExtraValue("ORDER_AS_PRICE"), setHash(scr.getExtraValue("AS_PRICE")))

            '強制変更項目
            Call setHashTable(setHash, scr.getExtraValue("GTIN"), "0")
            ' GTIN, item code type, units, stock quantities and status codes are forced to fixed
            ' values, whatever the grid row held.
            Call setHashTable(setHash, scr.getExtraValue("ITEM_CD_TYPE"), "999")
            Call setHashTable(setHash, scr.getExtraValue("ORDER_UNIT_QUANT"), 0)
            ' This is the same key as D_ORDER_UNIT, which was set from SHIP_ORDER_UNIT above.
            ' Because this call comes later, the value 1 replaces the copied unit.
            Call setHashTable(setHash, scr.getExtraValue("D_ORDER_UNIT"), 1)
            Call setHashTable(setHash, scr.getExtraValue("D_SHIP_ORDER_UNIT"), 1)

            Call setHashTable(setHash, scr.getExtraValue("STO_QUANT"), 0)
            Call setHashTable(setHash, scr.getExtraValue("STO_UNIT_QUANT"), 0)
            Call setHashTable(setHash, scr.getExtraValue("ORDER_UNIT_CD"), "00")
            Call setHashTable(setHash, scr.getExtraValue("STOCKOUT_CD"), "00")

            Select Case PROC_MODE
                Case 0
                    '新規登録モード
                    Call setHashTable(setHash, D_INDEX, strIndex)
                    Call setHashTable(setHash, D_UP_DATE, strDateNow)
                    Call setHashTable(setHash, D_ADD_DATE, strDateNow)

                Case 1
                    '変更モード
                    Call setHashTable(setHash, D_INDEX, ListDs.Tables(0).Rows(0).Item(D_LINE_NO))
                    Call setHashTable(setHash, D_UP_DATE, strDateNow)
                    ' The line's add date comes from ListDr, while the header's ADD_DATE comes
                    ' from ds.
                    Call setHashTable(setHash, D_ADD_DATE, ListDr.Item(ADD_DATE))

            End Select
            'ブランクの内容も空欄に更新
            For intI As Integer = 0 To setHash.Count - 1
                ' Same blank-to-NULL rule as for the header.
                If Not ((setHash.getItem(intI) Is DBNull.Value) OrElse _
                             setHash.getItem(intI).ToString <> String.Empty) Then
                    setHash(setHash.getKey(intI)) = DBNull.Value
                End If
            Next

        Catch ex As Exception
            ' The error returns to setData, which shows it and returns False so that the
            ' transaction is rolled back.
            Throw ex
        End Try
    End Sub

#End Region

#Region "自動計算用メソッド"
    ''' <summary>
    '''合計項目自動計算処理
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub AutoCalcTotalProc()
        ' Sums the shipment quantity and both amount columns over every detail row and caps each
        ' sum. It then rounds the quantity according to the chain setting and writes each total
        ' into both the shipment and order total columns of ListDr. SaveAs calls it before the
        ' input checks.
        Try
            'サマリー処理用合計
            Dim AO_PRICE As String = scr.getExtraValue("AO_PRICE")
            Dim AS_PRICE As String = scr.getExtraValue("AS_PRICE")
            Dim SHIP_QUANT As String = scr.getExtraValue("SHIP_QUANT")

            Dim dblQUANT As Decimal = 0
            Dim dblAO As Decimal = 0
            Dim AS_PRICE_TOTAL As Decimal = 0

            ' Example with the default rounding: quantities 1.5 and 2 sum to 3.5. Fix(3.5 + 0.5)
            ' gives 4, which is stored as both the shipment and order quantity total.
            For Each rowData As DataRow In Me.DetailsDataDataRowAry
                ' Running sums over all detail rows. Each sum becomes a stored header total after
                ' VerificationMaxValue and, for the quantity only, rounding.
                dblQUANT = dblQUANT + GetDecimalItem(rowData(SHIP_QUANT), 0)
                dblAO = dblAO + GetDecimalItem(rowData(AO_PRICE), 0)
                AS_PRICE_TOTAL = AS_PRICE_TOTAL + GetDecimalItem(rowData(AS_PRICE), 0)
            Next

            '最大計算値チェック
            dblQUANT = calc.VerificationMaxValue(dblQUANT, info.MAX_QUANT_TOTAL)
            dblAO = calc.VerificationMaxValue(dblAO, info.MAX_AMOUNT_ORIGNL_PRICE_TOTAL)
            AS_PRICE_TOTAL = calc.VerificationMaxValue(AS_PRICE_TOTAL, info.MAX_AMOUNT_SELL_PRICE_TOTAL)

            '端数処理
            Select Case info.CHAIN_CAL_QUANT_TOTAL_TEL
                ' A setting of 1 truncates toward negative infinity, so 3.5 gives 3 and -3.5 gives
                ' -4. A setting of 2 goes toward positive infinity, so 3.5 gives 4 and -3.5 gives
                ' -3.
                Case 1
                    dblQUANT = Math.Floor(dblQUANT)
                Case 2
                    dblQUANT = Math.Ceiling(dblQUANT)
                Case Else
                    ' Rounds half away from zero. 2.5 becomes Fix(3.0) = 3, -2.5 becomes Fix(-3.0)
                    ' = -3, and 2.4 becomes Fix(2.9) = 2. Only the quantity total is rounded; the
                    ' amount totals are stored as summed.
                    dblQUANT = Fix(dblQUANT + 0.5 * Math.Sign(dblQUANT)) '四捨五入　
            End Select

            ListDr.Item(scr.getExtraValue("SHIP_QUANT_TOTAL")) = dblQUANT
            ' Ship and order totals always receive the same values.
            ListDr.Item(scr.getExtraValue("ORDER_QUANT_TOTAL")) = dblQUANT

            ListDr.Item(scr.getExtraValue("SHIP_AMOUNT_ORIGNL_PRICE_TOTAL")) = dblAO
            ListDr.Item(scr.getExtraValue("ORDER_AMOUNT_ORIGNL_PRICE_TOTAL")) = dblAO

            ListDr.Item(scr.getExtraValue("SHIP_AMOUNT_SELL_PRICE_TOTAL")) = AS_PRICE_TOTAL
            ListDr.Item(scr.getExtraValue("ORDER_AMOUNT_SELL_PRICE_TOTAL")) = AS_PRICE_TOTAL


            ' Accepts the computed totals, so ListDr does not report them as pending changes.
            ListDr.AcceptChanges()

        Catch ex As Exception
            ' The message gets a fixed prefix. SaveAs calls this method inside its Try, and its
            ' Catch passes the text on again.
            Throw New Exception("合計項目自動計算処理にてエラー" & ex.Message)
        End Try
    End Sub

#End Region


    ''' <summary>
    ''' 初期表示処理(セカンダリデータ部)
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub getSellerDataAry()
        ' Builds a where hash for grpSeller with an empty value and passes it to setSingleDBData
        ' to load that group.
        Try
            Dim tmpHash As IT2CommonLib.IT2EXHashTable = New IT2CommonLib.IT2EXHashTable
            Call scr.setSingleBindDBWhere("grpSeller", "", tmpHash)
            ' Errors are shown and then swallowed, so a failure here does not stop the form.
            Call scr.setSingleDBData("grpSeller", tmpHash)

        Catch ex As Exception
            '処理終了
            MsgBox(ex.Message & vbCrLf & ex.StackTrace, MsgBoxStyle.Critical, Me.Text)
        End Try
    End Sub

End Class
