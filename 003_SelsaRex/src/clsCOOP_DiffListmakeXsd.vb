' Builds the dataset for a difference list that compares order-side (shipment) records with
' receipt-side records, pairing each receipt row with at most one order row. CreateDiffDataSet
' splits the caller's search conditions between the two queries and loads the report schema. It
' then fetches both record sets through printProc, builds the column-pairing table recKeyHash, and
' calls getDBDiffDataDataSet. That method gives every row a difference type and copies the sorted
' rows into the returned dataset. Column names, key names and the key-pair count all come from
' screen extra values read through scr. userSelectDiffType and recKeyHash are set in
' CreateDiffDataSet and read during the merge, so they must be filled before getDBDiffDataDataSet
' runs.
Imports System.Data.SqlClient
Imports IT2ScreenCtl.clsScreenCtl
Imports IT2CommonLib.ClsFuncDataSet

''' <summary>
''' Each call to CreateDiffDataSet resets userSelectDiffType and rebuilds recKeyHash, so nothing
''' carries over from an earlier run except the objects passed to the constructor.
''' </summary>
Public Class clsCOOP_DiffListmakeXsd
    '各エグストラ値の定数
    Private printProc As clsPrintOutProc '印刷制御
    ''' <summary>
    ''' Every extra value comes through getExtraValue: search key names, DB key names, total column
    ''' names and the key-pair count.
    ''' </summary>
    Private scr As IT2ScreenCtl.clsScreenCtl 'IT2ScreenControlDLLを呼び出す
    ''' <summary>
    ''' DB2String turns cell values into text and setObj2DrNoNull writes values into the output
    ''' rows.
    ''' </summary>
    Private FuncDs As New IT2CommonLib.ClsFuncDataSet
    ''' <summary>
    ''' Empty means every difference type is listed. Otherwise only rows whose type text equals it,
    ''' e.g. "9", are kept, and unmatched order rows are added only for "1".
    ''' </summary>
    Private userSelectDiffType As String 'ユーザーが選択した差異区分

    ''' <summary>
    ''' Filled by getMatchingKeyInfo. Each key is an order-side column name and its item is the
    ''' receipt-side column whose value must equal it. getOrderDataSelectSQL turns these pairs into
    ''' a row filter.
    ''' </summary>
    Private recKeyHash As IT2CommonLib.IT2EXHashTable '両レコードのハッシュテーブル「受注データ項目」「受領データ項目」「名称」
    ''' <summary>
    ''' Names the extra that holds how many key pairs exist. Pair n uses KEY_ITEM_SHIP_n for the
    ''' order column and KEY_ITEM_ACCEPT_n for the receipt column.
    ''' </summary>
    Private Const c_KEY_ITEM_SHI_REC_COUNT As String = "KEY_ITEM_SHI_REC_COUNT"
    '受領データ集計キーアイテムカウント用
    Private Const c_KEY_ITEM_SHIP As String = "KEY_ITEM_SHIP_"
    '受領データ集計キー切り替えアイテム用
    Private Const c_KEY_ITEM_ACCEPT As String = "KEY_ITEM_ACCEPT_"
    '受領データ集計キー対象アイテム用

    '拡張項目名定数定義
    Private Const ex_MATCH_SEARCH_KEY_1 As String = "MATCH_SEARCH_KEY_1"
    Private Const ex_MATCH_SEARCH_KEY_2 As String = "MATCH_SEARCH_KEY_2"
    Private Const ex_MATCH_SEARCH_KEY_3 As String = "MATCH_SEARCH_KEY_3"
    Private Const ex_MATCH_SEARCH_KEY_4 As String = "MATCH_SEARCH_KEY_4"
    ''' <summary>
    ''' The SHIP_ variants name the same search keys on the order side. CreateDiffDataSet renames
    ''' conditions from each plain key to its SHIP_ counterpart.
    ''' </summary>
    Private Const ex_MATCH_SEARCH_KEY_SHIP_1 As String = "MATCH_SEARCH_KEY_SHIP_1"
    Private Const ex_MATCH_SEARCH_KEY_SHIP_2 As String = "MATCH_SEARCH_KEY_SHIP_2"
    Private Const ex_MATCH_SEARCH_KEY_SHIP_3 As String = "MATCH_SEARCH_KEY_SHIP_3"
    Private Const ex_MATCH_SEARCH_KEY_SHIP_4 As String = "MATCH_SEARCH_KEY_SHIP_4"

    ''' <summary>
    ''' Names the search condition carrying the user's difference-type choice. It is taken out of
    ''' the conditions rather than sent to the receipt query.
    ''' </summary>
    Private Const ex_DIFF_STATUS_COL As String = "DIFF_STATUS_COL"
    Private Const ex_DB_KEY_NAME As String = "DB_KEY_NAME"
    Private Const ex_DB_KEY_NAME_SHIP As String = "DB_KEY_NAME_SHIP"
    ''' <summary>
    ''' These four extras name the total columns compared when a slip's type is decided: the SHIP_
    ''' pair is read from the order row, the other pair from the receipt row.
    ''' </summary>
    Private Const ex_COL_SHIP_QUANT_TOTAL As String = "COL_SHIP_QUANT_TOTAL"
    Private Const ex_COL_SHIP_AMOUNT_ORIGNL_PRICE_TOTAL As String = "COL_SHIP_AMOUNT_ORIGNL_PRICE_TOTAL"
    Private Const ex_COL_QUANT_TOTAL As String = "COL_QUANT_TOTAL"
    Private Const ex_COL_AMOUNT_ORIGNL_PRICE_TOTAL As String = "COL_AMOUNT_ORIGNL_PRICE_TOTAL"

    ''' <summary>
    ''' Both arguments are only stored here; nothing is queried until CreateDiffDataSet runs.
    ''' </summary>
    Public Sub New(ByRef paraPrintProc As clsPrintOutProc, ByVal paraScr As IT2ScreenCtl.clsScreenCtl)
        printProc = paraPrintProc
        scr = paraScr
    End Sub
    ''' <summary>
    ''' Returns True with returnDs filled. Returns False when both queries return no rows, when the
    ''' user declines the line-number warning (returnDs is already filled by then), or when any step
    ''' throws, after showing the error.
    ''' </summary>
    Public Function CreateDiffDataSet(ByRef returnDs As DataSet, ByVal strXsdFile As String, ByVal Whash As IT2CommonLib.IT2EXHashTable) As Boolean
        Try
            Dim orderDs As New DataSet
            Dim acceptDs As New DataSet
            Dim orderWhash As New IT2CommonLib.IT2EXHashTable
            Dim acceptWhash As New IT2CommonLib.IT2EXHashTable
            '検索してきたデータを受注データと受領データでハッシュテーブル分け
            Dim i As Integer
            Dim strKeyName As String = String.Empty
            If Whash.Count <> 0 Then
                ' Only search keys 1, 3 and 4 reach the order query, each renamed to its SHIP_
                ' counterpart. Key 1 is matched with both "@" and "@@" prefixes and keeps its
                ' extra info; other conditions, such as key 2, are not passed to the order side.
                For i = 0 To Whash.Count - 1
                    strKeyName = Whash.getKey(i).ToString
                    If strKeyName = "@" + scr.getExtraValue(ex_MATCH_SEARCH_KEY_1) _
                             Then
                        orderWhash.Add("@" + scr.getExtraValue(ex_MATCH_SEARCH_KEY_SHIP_1), Whash.getItem(i).ToString, Whash.getAddInfo(i).ToString)
                    ElseIf strKeyName = "@@" + scr.getExtraValue(ex_MATCH_SEARCH_KEY_1) _
                             Then
                        orderWhash.Add("@@" + scr.getExtraValue(ex_MATCH_SEARCH_KEY_SHIP_1), Whash.getItem(i).ToString, Whash.getAddInfo(i).ToString)
                    ElseIf strKeyName = "@" + scr.getExtraValue(ex_MATCH_SEARCH_KEY_3) _
                             Then
                        orderWhash.Add("@" + scr.getExtraValue(ex_MATCH_SEARCH_KEY_SHIP_3), Whash.getItem(i).ToString)
                    ElseIf strKeyName = "@" + scr.getExtraValue(ex_MATCH_SEARCH_KEY_4) _
                             Then
                        orderWhash.Add("@" + scr.getExtraValue(ex_MATCH_SEARCH_KEY_SHIP_4), Whash.getItem(i).ToString)
                    End If
                Next i
            End If
            ' Apart from the difference-type entry removed below, the receipt query uses the
            ' caller's conditions as given.
            acceptWhash = Whash


            ' The difference-type choice is read and then removed, so it is not passed to
            ' getDBdata as a search condition.
            If acceptWhash.ContainsKey("@" + scr.getExtraValue(ex_DIFF_STATUS_COL)) Then
                userSelectDiffType = acceptWhash("@" + scr.getExtraValue(ex_DIFF_STATUS_COL)).ToString
                acceptWhash.Remove("@" + scr.getExtraValue(ex_DIFF_STATUS_COL))
            Else
                userSelectDiffType = String.Empty '全てのデータを印刷する
            End If


            returnDs = New DataSet
            ' The schema must be loaded first, because getDBDiffDataDataSet clones its table and
            ' fills it.
            returnDs.ReadXmlSchema(strXsdFile)


            ' Both sets must be fetched before the merge; the rest of the class reads only
            ' Tables(0) of each.
            printProc.getDBdata(scr.getExtraValue(ex_DB_KEY_NAME_SHIP), orderDs, True, True, orderWhash)
            printProc.getDBdata(scr.getExtraValue(ex_DB_KEY_NAME), acceptDs, True, True, acceptWhash)

            ' A list is impossible only when both sides are empty. With one side empty, the other
            ' still yields rows of type 2 (receipt only) or type 1 (order only).
            If orderDs.Tables(0).Rows.Count = 0 AndAlso acceptDs.Tables(0).Rows.Count = 0 Then
                Return False
            End If

            ' recKeyHash must exist before the merge, because the filter for every receipt row is
            ' built from it.
            getMatchingKeyInfo(recKeyHash, c_KEY_ITEM_SHI_REC_COUNT, c_KEY_ITEM_SHIP, c_KEY_ITEM_ACCEPT)
            getDBDiffDataDataSet(returnDs, orderDs, acceptDs)

            '出荷データレイアウトの追加にあたって、「行」（明細付属番号）の桁数が一致しない伝票が存在すると
            '正しく状況（差異区分）を表示できない可能性がある。そのため警告を表示する。
            '条件 
            '受注データ「行」（明細付属番号）の桁数が2桁以外
            Dim blnMessageOutput As Boolean = False
            ' Only the order side is checked. A null line number counts as length 0, so "1" or a
            ' blank triggers the warning, while "01" does not.
            For Each orderRow As DataRow In orderDs.Tables(0).Rows
                If Not Me.GetStringItem(orderRow("OD_ADD_LINE_NO")).Length = 2 Then
                    blnMessageOutput = True
                    Exit For
                End If
            Next
            If blnMessageOutput = True Then
                If MsgBox("「行」（明細付属番号）の桁数が一致しない伝票が存在するため正しく状況（差異区分）を表示できません。" + vbCrLf + _
                "※受注データファイル入力時に「行」（明細付属番号）が2桁以外で入力されている伝票が存在します。" + vbCrLf + _
                "※受領差異確認一覧画面には正しく状況（差異区分）が表示されています。" + vbCrLf + _
                vbCrLf + _
                "出力を続行しますか？", MsgBoxStyle.YesNo + MsgBoxStyle.Question, "違算明細出力") = MsgBoxResult.No Then
                    Return False
                End If
            End If

            orderDs = Nothing
            acceptDs = Nothing

            Return True

        Catch ex As Exception
            ' Errors thrown by the helper methods arrive here with their message and stack trace
            ' already appended.
            MsgBox("出荷受領差異確認リスト出力エラー:" + ex.Message + vbCrLf + ex.StackTrace)
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Walks the receipt rows in query order and pairs each with an order row, assigning a
    ''' difference type. It then appends order rows that no receipt row claimed and copies
    ''' everything, sorted, into mainDs. Failures are rethrown for the caller to report.
    ''' </summary>
    Private Sub getDBDiffDataDataSet(ByRef mainDs As DataSet,ByVal orderDs As DataSet, ByVal acceptDs As DataSet)
        'テーブルに表示されるべき値を取得
        Try
            Dim tmpOrginalDrs As DataRow() = Nothing
            Dim strWhere As String = String.Empty
            Dim strOldKey As String = String.Empty
            Dim strKey As String = String.Empty
            Dim orgDr As DataRow = Nothing
            Dim newDr As DataRow = Nothing
            Dim MatchFlag As Boolean = False
            ' Values used: 0 no difference, 9 difference, 2 no single matching order row, 1 order
            ' row with no receipt.
            Dim dicNewDiffType As Integer = 0
            Dim OrderTotal As Decimal = 0           '受発数差異の確認用（受注）
            Dim OrderAmountTotal As Decimal = 0     '受発金額差異の確認用（受注）
            Dim ShipTotal As Decimal = 0            '受発数差異の確認用（出荷）
            Dim ShipAmountTotal As Decimal = 0      '受発金額差異の確認用（出荷）
            Dim PayCode As String = String.Empty

            Dim orderDsWork As New DataSet
            ' Clone copies only the schema, so rows can be gathered and sorted before they reach
            ' mainDs. Because the columns are in the same order, ItemArray can be copied across at
            ' the end.
            orderDsWork = mainDs.Clone
            'チェック完了フラグ用カラムを追加
            orderDs.Tables(0).Columns.Add(New DataColumn("MATCH_FLAG", GetType(Integer)))
            '受信データ回転
            For Each acceptRow As DataRow In acceptDs.Tables(0).Rows
                ' AL_INDEX identifies the slip; consecutive receipt rows with the same value share
                ' one difference type.
                strKey = FuncDs.DB2String(acceptRow.Item("AL_INDEX"))
                MatchFlag = False

                getOrderDataSelectSQL(strWhere, acceptRow, recKeyHash)
                ' The filter compares every recKeyHash column pair with this receipt row's values.
                tmpOrginalDrs = orderDs.Tables(0).Select(strWhere)

                '抽出された行数が0行または2行以上ならばチェックフラグオンで0件及び2件以上データ追加
                If tmpOrginalDrs.Length = 0 OrElse tmpOrginalDrs.Length > 1 Then
                    ' Zero matches and several matches are both treated as no pairing. When there
                    ' are several, none of the candidates is flagged, so they reappear later as
                    ' unmatched order rows of type 1.
                    orgDr = Nothing
                    MatchFlag = True
                Else
                    orgDr = tmpOrginalDrs(0)
                    '該当するデータがある場合はフラグオン
                    orgDr.Item("MATCH_FLAG") = 1
                    ' This flag keeps the order row out of the MATCH_FLAG IS NULL pass after the
                    ' loop.
                    orgDr.AcceptChanges()
                End If

                ' The type is decided only on the first row of each AL_INDEX run. Later rows of
                ' the same slip reuse it even if their own match result differs, so rows of one
                ' slip must arrive consecutively.
                If Not strOldKey = strKey Then
                    If MatchFlag Then
                        dicNewDiffType = 2 '伝票未発生
                    Else
                        ' Order quantity and amount totals are compared with the receipt totals,
                        ' then the corrected delivery date with the receipt's transfer date. E.g.
                        ' 10 and 10, 5000 and 5000, with equal dates, give 0; a receipt quantity
                        ' of 8 gives 9.
                        OrderTotal = Me.GetDecimalItem(orgDr.Item(scr.getExtraValue(ex_COL_SHIP_QUANT_TOTAL)))
                        OrderAmountTotal = Me.GetDecimalItem(orgDr.Item(scr.getExtraValue(ex_COL_SHIP_AMOUNT_ORIGNL_PRICE_TOTAL)))
                        ShipTotal = Me.GetDecimalItem(acceptRow.Item(scr.getExtraValue(ex_COL_QUANT_TOTAL)))
                        ShipAmountTotal = Me.GetDecimalItem(acceptRow.Item(scr.getExtraValue(ex_COL_AMOUNT_ORIGNL_PRICE_TOTAL)))
                        '更正直送日付の判定を行う

                        If OrderTotal = ShipTotal Then
                            If OrderAmountTotal = ShipAmountTotal Then
                                If Me.GetStringItem(orgDr.Item("OL_CORRECT_DIRCT_DELV_DATE")) = Me.GetStringItem(acceptRow.Item("AL_TRANS_OWNERSHIP_DATE")) Then
                                    dicNewDiffType = 0 '差異なし
                                Else
                                    dicNewDiffType = 9 '差異あり
                                End If
                            Else
                                dicNewDiffType = 9 '差異あり
                            End If
                        Else
                            dicNewDiffType = 9 '差異あり
                        End If
                    End If
                End If

                ' Filtering happens after the type is decided, so strOldKey still advances for
                ' rows that are not listed.
                If userSelectDiffType = dicNewDiffType.ToString OrElse userSelectDiffType = String.Empty Then

                    newDr = orderDsWork.Tables(0).NewRow

                    FuncDs.setObj2DrNoNull(newDr, "INDEX", FuncDs.DB2String(acceptRow.Item("AL_INDEX")))
                    FuncDs.setObj2DrNoNull(newDr, "GOODS_CATEG_CD", FuncDs.DB2String(acceptRow.Item("AL_GOODS_CATEG_CD")))
                    FuncDs.setObj2DrNoNull(newDr, "TRADE_NUMBER", FuncDs.DB2String(acceptRow.Item("AL_TRADE_NUMBER")))
                    FuncDs.setObj2DrNoNull(newDr, "ADD_TRADE_NUMBER", FuncDs.DB2String(acceptRow.Item("AL_ADD_TRADE_NUMBER")))
                    ' Mid is 1-based, so this takes characters 53 to 57 of the free kana field. A
                    ' shorter string yields what remains, or empty text.
                    strWhere = Mid(Me.GetStringItem(acceptRow.Item("AL_FREE_KANA")), 53, 5)
                    FuncDs.setObj2DrNoNull(newDr, "ORDER_OFFICE_CODE", strWhere) '発注事業所コード
                    FuncDs.setObj2DrNoNull(newDr, "BUYER_NAME", FuncDs.DB2String(acceptRow.Item("AL_BUYER_NAME")))
                    FuncDs.setObj2DrNoNull(newDr, "FINL_DELV_CD", FuncDs.DB2String(acceptRow.Item("AL_FINL_DELV_CD")))
                    FuncDs.setObj2DrNoNull(newDr, "FINL_DELV_NAME", FuncDs.DB2String(acceptRow.Item("AL_FINL_DELV_NAME")))
                    FuncDs.setObj2DrNoNull(newDr, "DIRCT_DELV_CD", FuncDs.DB2String(acceptRow.Item("AL_DIRCT_DELV_CD")))
                    FuncDs.setObj2DrNoNull(newDr, "DIRCT_DELV_NAME", FuncDs.DB2String(acceptRow.Item("AL_DIRCT_DELV_NAME")))
                    FuncDs.setObj2DrNoNull(newDr, "DIRCT_DELV_KANA", FuncDs.DB2String(acceptRow.Item("AL_DIRCT_DELV_KANA")))
                    FuncDs.setObj2DrNoNull(newDr, "ACCEPT_DIRCT_DELV_DATE", FuncDs.DB2String(acceptRow.Item("AL_TRANS_OWNERSHIP_DATE")))  '直送日付（受領数）

                    'コープメッセージ或いは担当者コードを取得
                    strWhere = Mid(Me.GetStringItem(acceptRow.Item("AL_FREE_KANA")), 1, 29)
                    FuncDs.setObj2DrNoNull(newDr, "COOP_MESSAGE", strWhere) 'コープメッセージ或いは担当者コード

                    FuncDs.setObj2DrNoNull(newDr, "ORDER_DATE", FuncDs.DB2String(acceptRow.Item("AL_ORDER_DATE")))
                    FuncDs.setObj2DrNoNull(newDr, "TRANS_OWNERSHIP_DATE", FuncDs.DB2String(acceptRow.Item("AL_TRANS_OWNERSHIP_DATE")))

                    FuncDs.setObj2DrNoNull(newDr, "LINE_NO", FuncDs.DB2String(acceptRow.Item("AD_ADD_LINE_NO"))) '明細行（明細付属番号）
                    FuncDs.setObj2DrNoNull(newDr, "ITEM_NAME", FuncDs.DB2String(acceptRow.Item("AD_ITEM_NAME")))
                    FuncDs.setObj2DrNoNull(newDr, "GTIN", FuncDs.DB2String(acceptRow.Item("AD_GTIN")))
                    FuncDs.setObj2DrNoNull(newDr, "ORDER_ITEM_CD", FuncDs.DB2String(acceptRow.Item("AD_ORDER_ITEM_CD")))
                    FuncDs.setObj2DrNoNull(newDr, "ORDER_UNIT", Me.GetDecimalItem(acceptRow.Item("AD_ORDER_UNIT")))
                    FuncDs.setObj2DrNoNull(newDr, "TAXTYPE_CD", FuncDs.DB2String(acceptRow.Item("AL_TAXTYPE_CD")))
                    strWhere = FuncDs.DB2String(acceptRow.Item("AL_TAX_RATE"))
                    ' TAX_RATE is written only when present; otherwise the column keeps its
                    ' default.
                    If Not strWhere.Equals(String.Empty) Then
                        FuncDs.setObj2DrNoNull(newDr, "TAX_RATE", FuncDs.DB2String(acceptRow.Item("AL_TAX_RATE")))
                    End If
                    FuncDs.setObj2DrNoNull(newDr, "ORIGNL_PRICE", Me.GetDecimalItem(acceptRow.Item("AD_ORIGNL_PRICE")))

                    '支払コード関連項目は文字列を加工する
                    PayCode = Mid(GetStringItem(acceptRow.Item("AL_FREE")), 11, 8).Trim
                    ' Characters 11 to 18 of AL_FREE are split 4-2-2 with full-width slashes, e.g.
                    ' "12345678" becomes "1234／56／78". A blank segment leaves PAYMENT_DATE unset.
                    If Not PayCode.Equals(String.Empty) Then
                        FuncDs.setObj2DrNoNull(newDr, "PAYMENT_DATE", Mid(PayCode, 1, 4) + "／" + Mid(PayCode, 5, 2) + "／" + Mid(PayCode, 7, 2)) '支払期日
                    End If

                    ' Characters 8 to 10 of AL_FREE.
                    strWhere = Mid(GetStringItem(acceptRow.Item("AL_FREE")), 8, 3)
                    FuncDs.setObj2DrNoNull(newDr, "PAY_SITE", strWhere)

                    FuncDs.setObj2DrNoNull(newDr, "DIFF_TYPE", dicNewDiffType.ToString)

                    ' With no paired order row, the ship amounts are zero and SHIP_DIRCT_DELV_DATE
                    ' is left unset.
                    If IsNothing(orgDr) Then '発注データの値が存在しない場合
                        FuncDs.setObj2DrNoNull(newDr, "SHIP_AMOUNT_ORIGNL_PRICE_TOTAL", 0)
                        FuncDs.setObj2DrNoNull(newDr, "SHIP_QUANT", 0)
                        FuncDs.setObj2DrNoNull(newDr, "SHIP_AMOUNT_ORIGNL_PRICE", 0)

                    Else
                        FuncDs.setObj2DrNoNull(newDr, "SHIP_DIRCT_DELV_DATE", FuncDs.DB2String(orgDr.Item("OL_CORRECT_DIRCT_DELV_DATE")))  '直送日付（出荷数）
                        FuncDs.setObj2DrNoNull(newDr, "SHIP_AMOUNT_ORIGNL_PRICE_TOTAL", Me.GetDecimalItem(orgDr.Item("OL_SHIP_AMOUNT_ORIGNL_PRICE_TOTAL")))

                        FuncDs.setObj2DrNoNull(newDr, "SHIP_QUANT", Me.GetDecimalItem(orgDr.Item("OD_SHIP_QUANT")))
                        FuncDs.setObj2DrNoNull(newDr, "SHIP_AMOUNT_ORIGNL_PRICE", Me.GetDecimalItem(orgDr.Item("OD_SHIP_AMOUNT_ORIGNL_PRICE")))
                    End If
                    FuncDs.setObj2DrNoNull(newDr, "ACCEPT_QUANT", Me.GetDecimalItem(acceptRow.Item("AD_ACCEPT_QUANT")))
                    FuncDs.setObj2DrNoNull(newDr, "ACCEPT_AMOUNT_ORIGNL_PRICE", Me.GetDecimalItem(acceptRow.Item("AD_AMOUNT_ORIGNL_PRICE")))
                    FuncDs.setObj2DrNoNull(newDr, "ACCEPT_AMOUNT_ORIGNL_PRICE_TOTAL", Me.GetDecimalItem(acceptRow.Item("AL_AMOUNT_ORIGNL_PRICE_TOTAL")))

                    orderDsWork.Tables(0).Rows.Add(newDr)
                    orderDsWork.Tables(0).AcceptChanges()

                End If

                ' Updated for every receipt row, whether listed or filtered out, so the next row
                ' can tell whether a new slip begins.
                strOldKey = strKey
            Next acceptRow
            '未チェックのデータを追加
            tmpOrginalDrs = orderDs.Tables(0).Select("MATCH_FLAG IS NULL")
            ' Order rows never paired one-to-one with a receipt row still have a null MATCH_FLAG.
            ' They are listed with zero receipt amounts, but only when the user chose type 1 or
            ' all types.
            If tmpOrginalDrs.Length > 0 Then '全件読み込みが行われている場合に該当するデータはない はず
                If userSelectDiffType = "1" OrElse userSelectDiffType = String.Empty Then
                    For i As Integer = 0 To tmpOrginalDrs.Length - 1
                        orgDr = tmpOrginalDrs(i)
                        newDr = orderDsWork.Tables(0).NewRow

                        FuncDs.setObj2DrNoNull(newDr, "INDEX", FuncDs.DB2String(orgDr.Item("OL_INDEX")))
                        FuncDs.setObj2DrNoNull(newDr, "GOODS_CATEG_CD", FuncDs.DB2String(orgDr.Item("OL_GOODS_CATEG_CD")))
                        FuncDs.setObj2DrNoNull(newDr, "TRADE_NUMBER", FuncDs.DB2String(orgDr.Item("OL_TRADE_NUMBER")))
                        FuncDs.setObj2DrNoNull(newDr, "ADD_TRADE_NUMBER", FuncDs.DB2String(orgDr.Item("OL_ADD_TRADE_NUMBER")))
                        strWhere = Mid(Me.GetStringItem(orgDr.Item("OL_FREE_KANA")), 53, 5)
                        FuncDs.setObj2DrNoNull(newDr, "ORDER_OFFICE_CODE", strWhere) '発注事業所コード
                        FuncDs.setObj2DrNoNull(newDr, "BUYER_NAME", FuncDs.DB2String(orgDr.Item("OL_BUYER_NAME")))
                        FuncDs.setObj2DrNoNull(newDr, "FINL_DELV_CD", FuncDs.DB2String(orgDr.Item("OL_FINL_DELV_CD")))
                        FuncDs.setObj2DrNoNull(newDr, "FINL_DELV_NAME", FuncDs.DB2String(orgDr.Item("OL_FINL_DELV_NAME")))
                        FuncDs.setObj2DrNoNull(newDr, "DIRCT_DELV_CD", FuncDs.DB2String(orgDr.Item("OL_DIRCT_DELV_CD")))
                        FuncDs.setObj2DrNoNull(newDr, "DIRCT_DELV_NAME", FuncDs.DB2String(orgDr.Item("OL_DIRCT_DELV_NAME")))
                        FuncDs.setObj2DrNoNull(newDr, "DIRCT_DELV_KANA", FuncDs.DB2String(orgDr.Item("OL_DIRCT_DELV_KANA")))
                        ' Only this path fills SHIP_DIRCT_DELV_DATE for a row without a receipt;
                        ' the receipt-side date columns stay unset.
                        FuncDs.setObj2DrNoNull(newDr, "SHIP_DIRCT_DELV_DATE", FuncDs.DB2String(orgDr.Item("OL_CORRECT_DIRCT_DELV_DATE")))

                        strWhere = Mid(Me.GetStringItem(orgDr.Item("OL_FREE_KANA")), 1, 29)
                        FuncDs.setObj2DrNoNull(newDr, "COOP_MESSAGE", strWhere) 'コープメッセージ或いは担当者コード

                        FuncDs.setObj2DrNoNull(newDr, "ORDER_DATE", FuncDs.DB2String(orgDr.Item("OL_ORDER_DATE")))
                        FuncDs.setObj2DrNoNull(newDr, "TRANS_OWNERSHIP_DATE", FuncDs.DB2String(orgDr.Item("OL_TRANS_OWNERSHIP_DATE")))

                        FuncDs.setObj2DrNoNull(newDr, "LINE_NO", FuncDs.DB2String(orgDr.Item("OD_ADD_LINE_NO"))) '明細行（明細付属番号）
                        FuncDs.setObj2DrNoNull(newDr, "ITEM_NAME", FuncDs.DB2String(orgDr.Item("OD_ITEM_NAME")))
                        FuncDs.setObj2DrNoNull(newDr, "GTIN", FuncDs.DB2String(orgDr.Item("OD_GTIN")))
                        FuncDs.setObj2DrNoNull(newDr, "ORDER_ITEM_CD", FuncDs.DB2String(orgDr.Item("OD_ORDER_ITEM_CD")))
                        FuncDs.setObj2DrNoNull(newDr, "ORDER_UNIT", Me.GetDecimalItem(orgDr.Item("OD_ORDER_UNIT")))
                        FuncDs.setObj2DrNoNull(newDr, "TAXTYPE_CD", FuncDs.DB2String(orgDr.Item("OL_TAXTYPE_CD")))
                        strWhere = FuncDs.DB2String(orgDr.Item("OL_TAX_RATE"))
                        If Not strWhere.Equals(String.Empty) Then
                            FuncDs.setObj2DrNoNull(newDr, "TAX_RATE", FuncDs.DB2String(orgDr.Item("OL_TAX_RATE")))
                        End If
                        FuncDs.setObj2DrNoNull(newDr, "ORIGNL_PRICE", Me.GetDecimalItem(orgDr.Item("OD_ORIGNL_PRICE")))
                        FuncDs.setObj2DrNoNull(newDr, "SHIP_AMOUNT_ORIGNL_PRICE_TOTAL", Me.GetDecimalItem(orgDr.Item("OL_SHIP_AMOUNT_ORIGNL_PRICE_TOTAL")))
                        FuncDs.setObj2DrNoNull(newDr, "SHIP_QUANT", Me.GetDecimalItem(orgDr.Item("OD_SHIP_QUANT")))
                        FuncDs.setObj2DrNoNull(newDr, "SHIP_AMOUNT_ORIGNL_PRICE", Me.GetDecimalItem(orgDr.Item("OD_SHIP_AMOUNT_ORIGNL_PRICE")))
                        FuncDs.setObj2DrNoNull(newDr, "ACCEPT_QUANT", 0)
                        FuncDs.setObj2DrNoNull(newDr, "ACCEPT_AMOUNT_ORIGNL_PRICE", 0)
                        FuncDs.setObj2DrNoNull(newDr, "ACCEPT_AMOUNT_ORIGNL_PRICE_TOTAL", 0)
                        FuncDs.setObj2DrNoNull(newDr, "DIFF_TYPE", "1") '伝票欠品と表示する
                        orderDsWork.Tables(0).Rows.Add(newDr)
                        orderDsWork.Tables(0).AcceptChanges()
                    Next i
                End If
            End If
            '結果をソート
            tmpOrginalDrs = orderDsWork.Tables(0).Select("", "ADD_TRADE_NUMBER,INDEX,DIFF_TYPE,LINE_NO")
            '結果を元のデータセットに保持
            For Each dr As DataRow In tmpOrginalDrs
                ' Values line up column for column because orderDsWork is a clone of mainDs. Rows
                ' arrive sorted by ADD_TRADE_NUMBER, INDEX, DIFF_TYPE and LINE_NO.
                newDr = mainDs.Tables(0).NewRow
                newDr.ItemArray = dr.ItemArray
                mainDs.Tables(0).Rows.Add(newDr)
            Next
            mainDs.AcceptChanges()
        Catch ex As Exception
            ' The wrapped failure carries its stack trace; CreateDiffDataSet catches it and
            ' returns False.
            Throw New Exception("出荷受領差異確認データ結合エラー" + vbCrLf + ex.Message + vbCrLf + ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' Builds a DataTable.Select filter joined with AND, not a query sent to the database. E.g.
    ''' pairs A→X and B→Y, with X = "12" and Y blank, give "A = '12' AND (B = '' OR B IS NULL)". An
    ''' empty key table yields an empty filter, which selects every order row.
    ''' </summary>
    Private Sub getOrderDataSelectSQL(ByRef strSQL As String, ByVal dr As DataRow, ByVal KeyHash As IT2CommonLib.IT2EXHashTable)
        Try
            strSQL = String.Empty
            Dim i As Integer
            For i = 0 To KeyHash.Count - 1
                If i > 0 Then strSQL = strSQL + "AND "
                Dim tmpValue As String = FuncDs.DB2String(dr.Item(KeyHash.getItem(i).ToString))
                ' A blank receipt value matches order cells that are either empty or null.
                If tmpValue = "" Then
                    strSQL = strSQL + "(" + KeyHash.getKey(i).ToString + " = '' OR " + KeyHash.getKey(i).ToString + " IS NULL)"
                Else
                    ' Single quotes are doubled so a value containing one stays inside the
                    ' literal.
                    strSQL = strSQL + KeyHash.getKey(i).ToString + " = '" + FuncDs.DB2String(dr.Item(KeyHash.getItem(i).ToString)).Replace("'", "''") + "' "
                End If
            Next i
        Catch ex As Exception
            Throw New Exception(ex.Message + vbCrLf + ex.StackTrace)
        End Try
    End Sub
    ''' <summary>
    ''' Reads the pair count from the extra named by keyCountExtra. For n = 1 to that count, it adds
    ''' extra keyExtra1+n as the key and keyExtra2+n as the item. A missing or non-numeric count
    ''' gives 0 and an empty table, so every filter then matches all order rows.
    ''' </summary>
    Private Sub getMatchingKeyInfo(ByRef keyHash As IT2CommonLib.IT2EXHashTable, _
    ByVal keyCountExtra As String, ByVal keyExtra1 As String, ByVal keyExtra2 As String)
        Try
            Dim i As Integer
            Dim Count As Integer = GetIntegerItem(scr.getExtraValue(keyCountExtra))

            keyHash = New IT2CommonLib.IT2EXHashTable
            For i = 1 To Count
                keyHash.Add(scr.getExtraValue(keyExtra1 + CStr(i)), scr.getExtraValue(keyExtra2 + CStr(i)))
            Next i
        Catch ex As Exception
            Throw New Exception(ex.Message + vbCrLf + ex.StackTrace)
            '呼び出し元で捕そくして処理
            '戻り値判定時に評価する
        End Try
    End Sub
    '以下、汎用メソッド
    Private Function GetStringItem(ByVal obj As Object) As String
        '*****************************************************************************
        '機能: オブジェクトの値をString型で返す
        'パラメータ: obj 変換するオブジェクト
        '戻り値: 変換後の値
        '*****************************************************************************
        Try
            ' DBNull gives empty text. A Nothing argument fails in ToString, and the catch also
            ' returns empty text.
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
    ''' DBNull, text that does not parse as a number, and any conversion failure all give 0, so
    ''' missing totals compare as zero when the type is decided.
    ''' </summary>
    Private Function GetDecimalItem(ByVal obj As Object) As Decimal
        '*****************************************************************************
        '機能: オブジェクトの値をDecimal型で返す
        'パラメータ: obj 変換するオブジェクト
        '戻り値: 変換後の値
        '*****************************************************************************
        Try
            Dim workDecimal As Decimal = 0D
            'Nullの場合は０を返す
            If IsDBNull(obj) Then
                Return 0
            Else
                ' obj is converted to a string for TryParse; "12.5" gives 12.5 and "abc" gives 0.
                If Decimal.TryParse(obj, workDecimal) Then
                    Return workDecimal
                Else
                    Return 0
                End If
            End If
        Catch ex As Exception
            Return 0
        End Try
    End Function
    ''' <summary>
    ''' Follows the same rules as GetDecimalItem but for whole numbers. It is used for the key-pair
    ''' count, so a count such as "3.0" fails to parse and reads as 0.
    ''' </summary>
    Private Function GetIntegerItem(ByVal obj As Object) As Integer
        '*****************************************************************************
        '機能: オブジェクトの値をInt型で返す
        'パラメータ: obj 変換するオブジェクト
        '戻り値: 変換後の値
        '*****************************************************************************
        Try
            Dim workInt As Integer = 0
            'Nullの場合は０を返す
            If IsDBNull(obj) Then
                Return 0
            Else
                If Integer.TryParse(obj, workInt) Then
                    Return workInt
                Else
                    Return 0
                End If
            End If
        Catch ex As Exception
            Return 0
        End Try
    End Function
End Class
