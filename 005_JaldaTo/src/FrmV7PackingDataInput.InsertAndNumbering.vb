' Turns stock-out rows that match the loop keys into new packing detail and packing info rows,
' which are added to the in-memory tables dtPackDetail and dtPackInfo. Column names come from
' scr.getExtraValue, and a running counter, LoopPackManageNo, numbers the rows. InsertSTOInLoopkey
' builds the filter and hands the matches to InsertDBPackingDetailFromSTOInfo, which asks
' GetPackingSEQNo for each detail sequence. The other members read settings from the import XML
' DataSet, fetch the largest stored management number, convert untyped cell values, handle
' function keys and set the route code in two updates inside one transaction. ObjectDispose drops
' the shared tables, so none of the insert methods can run after it.
Imports IT2CommonLib.IT2EXHashTable
Imports JaldaTo.FrmControlInfo
Imports IT2DBEngine
Imports IT2logger
Imports IT2InOutCtl
Imports IT2DBctl
Imports IT2CommonLib
Imports SelsaRex




Partial Public Class FrmV7PackingDataInput
    Inherits IT2InOutCtl.FrmV7InputBase


#Region "****** インポート関数 ******"

    ''' <summary>
    ''' Returns 0 when no stock-out row matches the loop keys, 2 when building the packing rows
    ''' fails (ERR_MSG then holds the reason) and 1 on success. Any exception is rethrown with its
    ''' stack trace folded into the new message.
    ''' </summary>
    Private Function InsertSTOInLoopkey(ByVal inputDr As DataRow) As Integer
        Try


            Dim whereStr As String = String.Empty  '検索条件
            Dim STODrs() As DataRow    'STO DataRows

            'ループキーでFROMに検索条件設定
            For Each LoopKeyInfoDr As DataRow In DtMemLoopKeyInfo.Rows
                ' Every row of DtMemLoopKeyInfo adds to one filter, so two key rows yield a single
                ' AND chain that a stock-out row must satisfy in full.
                For Each ColKey As DataColumn In DtMemLoopKeyInfo.Columns

                    Dim keyName As String = ColKey.ColumnName

                    ' The c_NO column and any key that DtMemStockOutInfo lacks are skipped, so
                    ' only shared columns filter the rows.
                    If keyName <> c_NO Then
                        If DtMemStockOutInfo.Columns.Contains(keyName) Then
                            Dim keyValue As String = GetStringItem(LoopKeyInfoDr(keyName))
                            ' Single quotes are doubled for DataTable.Select syntax, so O'Neil
                            ' becomes 'O''Neil'. Each condition ends in " AND " (five characters),
                            ' which is cut after the loops, so at least one key column must be
                            ' shared or the trim gets a negative length.
                            whereStr &= keyName & "='" & keyValue.Replace("'", "''") & "' AND "
                        End If
                    End If
                Next
            Next


            'CUT the last And
            whereStr = Strings.Left(whereStr, Len(whereStr) - 5)
            '検索処理


            STODrs = DtMemStockOutInfo.Select(whereStr)

            ' An empty match is not an error; the caller just moves on to the next input.
            If STODrs.Length = 0 Then
                '次入力へ
                Return 0
            Else

                '梱包明細INSERT処理
                If Not InsertDBPackingDetailFromSTOInfo(STODrs, inputDr) Then

                    Return 2
                End If
            End If

            Return 1

        Catch ex As Exception

            Throw New Exception(ex.Message & vbCrLf & ex.StackTrace)

        End Try
    End Function


    '''********************************************************************************
    ''' <summary>
    ''' 出荷指示DBへのインサート項目を作成
    ''' 梱包明細テーブルにインサート
    ''' </summary>
    ''' <param name="STODr">STO_DATAINDEXのDataRow[]</param>
    ''' <returns>成否</returns>
    Private Function InsertDBPackingDetailFromSTOInfo(ByVal STODr() As DataRow, ByVal inputDr As DataRow) As Boolean
        ' Each matched stock-out row becomes one detail row and one info row that share a new
        ' management number and timestamp. If the counter overflows part way, the rows added in
        ' earlier passes stay in both tables.
        Try

            Dim head_index As String = String.Empty
            Dim detail_index As String = String.Empty

            '明細SEQ
            Dim seq As Integer

            For Each row As DataRow In STODr

                head_index = GetStringItem(row(scr.getExtraValue(ex_HEADER_INDEX)))
                detail_index = GetStringItem(row(scr.getExtraValue(ex_DETAIL_INDEX)))

                ' LoopPackManageNo is form state that persists across calls, so numbers keep
                ' rising for the whole import; more than 21 digits stops the loop with False.
                LoopPackManageNo += 1
                If LoopPackManageNo.ToString.Length > 21 Then
                    ERR_MSG = "梱包管理番号検査が最大値（21桁）を超えました"
                    Return False
                End If

                Dim packingManageNo As String = GetStringItem(LoopPackManageNo)

                Dim now_time As DateTime = Now
                ' Because every detail row is added before the next lookup, a second row with the
                ' same header, detail and chain gets seq 2, a third gets 3.
                seq = GetPackingSEQNo(head_index, detail_index)

                ' These hold column names, not values; the values are read from the stock-out row
                ' just below.
                Dim strODQta As String = scr.getExtraValue(ex_DETAIL_OD_QUANT) '発注あふ
                Dim strODUQta As String = scr.getExtraValue(ex_DETAIL_OD_UNIT_QUANT) '発注単位あふ
                Dim strStoQta As String = scr.getExtraValue(ex_DETAIL_SHIP_QUANT) '出荷あふ
                Dim strStoUQta As String = scr.getExtraValue(ex_DETAIL_SHIP_UNIT_QUANT) '出荷単位あふ

                Dim ODQta As Decimal
                Dim ODUQta As Decimal
                Dim StoQuant As Decimal
                Dim StoUQuant As Decimal

                ' Missing or unparsable quantities become 0 through GetDecimalItem, so the
                ' differences below never fail on bad text.
                ODQta = GetDecimalItem(row(strODQta))
                ODUQta = GetDecimalItem(row(strODUQta))
                StoQuant = GetDecimalItem(row(strStoQta))
                StoUQuant = GetDecimalItem(row(strStoUQta))

                Dim dr As DataRow = dtPackDetail.NewRow
                dr(scr.getExtraValue(ex_PACK_D_HEADER_INDEX)) = head_index
                dr(scr.getExtraValue(ex_PACK_D_DETAIL_INDEX)) = detail_index
                dr(scr.getExtraValue(ex_PACK_D_SEQ)) = seq
                dr(scr.getExtraValue(ex_PACK_D_CHAIN_CD)) = strChainCode
                dr(scr.getExtraValue(ex_PACK_D_USER_CD)) = strUserCode
                dr(scr.getExtraValue(ex_PACK_D_MGR_NO)) = packingManageNo
                ' The packed quantity is the remaining amount, ordered minus shipped: ordered 10
                ' and shipped 4 store 6.
                dr(scr.getExtraValue(ex_PACK_D_STO_QUANT)) = ODQta - StoQuant
                ' When the stock-out row carries the null flag, the unit quantity is stored as
                ' DBNull instead of a difference.
                If GetBoolItem(row(c_STO_NULL_FLAG)) Then

                    dr(scr.getExtraValue(ex_PACK_D_STO_UNIT_QUANT)) = DBNull.Value

                Else

                    dr(scr.getExtraValue(ex_PACK_D_STO_UNIT_QUANT)) = ODUQta - StoUQuant

                End If
                ' One timestamp is taken per source row so the update and add dates on both rows
                ' match exactly.
                dr(scr.getExtraValue(ex_PACK_D_UP_DATE)) = now_time
                dr(scr.getExtraValue(ex_PACK_D_ADD_DATE)) = now_time

                dtPackDetail.Rows.Add(dr)

                ' The info row repeats the management number, chain code and user code so it can
                ' be joined to the detail row.
                Dim drInfo As DataRow = dtPackInfo.NewRow
                drInfo(scr.getExtraValue(ex_PACK_MGR_NO)) = packingManageNo
                drInfo(scr.getExtraValue(ex_PACK_CHAIN_CD)) = strChainCode
                drInfo(scr.getExtraValue(ex_PACK_USER_CD)) = strUserCode
                drInfo(scr.getExtraValue(ex_PACK_UP_DATE)) = now_time
                drInfo(scr.getExtraValue(ex_PACK_ADD_DATE)) = now_time

                'スクリプト列に設定できる値の設定
                For Each packRow As DataRow In dtPackInfoCol.Select("REC_CODE = 0")

                    'DB列名
                    Dim DBCol As String = GetStringItem(packRow(c_DB_COL_NAME))
                    'キー項目名
                    Dim keyCol As String = GetStringItem(inputDr(GetStringItem(packRow(c_KEY_COL_NAME))))

                    ' Each REC_CODE 0 mapping copies the input row's value under the named key
                    ' column into the named DB column; a missing input value becomes an empty
                    ' string.
                    drInfo(DBCol) = keyCol

                Next
                dtPackInfo.Rows.Add(drInfo)

                seq = seq + 1
            Next


            Return True

        Catch ex As Exception

            Throw New Exception(ex.Message & vbCrLf & ex.StackTrace)

        End Try
    End Function

    ''' <summary>
    ''' Builds a number from a 15-digit millisecond timestamp plus a 5-digit serial. Two calls in
    ''' the same millisecond give serials 00001 and 00002, and a new millisecond resets the serial
    ''' to 1; past 99999 the serial takes six digits.
    ''' </summary>
    Private Function GetPackingManageNo() As String

        Try

            Dim NewNo As String = String.Empty
            NewNo = DateTime.Now.ToString("yyMMddHHmmssfff")
            If save_index = NewNo Then
                Serial_No += 1
            Else
                Serial_No = 1
                save_index = NewNo
            End If

            NewNo = NewNo & String.Format("{0:D5}", Serial_No)
            Return NewNo

        Catch ex As Exception

            Throw New Exception(ex.Message & vbCrLf & ex.StackTrace)

        End Try
    End Function

    ''' <summary>
    ''' Counts the detail rows already in memory for the same header index, detail index and chain
    ''' code and returns that count plus one; rows stored in the database are not counted.
    ''' </summary>
    Private Function GetPackingSEQNo(ByVal H_Index As String, ByVal D_Index As String) As Integer

        Dim ds As New DataSet
        Try
            Dim wstr As String = scr.getExtraValue(ex_PACK_D_HEADER_INDEX) & " = '" & H_Index & "'"
            wstr &= " AND " & scr.getExtraValue(ex_PACK_D_DETAIL_INDEX) & " = '" & D_Index & "'"
            wstr &= " AND " & scr.getExtraValue(ex_PACK_D_CHAIN_CD) & " = '" & strChainCode & "'"

            Dim dr() As DataRow = dtPackDetail.Select(wstr)
            Dim nID As Integer = 0
            ' Both branches give the count plus one, so an empty match yields 1.
            If dr.Length = 0 Then
                nID = 1
            Else
                nID = dr.Length + 1
            End If

            Return nID

        Catch ex As Exception

            Throw New Exception(ex.Message & vbCrLf & ex.StackTrace)

        Finally
            ds.Dispose()
            ds = Nothing
        End Try
    End Function

    '''********************************************************************************
    ''' <summary>
    ''' CSVインポート_レコードキーチェック用（拡張項目名グループ)
    ''' </summary>
    ''' <param name="ixmlInfoDs">exportXmlInfoDs</param>
    ''' <returns>拡張項目must用ArrayList</returns>
    Private Function GetOtherMustInfo(ByVal ixmlInfoDs As DataSet) As ArrayList
        ' Reads the required column names from the c_INPUT_DATA_MUST table in import order; an
        ' empty table gives an empty list.
        Dim ar As ArrayList
        Try
            ar = New ArrayList
            ''※※出荷指示に関わりのないほうのメインテーブル拡張項目必須項目名取得
            Dim drsMustInfo() As DataRow = ixmlInfoDs.Tables(c_INPUT_DATA_MUST).Select
            If IsNothing(drsMustInfo) Then
                Return Nothing
            End If
            For i As Integer = 0 To drsMustInfo.Length - 1
                '必須項目名をArrayListにセット
                ar.Add(GetStringItem(drsMustInfo(i)(c_MUST_COL_NAME)))
            Next
            Return ar
        Catch ex As Exception
            ' Any failure, such as a missing table or column, yields Nothing instead of an
            ' exception, so callers must check for Nothing.
            GetOtherMustInfo = Nothing
            Exit Function
        End Try
    End Function

    '''********************************************************************************
    ''' <summary>
    ''' CSV取込みインポートXMLよりCSV使用レコード#のフラグを格納
    ''' </summary>
    ''' <param name="ixmlInfoDs">exportXmlInfoDs</param>
    ''' <param name="csvHash">CSV使用レコードHash</param>
    ''' <returns>成否</returns>
    Private Function GetUseCSVRecordInfo(ByVal ixmlInfoDs As DataSet, ByRef csvHash As Hashtable) As Boolean

        ' Fills csvHash with record number to used-flag pairs; an unparsable number or flag
        ' becomes 0.
        Try
            Dim usedFlag As Integer = 0
            Dim recNo As Integer = 0
            Dim key As String = String.Empty

            Dim drsUseInfo() As DataRow = ixmlInfoDs.Tables(c_CSV_RECORD_USED).Select

            If IsNothing(drsUseInfo) Then
                Return False
            End If

            For i As Integer = 0 To drsUseInfo.Length - 1

                ' Hashtable.Add throws on a repeated REC_NO, which the catch turns into False,
                ' leaving the entries added before it in csvHash.
                recNo = GetIntegerItem(drsUseInfo(i)("REC_NO"))
                usedFlag = GetIntegerItem(drsUseInfo(i)(c_USED))
                'Hashkey:REC_NO() HashValue:USED
                csvHash.Add(recNo, usedFlag)

            Next

            Return True

        Catch ex As Exception
            Return False

        End Try
    End Function

    ''' <summary>
    ''' Reads the same c_CSV_RECORD_USED rows but maps each record number to its record key string;
    ''' a duplicate REC_NO returns False the same way.
    ''' </summary>
    Private Function GetRecordKeyInfo(ByVal ixmlInfoDs As DataSet, ByRef csvHash As Hashtable) As Boolean

        Try
            Dim recNo As Integer = 0
            Dim key As String = String.Empty

            Dim drsUseInfo() As DataRow = ixmlInfoDs.Tables(c_CSV_RECORD_USED).Select

            If IsNothing(drsUseInfo) Then
                Return False
            End If

            For i As Integer = 0 To drsUseInfo.Length - 1

                recNo = GetIntegerItem(drsUseInfo(i)("REC_NO"))
                key = GetStringItem(drsUseInfo(i)(c_RECORD_KEY))
                'Hashkey:REC_NO() HashValue:RECORD_KEY
                csvHash.Add(recNo, key)

            Next

            Return True

        Catch ex As Exception
            Return False

        End Try
    End Function

