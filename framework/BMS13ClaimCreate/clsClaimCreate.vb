Namespace BMS13ClaimCreate
    ''' <summary>
    ''' 請求元データ作成：出荷送信済みの伝票（ORDERSHIP_LIST の OL_SHIPTRANS_DATE あり）のうち、まだ請求元
    ''' （INVOICE_SOURCE の IS_SRC_INDEX）に無いものを1伝票1行で INVOICE_SOURCE に作る。
    ''' 同じ名前の列（OL_x → IS_x、自由項目 EXTRA_* を除く）を写し、請求金額は出荷原価金額計、税額は出荷税額計、取引日は出荷送信日。
    ''' </summary>
    Public Class clsClaimCreate
        Private Const ORDER_ENGINE As String = "ORDERSHIP"
        Private Const CLAIM_ENGINE As String = "INVOICEPAYMENT"
        Private Const LIST_TABLE As String = "ORDERSHIP_LIST"
        Private Const SOURCE_TABLE As String = "INVOICE_SOURCE"
        ''' <summary>
        ''' Supplies the engine controller, and the chain and user codes that filter every read and
        ''' are written into new rows.
        ''' </summary>
        Private ReadOnly info As IT2ShareInfo.clsShareInfo

        Public Sub New(ByVal paraInfo As IT2ShareInfo.clsShareInfo)
            info = paraInfo
        End Sub

        ''' <summary>
        ''' Takes the named engine from the shared controller and starts it only when engineStatus
        ''' is False.
        ''' </summary>
        Private Function Engine(ByVal name As String) As IT2DBEngine.clsBaseEngine
            Dim e As IT2DBEngine.clsBaseEngine = info.DBECTL.getEngine(name)
            If Not e.engineStatus Then e.engineStart(True)
            Return e
        End Function

        ''' <summary>
        ''' Reads all columns of the table for the current chain and user code, passing extra to
        ''' makeSQLWhere with that filter. A failed read throws with the engine's ERR_MSG, and
        ''' ClaimCreate catches it.
        ''' </summary>
        Private Function Rows(ByVal eng As IT2DBEngine.clsBaseEngine, ByVal table As String, ByVal extra As String) As DataTable
            Dim where As New IT2CommonLib.IT2EXHashTable
            where.Add(eng.getChainCodeDBColumn(table), info.CHAIN_CODE)
            where.Add(eng.getUserCodeDBColumn(table), info.USER_CODE)
            Dim ds As New DataSet
            If Not eng.getDataDataSet(ds, table, "SELECT * FROM " & table & New IT2DBEngine.clsSQLEdit().makeSQLWhere(where, extra)) Then Throw New Exception(eng.ERR_MSG)
            Return ds.Tables(0)
        End Function

        ''' <summary>
        ''' Returns True only after every new row is inserted and the transaction is committed. Any
        ''' exception rolls back, is logged and returns False. The existing source indexes are read
        ''' before the transaction starts.
        ''' </summary>
        Public Function ClaimCreate() As Boolean
            Dim claimEng As IT2DBEngine.clsBaseEngine = Nothing
            Try
                Dim orderEng As IT2DBEngine.clsBaseEngine = Engine(ORDER_ENGINE)
                claimEng = Engine(CLAIM_ENGINE)
                Dim shipped As DataTable = Rows(orderEng, LIST_TABLE, "OL_SHIPTRANS_DATE IS NOT NULL")
                ' Indexes already in INVOICE_SOURCE, taken as strings through & "" so that a null
                ' becomes an empty string.
                Dim done As New HashSet(Of String)
                For Each r As DataRow In Rows(claimEng, SOURCE_TABLE, "").Rows
                    done.Add(r("IS_SRC_INDEX") & "")
                Next
                Dim ds As New DataSet
                ' The empty dataset supplies the INVOICE_SOURCE column layout. t is reused as a
                ' one-row buffer for each insert.
                If Not claimEng.getNullDataset(ds, SOURCE_TABLE, "") Then Throw New Exception(claimEng.ERR_MSG)
                Dim t As DataTable = ds.Tables(0)
                t.TableName = SOURCE_TABLE
                Dim sqlEdit As New IT2DBEngine.clsSQLEdit
                ' One timestamp is shared by the add and update dates of every row created in this
                ' run.
                Dim stamp As Date = Now
                claimEng.engineTransStart()
                For Each ol As DataRow In shipped.Rows
                    Dim idx As String = ol("OL_INDEX") & ""
                    If done.Contains(idx) Then Continue For
                    ' Cleared so that the insert SQL built from table 0 of ds holds only the
                    ' current row.
                    t.Rows.Clear()
                    Dim nr As DataRow = t.NewRow
                    For Each c As DataColumn In t.Columns
                        ' For example, IS_SHIP_DATE maps to OL_SHIP_DATE. IS_EXTRA_1 maps to
                        ' OL_EXTRA_1 and is skipped, and so is any name with no OL_ column.
                        Dim src As String = "OL_" & c.ColumnName.Substring(3)
                        If c.ColumnName.StartsWith("IS_") AndAlso Not src.StartsWith("OL_EXTRA_") AndAlso shipped.Columns.Contains(src) Then nr(c) = ol(src)
                    Next
                    ' These values overwrite anything copied above, and each is set only if the
                    ' column exists. IS_INDEX and IS_SRC_INDEX both take the order list index.
                    Dim values As New Dictionary(Of String, Object) From {
                        {"IS_INDEX", idx}, {"IS_SRC_INDEX", idx}, {"IS_SRC_DATA", "0"}, {"IS_STATUS", 0},
                        {"IS_CHAIN_CD", info.CHAIN_CODE}, {"IS_USER_CD", info.USER_CODE},
                        {"IS_CLAIM_PRICE", ol("OL_SHIP_AMOUNT_ORIGNL_PRICE_TOTAL")}, {"IS_TOTAL_TAX", ol("OL_SHIP_TAX_TOTAL")},
                        {"IS_TRANS_DATE", ol("OL_SHIPTRANS_DATE")}, {"IS_ADD_DATE", stamp}, {"IS_UP_DATE", stamp}}
                    For Each kv As KeyValuePair(Of String, Object) In values
                        If t.Columns.Contains(kv.Key) Then nr(kv.Key) = kv.Value
                    Next
                    t.Rows.Add(nr)
                    ' A nonzero result counts as failure: it throws, and every row inserted in
                    ' this run is rolled back.
                    If claimEng.executeSQL(sqlEdit.makeSelectDs2InsertSQL(ds, 0)) <> 0 Then Throw New Exception(claimEng.ERR_MSG)
                    ' Marked as done, so a repeated OL_INDEX in shipped is inserted only once.
                    done.Add(idx)
                Next
                claimEng.engineTransCommit()
                Return True
            Catch ex As Exception
                ' claimEng is still Nothing if getting the engines failed. Rollback errors are
                ' swallowed so that the error is still logged.
                If claimEng IsNot Nothing Then
                    Try
                        claimEng.engineTransRollBack()
                    Catch
                    End Try
                End If
                Call (New IT2logger.clsLogger("clsClaimCreate")).ERR("請求元データ作成エラー：" & ex.Message)
                Return False
            End Try
        End Function
    End Class
End Namespace