#End Region

#Region "****** 採番関連メソッド ******"

    '''********************************************************************************
    ''' <summary>
    ''' 出荷指示入れ子用に採番していた管理番号採番方法を変更する
    ''' </summary>
    Private Function getMaxPackManageNo() As Decimal
        ' Returns the largest stored value only when it has at least 21 significant digits;
        ' otherwise it returns NEW_PMNO.
        Dim ds As New DataSet
        Try
            ' Adding one followed by 21 zeros and keeping the right 21 characters zero-pads every
            ' value to 21 digits, so MAX over the strings follows numeric order: 42 becomes twenty
            ' zeros ending in 42.
            Dim StrSql As String = "SELECT MAX(Right(" & strParentSEQ & " + 1000000000000000000000, 21)) AS INDEX_MAX FROM " & ixml.getParentTable
            Dim indexListDB As String = String.Empty
            If Not ParentDBE.getDataDataSet(ds, ixml.getParentTable, StrSql) Then
                Throw New Exception("getMaxIndex:インデックス最大値取得に失敗しました" & ParentDBE.ERR_MSG)
            End If

            If ds.Tables(0).Rows.Count = 0 Then
                Return NEW_PMNO
            End If

            indexListDB = GetStringItem(ds.Tables(0).Rows(0)("INDEX_MAX"))

            If indexListDB = String.Empty Then
                Return NEW_PMNO
            Else
                ' The padded text is parsed back to a decimal, so a padded 42 has only two digits
                ' and falls back to NEW_PMNO.
                If GetDecimalItem(indexListDB).ToString.Length >= 21 Then
                    Return GetDecimalItem(indexListDB)
                Else
                    Return NEW_PMNO
                End If
            End If

        Catch ex As Exception

            Throw ex

        Finally

            If Not IsNothing(ds) Then
                ds.Dispose()
                ds = Nothing
            End If

        End Try
    End Function


    '''********************************************************************************
    ''' <summary>
    ''' 出荷指示入れ子用に採番していた管理番号採番方法を変更する
    ''' </summary>
    Private Function getMaxPackManageNoForDB() As Decimal
        ' Same query as getMaxPackManageNo, but it returns the raw maximum with no 21-digit rule.
        Dim ds As New DataSet
        Try
            Dim StrSql As String = "SELECT MAX(Right(" & strParentSEQ & " + 1000000000000000000000, 21)) AS INDEX_MAX FROM " & ixml.getParentTable
            Dim indexListDB As String = String.Empty
            If Not ParentDBE.getDataDataSet(ds, ixml.getParentTable, StrSql) Then
                Throw New Exception("getMaxIndexForDB:既存データインデックス最大値取得に失敗しました" & ParentDBE.ERR_MSG)
            End If

            If ds.Tables(0).Rows.Count = 0 Then
                ' Nothing for a Decimal is 0, and an empty table or null MAX also ends as 0
                ' through GetDecimalItem.
                Return Nothing
            End If

            Return GetDecimalItem(ds.Tables(0).Rows(0)("INDEX_MAX"))

        Catch ex As Exception

            Throw ex

        Finally

            If Not IsNothing(ds) Then
                ds.Dispose()
                ds = Nothing
            End If

        End Try
    End Function


#End Region

#Region "****** オブジェクト破棄 ******"

    ''' <summary>
    ''' Only the references are cleared; any later call that uses these tables or hash tables finds
    ''' Nothing.
    ''' </summary>
    Private Sub ObjectDispose()

        Try
            dsPackDetail = Nothing
            dsPackInfo = Nothing

            InputFileDt = Nothing
            DtOrderShipListWhereKeyInfo = Nothing
            DtOrderShipDetailsWhereKeyInfo = Nothing
            DtDelPackingDetailKey = Nothing
            DtDelPackingInfoKey = Nothing
            DtMustInfo = Nothing
            DtLoopKeyInfo = Nothing
            DtHeaderItemInfo = Nothing
            DtTradeNoInfo = Nothing
            DtShipQuantInfo = Nothing
            DtOrderUpdateInfo = Nothing
            DtCalcColInfo = Nothing

            DtMemLoopKeyInfo = Nothing
            DtMemHeaderItemInfo = Nothing
            DtMemTradeNoInfo = Nothing
            DtMemOrderShipInfo = Nothing
            DtMemCalcInfo = Nothing
            DtMemPackingInfo = Nothing
            DtMemStockOutInfo = Nothing

            dtRecInfo = Nothing
            dtRecDetail = Nothing
            dtCsvColInfo = Nothing
            dtCompCSV = Nothing
            dtPackInfoCol = Nothing
            dtPackDetailCol = Nothing


            dtPackDetail = Nothing
            dtPackInfo = Nothing


            htDelPackDetailSQL = Nothing
            htDelPackInfoSQL = Nothing
            htUpdOrderShipListSQL = Nothing
            htUpdOrderShipDetailSQL = Nothing

        Catch ex As Exception

            Throw New Exception(ex.Message & vbCrLf & ex.StackTrace)

        End Try
    End Sub
#End Region

#Region "****** その他メソッド ******"

    ''' <summary>
    ''' 他アプリ起動チェック＆画面前面処理
    ''' </summary>
    Private Sub SetForegraoundWindowDisp()

        Try

            Dim ps() As Process = Process.GetProcesses
            For Each p As Process In ps

                ' Processes without a main window are skipped, since they have nothing to bring
                ' forward; every process whose name equals NEW_DISP is raised.
                If p.MainWindowHandle = IntPtr.Zero Then
                ElseIf p.ProcessName = NEW_DISP Then
                    SetForegroundWindow(p.MainWindowHandle)
                End If

            Next

        Catch ex As Exception

            Throw New Exception(ex.Message & vbCrLf & ex.StackTrace)

        End Try

    End Sub

    ''' <summary>
    ''' Object ⇒ String変換（エラー判定）
    ''' </summary>
    ''' <param name="obj">Object</param>
    ''' <returns>String</returns>
    Private Function GetStringItem(ByVal obj As Object) As String
        Try

            ' A Nothing argument makes ToString throw, which the catch turns into an empty string,
            ' so both DBNull and Nothing give "".
            If IsDBNull(obj) Then
                Return String.Empty
            Else
                Return obj.ToString()
            End If

        Catch ex As Exception

            Return String.Empty

        End Try

    End Function

    ''' <summary>
    ''' Object ⇒ Decimal変換（エラー判定）
    ''' </summary>
    ''' <param name="obj">Object</param>
    ''' <returns>Decimal</returns>
    Private Function GetDecimalItem(ByVal obj As Object) As Decimal
        Try
            Dim dec As Decimal = Nothing
            ' DBNull, unparsable text and conversion errors all give 0, so a real zero cannot be
            ' told apart from a failure.
            If IsDBNull(obj) Then
                Return Nothing
            Else

                If Decimal.TryParse(obj, dec) Then
                    Return dec
                Else
                    Return Nothing
                End If
            End If

        Catch ex As Exception
            Return Nothing
        End Try

    End Function

    ''' <summary>
    ''' Object ⇒ Integer変換（エラー判定）
    ''' </summary>
    ''' <param name="obj">Object</param>
    ''' <returns>Integer</returns>
    Private Function GetIntegerItem(ByVal obj As Object) As Integer
        Try
            Dim integ As Integer = 0
            If IsDBNull(obj) Then
                Return 0
            Else

                ' Integer.TryParse rejects decimal text, so "1.5" gives 0, as do DBNull and other
                ' failures.
                If Integer.TryParse(obj, integ) Then
                    Return integ
                Else
                    Return 0
                End If
            End If

        Catch ex As Exception
            Return 0
        End Try

    End Function

    ''' <summary>
    ''' Object ⇒ Boolean変換（エラー判定）
    ''' </summary>
    ''' <param name="obj">Object</param>
    ''' <returns>Boolean</returns>
    Private Function GetBoolItem(ByVal obj As Object) As Boolean
        Try
            Dim bol As Boolean = False
            If IsDBNull(obj) Then
                Return False
            Else

                ' Only "True" or "False" text, in any case, parses; "1", DBNull and failures all
                ' give False.
                If Boolean.TryParse(obj, bol) Then
                    Return bol
                Else
                    Return False
                End If
            End If

        Catch ex As Exception
            Return False
        End Try

    End Function


#End Region

#Region "****** ファンクションキーコントロール ******"

    ''' <summary>
    ''' キーコントロール
    ''' </summary>
    ''' <param name="msg">メッセージID</param>
    ''' <param name="keyData">キー入力データ</param>
    ''' <returns>成否フラグ</returns>
    Protected Overrides Function ProcessCmdKey(ByRef msg As System.Windows.Forms.Message, ByVal keyData As System.Windows.Forms.Keys) As Boolean
        ' KeyPreview is turned off while keys are handled and always set back in Finally, even
        ' when an exception is shown.
        Try

            'フォーム機能ONのキーイベントを含む場合、
            'この関数はフォーム上のキーイベントを拾わないので、(基底クラスにInputKeyDownイベントあり)
            'いったん、キープレビューをOFFにする
            Me.KeyPreview = False

            Select Case keyData
                ' F4 and F10 are swallowed: returning True marks them handled, so the base form
                ' never sees them.
                Case Keys.F4
                    'F5からF4の動作に変更
                    Return True
                Case Keys.F10

                    Return True
                ' F12 closes the form and reports the key as handled.
                Case Keys.F12
                    Me.Close()
                    Return True
                Case Else

                    Return MyBase.ProcessCmdKey(msg, keyData)

            End Select

        Catch ex As Exception
            ' On an error the box is shown and the function returns False, the default value.
            MsgBox("画面処理に失敗しました" & vbCrLf & ex.Message & vbCrLf & ex.StackTrace, MsgBoxStyle.Exclamation, Me.Text)
        Finally
            Me.KeyPreview = True
        End Try
    End Function

#End Region

    ''' <summary>
    ''' Sets the route code in the output table to 01 or 02 in two UPDATEs in one transaction,
    ''' committed only if both succeed. Both are limited by chain code, user code, a set fix date
    ''' and an empty transmit date.
    ''' </summary>
    Public Function updateRootCD_soltezo() As Boolean
        Try

            Dim EngineName As String = scr.getExtraValue("ENGINE_NAME")
            Dim sqlID As String = scr.getExtraValue("UPDATE_SQL_ID")
            Dim outTable As String = scr.getExtraValue("DATA_OUT_TABLE")

            '値チェック
            'DataOutTable項目で指定された対象テーブルに、
            '納品経路１と納品経路２が同じで「発注報完（出荷予定日か配送時間）」と「出荷完了（出荷報告データ発信）」の項目が空の場合、
            '納品経路１に１を入れる
            Dim SQL_Str As String = String.Empty

            Dim ROUTE_CD As String = scr.getExtraValue("ROUTE_CD")
            Dim FINL_DELV_CD As String = scr.getExtraValue("FINL_DELV_CD")
            Dim DIRCT_DELV_CD As String = scr.getExtraValue("DIRCT_DELV_CD")
            Dim SHIPFIX_DATE As String = scr.getExtraValue("SHIPFIX_DATE")
            Dim SHIPTRANS_DATE As String = scr.getExtraValue("SHIPTRANS_DATE")

            Dim METHOD As IT2DBEngine.clsSQLEdit = New IT2DBEngine.clsSQLEdit
            ' A stopped engine is started first, since the statements below run on it.
            Dim engine As clsBaseEngine = info.DBECTL.getEngine(EngineName)

            Dim dr As DataRow


            'エンジンのステータスを変更
            If engine.engineStatus = False Then
                engine.engineStart(True)
            End If

            Dim dbAop As IT2EXHashTable = New IT2EXHashTable
            Dim dbWhe As IT2EXHashTable = New IT2EXHashTable
            Dim dbSet As IT2EXHashTable = New IT2EXHashTable


            'SQL文条件設定
            scr.setDBWhereHashChainCode(outTable, dbAop)
            scr.setDBWhereHashUserCode(outTable, dbAop)
            ' The only SET value is ROUTE_CD = '01'; the second statement is made by editing this
            ' text.
            dbSet.Add(ROUTE_CD, "01")


            'データ行取得
            engine.makeDataRowUpdate(dr, sqlID)

            '納品経路１
            SQL_Str = METHOD.makeSQLUpdate(dr, dbSet, dbAop, dbWhe, "")
            ' The first update covers rows where the direct and final delivery codes match.
            SQL_Str &= " AND " & DIRCT_DELV_CD & " = " & FINL_DELV_CD
            SQL_Str &= " AND " & SHIPFIX_DATE & " IS NOT NULL"
            SQL_Str &= " AND " & SHIPTRANS_DATE & " IS NULL"

            engine.engineTransStart()

            ' A True result from executeSQL is treated as an error and rolls back; no later step
            ' runs.
            If engine.executeSQL(SQL_Str) Then
                'エラーが発生している場合

                engine.engineTransRollBack()
                MsgBox("納品経路１の自動更新に失敗しました", MsgBoxStyle.Exclamation, Me.Text)
                Return False
            End If


            '納品経路2
            SQL_Str = SQL_Str.Replace(ROUTE_CD & "=" & "'" & "01" & "'", ROUTE_CD & "=" & "'" & "02" & "'")
            ' The second statement reuses the first text, switching '01' to '02' and turning the
            ' equal-codes condition into unequal codes or a null direct code. This assumes
            ' makeSQLUpdate writes ROUTE_CD='01' with no spaces; otherwise the first replace
            ' changes nothing.
            SQL_Str = SQL_Str.Replace(DIRCT_DELV_CD & " = " & FINL_DELV_CD, "(" & DIRCT_DELV_CD & " <> " & FINL_DELV_CD & " OR " & DIRCT_DELV_CD & " IS NULL)")

            ' A failure here rolls back the first update too, as both run in the same transaction.
            If engine.executeSQL(SQL_Str) Then
                'エラーが発生している場合

                engine.engineTransRollBack()
                MsgBox("納品経路２の自動更新に失敗しました", MsgBoxStyle.Exclamation, Me.Text)
                Return False
            End If


            'エンジンのコミット
            engine.engineTransCommit()

            Return True


        Catch ex As Exception
            'エラーが発生している場合
            Throw ex
        End Try

    End Function

End Class
