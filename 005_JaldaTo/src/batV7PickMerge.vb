' Copies shipment-confirmed values from the pick-list (集計表) header and detail tables onto matching
' order-ship header and detail rows, all within one database transaction. PickMerge drives each
' run. initProc loads the BAT_PICK_MERGE.xml settings and the engine, then the four Get routines
' load data in turn and build HashIndex, which pairs each pick list index with a ship list index.
' MergeProc walks HashIndex to issue the UPDATE statements. The Get routines must run in the order
' shown, since each reads tables or HashIndex filled by the one before; a detail mismatch aborts
' the run before any update, while a header mismatch only warns.
Imports IT2DBEngine
Imports IT2ShareInfo
Imports IT2CommonLib

''' <summary>
''' Each instance serves one run: ObjectDispose sets PickMergeXML to Nothing, so a second PickMerge
''' call on the same object fails inside initProc.
''' </summary>
Public Class batV7PickMerge
  Dim info As clsShareInfo
  Dim DBEctl As clsDBEngineCtl
  Dim BaseEngine As clsBaseEngine
  Dim PickMergeXML As clsPickMergeXml

  Const PROC_TITLE As String = "集計表データマージ処理"

  ''' <summary>
  ''' Pick header rows for the fix date, in list index order; GetPickListDataRow searches this table
  ''' when building header updates.
  ''' </summary>
  Private dtPickList As New DataTable
  Private dtOrderShipList As New DataTable
  ''' <summary>
  ''' Pick detail rows with repeated line numbers dropped. They are used both to check ship details
  ''' and as the source of detail updates.
  ''' </summary>
  Private dtPickDetail As New DataTable
  Private dtOrderShipDetail As New DataTable

  ''' <summary>
  ''' Keys are pick list index values and items are the matched ship list index, or an empty string
  ''' for an unmatched header under MERGE_AND_CREATE. The same key is later used as the pick detail
  ''' index and the item as the ship detail index.
  ''' </summary>
  Dim HashIndex As New IT2EXHashTable
  ''' <summary>
  ''' Set when a pick header row finds no ship header; it only produces a warning.
  ''' </summary>
  Dim ListDataDiffFlag As Boolean
  ''' <summary>
  ''' Set when ship detail rows differ from pick detail rows in count or line numbers; it blocks the
  ''' merge.
  ''' </summary>
  Dim DetailDataDiffFlag As Boolean

  ''' <summary>
  ''' The table name is filled in by String.Format; a WHERE clause from makeSQLWhere and an ORDER BY
  ''' are appended after it.
  ''' </summary>
  Const SQL_SELECT_DATA As String = "SELECT * FROM {0} "
  Const SQL_UPDATE_DATA As String = "UPDATE {0} "

  ''' <summary>
  ''' Its presence in DIR_XML turns the progress display off entirely.
  ''' </summary>
  Const NonDisplayFile As String = "NonDisplay.xml"
  ''' <summary>
  ''' Its presence selects the external display executable instead of the in-process
  ''' clsThreadDisplay.
  ''' </summary>
  Const NewDisplayFile As String = "\NewDisplay.xml"
  ''' <summary>
  ''' Marker file kept in DIR_WK while the external display runs; DispEnd deletes it.
  ''' </summary>
  Const RunPickMerge As String = "\RunPickMerge"
  Const NewDispExe As String = "\IT2newDisp.exe"
  Dim Disp As clsThreadDisplay

  Public Sub New(ByRef paraInfo As clsShareInfo)
    info = paraInfo
    PickMergeXML = New clsPickMergeXml(info)
  End Sub

  ''' <summary>
  ''' Returns True when merging is disabled or completes, and False on a detail mismatch or a failed
  ''' update. Any other error is rethrown wrapped in a message. FixDate selects which pick header
  ''' rows take part.
  ''' </summary>
  Public Function PickMerge(ByVal FixDate As DateTime) As Boolean
    ' True means NonDisplay.xml is absent and a display is shown; NewDispFlag True means
    ' NewDisplay.xml is absent and the in-process display is used.
    Dim NoDisplayFlag As Boolean = True
    Dim NewDispFlag As Boolean = True
    Dim DispFlag As Boolean = False

    Try
      Call initProc()

      ' Returns before the display checks. The Finally block still runs, and DispEnd copes with a
      ' display that was never started.
      If PickMergeXML.MERGE_TYPE = MERGETYPE.NO_USE Then
        Return True
      End If

      If System.IO.File.Exists(info.DIR_XML & NonDisplayFile) Then
        NoDisplayFlag = False
      End If

      If System.IO.File.Exists(info.DIR_XML & NewDisplayFile) Then
        NewDispFlag = False
      End If

      If NoDisplayFlag = True Then
        Call DispStart(NewDispFlag)
      End If

      ' GetOrderShipListData reads dtPickList and fills HashIndex; both detail loaders then
      ' iterate HashIndex, and the ship detail check reads dtPickDetail, so this order is
      ' required.
      Call GetPickListData(FixDate, dtPickList)
      Call GetOrderShipListData(dtOrderShipList)

      Call GetPickDetailData(dtPickDetail)
      Call GetOrderShipDetailData(dtOrderShipDetail)

      ' DispFlag means a message box follows, so the display is closed before it and reopened
      ' afterwards.
      If (ListDataDiffFlag = True OrElse DetailDataDiffFlag = True) Then
        DispFlag = True
      End If

      If NoDisplayFlag = True Then
        If DispFlag = True Then
          Call DispEnd(NewDispFlag)
        End If
      End If

      ' A detail mismatch stops the run before any update is made, and the function returns False.
      If DetailDataDiffFlag = True Then
        MsgBox("集計表出荷明細データと出荷伝票明細データで明細数・取引明細番号に差異があります" & vbCrLf & "集計表データマージ処理ができませんでした", MsgBoxStyle.Exclamation, PROC_TITLE)
        Return False
      End If


      ' Unmatched headers are only reported. Under MERGE_ONLY they are absent from HashIndex, and
      ' under MERGE_AND_CREATE they carry an empty ship index, so MergeProc updates nothing for
      ' them either way.
      If ListDataDiffFlag = True Then
        MsgBox("出荷伝票データが存在しない集計表出荷データがあります", MsgBoxStyle.Exclamation, PROC_TITLE)
      End If

      If NoDisplayFlag = True Then
        If DispFlag = True Then
          Call DispStart(NewDispFlag)
        End If
      End If

      Return MergeProc()

    Catch ex As Exception
      Throw New Exception("集計表データマージ処理エラー" & vbCrLf & ex.Message)
    Finally
      ' Runs on every exit path. After a detail mismatch DispEnd runs twice, and the second call
      ' finds Disp already Nothing or the marker file gone, with any error swallowed.
      Call ObjectDispose()

      If NoDisplayFlag = True Then
        Call DispEnd(NewDispFlag)
      End If
    End Try

  End Function

  ''' <summary>
  ''' Must run before any data access. A missing or malformed settings file raises here. The engine
  ''' is started only if it is not already running, and both flags are cleared so each run starts
  ''' clean.
  ''' </summary>
  Private Sub initProc()

    Try
      Dim engineName As String = String.Empty

      Call PickMergeXML.initXML()

      DBEctl = info.DBECTL

      engineName = PickMergeXML.ENGINE_NAME
      If engineName = String.Empty Then
        Throw New Exception("入力定義情報が正しくないため、処理が行えません[BaseEngine]")
      End If

      BaseEngine = DBEctl.getEngine(engineName)
      If Not BaseEngine.engineStatus Then
        If Not BaseEngine.engineStart(True) Then
          Throw New Exception("入力定義情報が正しくないため、処理が行えません[BaseEngine.engineStart]")
        End If
      End If

      ListDataDiffFlag = False
      DetailDataDiffFlag = False

    Catch ex As Exception
      Throw New Exception("集計表データマージ処理初期設定エラー" & vbCrLf & ex.Message)
    End Try

  End Sub

  ''' <summary>
  ''' Selects by chain code, user code and fix date, ordered by list index. The table is copied out
  ''' so the DataSet can be disposed.
  ''' </summary>
  Private Sub GetPickListData(ByVal FixDate As DateTime, ByRef dt As DataTable)

    Try
      Dim SelectSQLControl As New clsSQLEdit
      Dim SelectIT2HashCtl As New IT2EXHashTable
      Dim sqlCommand As String = String.Empty
      Dim sqlWhere As String = String.Empty
      Dim ds As DataSet = New DataSet
      dt = New DataTable

      sqlCommand = String.Format(SQL_SELECT_DATA, PickMergeXML.PICK_LIST_TABLE)

      SelectIT2HashCtl.Add(BaseEngine.getChainCodeDBColumn(PickMergeXML.PICK_LIST_TABLE), info.CHAIN_CODE)
      SelectIT2HashCtl.Add(BaseEngine.getUserCodeDBColumn(PickMergeXML.PICK_LIST_TABLE), info.USER_CODE)
      SelectIT2HashCtl.Add(PickMergeXML.PICK_COL_FIX_DATE, FixDate)

      sqlWhere = " ORDER BY " & PickMergeXML.PICK_COL_LIST_INDEX
      sqlCommand = sqlCommand & SelectSQLControl.makeSQLWhere(SelectIT2HashCtl, "") & sqlWhere

      If BaseEngine.getDataDataSet(ds, PickMergeXML.PICK_LIST_TABLE, sqlCommand) = False Then
        Throw New Exception("データの取得に失敗しました[集計表ヘッダDB出荷確定情報取得]" & vbCrLf & BaseEngine.ERR_MSG)
      End If

      dt = ds.Tables(0).Copy()

      ds.Dispose()
      ds = Nothing

    Catch ex As Exception
      Throw New Exception("集計表ヘッダDB出荷確定情報取得処理エラー" & vbCrLf & ex.Message)
    End Try

  End Sub

  ''' <summary>
  ''' Runs one query per pick header row. The chain and user conditions stay in SelectIT2HashCtl
  ''' across iterations, while each matching-key entry is removed and re-added with this row's
  ''' value.
  ''' </summary>
  Private Sub GetOrderShipListData(ByRef dt As DataTable)

    Try
      Dim SelectSQLControl As New clsSQLEdit
      Dim SelectIT2HashCtl As New IT2EXHashTable
      Dim Sql1 As String = String.Empty
      Dim Sql2 As String = String.Empty
      Dim sqlWhere As String = String.Empty
      Dim ds As DataSet = New DataSet
      dt = New DataTable

      BaseEngine.getNullDataset(ds, PickMergeXML.SHIP_LIST_TABLE, PickMergeXML.SHIP_COL_LIST_INDEX)

      Sql1 = String.Format(SQL_SELECT_DATA, PickMergeXML.SHIP_LIST_TABLE)

      SelectIT2HashCtl.Add(BaseEngine.getChainCodeDBColumn(PickMergeXML.SHIP_LIST_TABLE), info.CHAIN_CODE)
      SelectIT2HashCtl.Add(BaseEngine.getUserCodeDBColumn(PickMergeXML.SHIP_LIST_TABLE), info.USER_CODE)

      sqlWhere = " ORDER BY " & PickMergeXML.SHIP_COL_LIST_INDEX

      For Each listRow As DataRow In dtPickList.Rows
        Dim dsTemp As New DataSet
        Sql2 = Sql1

        ' MATCHING_KEY keys are pick columns read from the row, and items are ship columns used in
        ' the WHERE. For example, a pair (A, B) with the row's A = 123 adds a condition B = 123.
        For i As Integer = 0 To PickMergeXML.MATCHING_KEY.Count - 1
          Dim key As String = PickMergeXML.MATCHING_KEY.getKey(i).ToString
          Dim keyData As String = PickMergeXML.MATCHING_KEY.getItem(i).ToString

          If SelectIT2HashCtl.Contains(keyData) Then
            SelectIT2HashCtl.Remove(keyData)
          End If
          SelectIT2HashCtl.Add(keyData, GetStringItem(listRow(key)))
        Next

        Sql2 = Sql2 & SelectSQLControl.makeSQLWhere(SelectIT2HashCtl, "") & sqlWhere

        If BaseEngine.getDataDataSet(dsTemp, PickMergeXML.PICK_LIST_TABLE, Sql2) = False Then
          Throw New Exception("データの取得に失敗しました[発注出荷ヘッダDB出荷確定情報取得]" & vbCrLf & BaseEngine.ERR_MSG)
        End If

        ' Only the first returned row, lowest ship list index, is paired and copied into ds; any
        ' further matches are ignored.
        If dsTemp.Tables(0).Rows.Count <> 0 Then
          HashIndex.Add(GetStringItem(listRow(PickMergeXML.PICK_COL_LIST_INDEX)), GetStringItem(dsTemp.Tables(0).Rows(0).Item(PickMergeXML.SHIP_COL_LIST_INDEX)))
          ds.Tables(0).Rows.Add(dsTemp.Tables(0).Rows(0).ItemArray)
        Else
          If PickMergeXML.MERGE_TYPE = MERGETYPE.MERGE_AND_CREATE Then
            HashIndex.Add(GetStringItem(listRow(PickMergeXML.PICK_COL_LIST_INDEX)), String.Empty)
          End If
          ListDataDiffFlag = True
        End If

        dsTemp.Dispose()
        dsTemp = Nothing
      Next

      dt = ds.Tables(0).Copy()

      ds.Dispose()
      ds = Nothing

    Catch ex As Exception
      Throw New Exception("発注出荷ヘッダDB出荷確定情報取得エラー" & vbCrLf & ex.Message)
    End Try

  End Sub

  ''' <summary>
  ''' For each HashIndex key, loads the pick detail rows whose detail index column equals that key,
  ''' ordered by detail index then line number.
  ''' </summary>
  Private Sub GetPickDetailData(ByRef dt As DataTable)

    Try
      Dim SelectSQLControl As New clsSQLEdit
      Dim SelectIT2HashCtl As New IT2EXHashTable
      Dim Sql1 As String = String.Empty
      Dim Sql2 As String = String.Empty
      Dim sqlWhere As String = String.Empty
      Dim LineNo As String = String.Empty
      Dim ds As DataSet = New DataSet
      Dim strCol As String = PickMergeXML.PICK_COL_DETAIL_INDEX
      dt = New DataTable

      BaseEngine.getNullDataset(ds, PickMergeXML.PICK_DETAIL_TABLE, strCol)

      Sql1 = String.Format(SQL_SELECT_DATA, PickMergeXML.PICK_DETAIL_TABLE)

      SelectIT2HashCtl.Add(BaseEngine.getChainCodeDBColumn(PickMergeXML.PICK_DETAIL_TABLE), info.CHAIN_CODE)
      SelectIT2HashCtl.Add(BaseEngine.getUserCodeDBColumn(PickMergeXML.PICK_DETAIL_TABLE), info.USER_CODE)

      sqlWhere = " ORDER BY " & PickMergeXML.PICK_COL_DETAIL_INDEX & ", " & PickMergeXML.PICK_COL_LINE_NO

      For DetailIndex As Integer = 0 To HashIndex.Count - 1
        Dim dsTemp As New DataSet
        Sql2 = Sql1
        Dim detailIndexData As String = GetStringItem(HashIndex.getKey(DetailIndex))

        If SelectIT2HashCtl.Contains(strCol) Then
          SelectIT2HashCtl.Remove(strCol)
        End If
        SelectIT2HashCtl.Add(strCol, detailIndexData)

        Sql2 = Sql2 & SelectSQLControl.makeSQLWhere(SelectIT2HashCtl, "") & sqlWhere
        If BaseEngine.getDataDataSet(dsTemp, PickMergeXML.PICK_LIST_TABLE, Sql2) = False Then
          Throw New Exception("データの取得に失敗しました[発注出荷ヘッダDB出荷確定情報取得]" & vbCrLf & BaseEngine.ERR_MSG)
        End If

        If dsTemp.Tables(0).Rows.Count <> 0 Then
          ' Cleared for each key so the first line number of each group compares as new. A row
          ' whose line number is empty or DBNull also reads as empty here and is therefore not
          ' kept.
          LineNo = String.Empty

          For Each DetailRow As DataRow In dsTemp.Tables(0).Rows
            Dim strLineNo As String = GetStringItem(DetailRow(PickMergeXML.PICK_COL_LINE_NO))
            ' Duplicates are adjacent because of the ORDER BY; line numbers 1, 1, 2 keep the first
            ' 1 and the 2.
            If LineNo <> strLineNo Then
              ds.Tables(0).Rows.Add(DetailRow.ItemArray)
            End If
            LineNo = strLineNo
          Next
        End If

        dsTemp.Dispose()
        dsTemp = Nothing
      Next

      dt = ds.Tables(0).Copy()

      ds.Dispose()
      ds = Nothing

    Catch ex As Exception
      Throw New Exception("集計表明細DB出荷確定情報取得処理エラー" & vbCrLf & ex.Message)
    End Try

  End Sub

  ''' <summary>
  ''' Compares ship detail rows with the pick details for every paired entry; entries with an empty
  ''' ship index are skipped. Only rows whose line number exists on the pick side are collected.
  ''' </summary>
  Private Sub GetOrderShipDetailData(ByRef dt As DataTable)

    Try
      Dim SelectSQLControl As New clsSQLEdit
      Dim SelectIT2HashCtl As New IT2EXHashTable
      Dim Sql1 As String = String.Empty
      Dim Sql2 As String = String.Empty
      Dim sqlWhere As String = String.Empty
      Dim ds As DataSet = New DataSet
      Dim strCol As String = PickMergeXML.SHIP_COL_DETAIL_INDEX
      dt = New DataTable

      BaseEngine.getNullDataset(ds, PickMergeXML.SHIP_DETAIL_TABLE, strCol)

      Sql1 = String.Format(SQL_SELECT_DATA, PickMergeXML.SHIP_DETAIL_TABLE)

      SelectIT2HashCtl.Add(BaseEngine.getChainCodeDBColumn(PickMergeXML.SHIP_DETAIL_TABLE), info.CHAIN_CODE)
      SelectIT2HashCtl.Add(BaseEngine.getUserCodeDBColumn(PickMergeXML.SHIP_DETAIL_TABLE), info.USER_CODE)

      sqlWhere = " ORDER BY " & PickMergeXML.SHIP_COL_DETAIL_INDEX & ", " & PickMergeXML.SHIP_COL_LINE_NO

      For DetailIndex As Integer = 0 To HashIndex.Count - 1
        Dim ShipDetailIndex As String = GetStringItem(HashIndex.getItem(DetailIndex))

        If ShipDetailIndex <> String.Empty Then
          Dim dsTemp As New DataSet
          Sql2 = Sql1

          If SelectIT2HashCtl.Contains(strCol) Then
            SelectIT2HashCtl.Remove(strCol)
          End If
          SelectIT2HashCtl.Add(strCol, ShipDetailIndex)

          ' No ORDER BY is appended here; the check below does not depend on row order.
          Sql2 = Sql2 & SelectSQLControl.makeSQLWhere(SelectIT2HashCtl, "")

          If BaseEngine.getDataDataSet(dsTemp, PickMergeXML.SHIP_DETAIL_TABLE, Sql2) = False Then
            Throw New Exception("データの取得に失敗しました[発注出荷ヘッダDB出荷確定情報取得]" & vbCrLf & BaseEngine.ERR_MSG)
          End If

          Dim PickDetailIndex As String = GetStringItem(HashIndex.getKey(DetailIndex))
          If dtPickDetail.Select(PickMergeXML.PICK_COL_DETAIL_INDEX & " = '" & PickDetailIndex & "'").Length = dsTemp.Tables(0).Rows.Count Then
            For Each ShipDetailRow As DataRow In dsTemp.Tables(0).Rows
              Dim ShipLineNo As String = GetStringItem(ShipDetailRow(PickMergeXML.SHIP_COL_LINE_NO))
              If dtPickDetail.Select(PickMergeXML.PICK_COL_DETAIL_INDEX & " = '" & PickDetailIndex & "' AND " & PickMergeXML.PICK_COL_LINE_NO & " = '" & ShipLineNo & "'").Length <> 0 Then
                ds.Tables(0).Rows.Add(ShipDetailRow.ItemArray)
              Else
                DetailDataDiffFlag = True
              End If
            Next
          Else
            DetailDataDiffFlag = True
          End If

          dsTemp.Dispose()
          dsTemp = Nothing
        End If
      Next

      dt = ds.Tables(0).Copy()

      ds.Dispose()
      ds = Nothing

    Catch ex As Exception
      Throw New Exception("発注出荷明細DB出荷確定情報取得処理エラー" & vbCrLf & ex.Message)
    End Try

  End Sub

  ''' <summary>
  ''' Opens one transaction for the whole run and commits only after every entry succeeds. The two
  ''' update routines roll back themselves before returning False.
  ''' </summary>
  Private Function MergeProc() As Boolean

    Try
      BaseEngine.engineTransStart()

      For DetailIndex As Integer = 0 To HashIndex.Count - 1
        Dim PickDetailIndex As String = GetStringItem(HashIndex.getKey(DetailIndex))
        Dim ShipDetailIndex As String = GetStringItem(HashIndex.getItem(DetailIndex))
        Dim drPickList As DataRow = Nothing
        ' drPickList stays Nothing when no pick header carries this index, and the entry is
        ' skipped.
        Call GetPickListDataRow(PickDetailIndex, drPickList)

        If drPickList IsNot Nothing Then
          If ShipDetailIndex <> String.Empty Then
            ' Each update routine rolls back the transaction itself and returns False on failure,
            ' so returning False here skips the commit and tells the caller the merge failed.
            If UpdateOrderShipListTable(drPickList, ShipDetailIndex) = False Then
              Return False
            End If

            If UpdateOrderShipDetailTable(PickDetailIndex, ShipDetailIndex) = False Then
              Return False
            End If
            ' 写した出荷数量から明細の出荷金額・単位数と伝票の出荷合計（出荷確定ファイル入力の定義の列）
            Dim shipTotal As New IT2InOutCtl.clsV7InputProcMain(info)
            shipTotal.ShipTotals(System.IO.Path.Combine(info.DIR_CHAIN_XML, "SHI_IN_DEF.xml"), BaseEngine, {ShipDetailIndex})
          End If
        End If
      Next

      BaseEngine.engineTransCommit()
      Return True

    Catch ex As Exception
      Throw New Exception("マージ処理エラー" & vbCrLf & ex.Message)
    End Try

  End Function

  ''' <summary>
  ''' Returns the first pick header row with the given list index. When none matches, dr is left as
  ''' passed in, which MergeProc sets to Nothing.
  ''' </summary>
  Private Sub GetPickListDataRow(ByVal pickIndex As String, ByRef dr As DataRow)

    Try
      Dim dt As DataTable = dtPickList
      Dim drTemp() As DataRow = dt.Select(PickMergeXML.PICK_COL_LIST_INDEX & " = '" & pickIndex & "'")

      If drTemp.Length <> 0 Then
        dr = drTemp(0)
      End If

    Catch ex As Exception
      Throw New Exception("マージ処理エラー[集計表データ行取得]" & vbCrLf & ex.Message)
    End Try

  End Sub

  ''' <summary>
  ''' Builds one UPDATE on the ship header: SET holds the mapped columns plus the fix date and list
  ''' update date, and WHERE holds chain code, user code and the ship list index. LIST_UPDATE_COLUMN
  ''' keys are pick columns read from drPickList, and items are the ship columns written.
  ''' </summary>
  Private Function UpdateOrderShipListTable(ByVal drPickList As DataRow, ByVal ShipListIndex As String) As Boolean

    Try
      Dim SQLControl As New clsSQLEdit
      Dim IT2HashForWhere As New IT2EXHashTable
      Dim IT2HashForSet As New IT2EXHashTable
      Dim sqlCommand = String.Format(SQL_UPDATE_DATA, PickMergeXML.SHIP_LIST_TABLE)
      Dim strWhere As String = String.Empty
      Dim strSet As String = String.Empty
      ' Formatting and then converting back to DateTime drops fractional seconds, so 10:15:30.482
      ' becomes 10:15:30. The same value goes into both date columns.
      Dim updeteDate As DateTime = Format(Date.Now, "yyyy/MM/dd HH:mm:ss")

      IT2HashForWhere.Add(BaseEngine.getChainCodeDBColumn(PickMergeXML.SHIP_LIST_TABLE), info.CHAIN_CODE)
      IT2HashForWhere.Add(BaseEngine.getUserCodeDBColumn(PickMergeXML.SHIP_LIST_TABLE), info.USER_CODE)

      IT2HashForWhere.Add(PickMergeXML.SHIP_COL_LIST_INDEX, ShipListIndex)
      strWhere = SQLControl.makeSQLWhere(IT2HashForWhere, "")

      For ColIndex As Integer = 0 To PickMergeXML.LIST_UPDATE_COLUMN.Count - 1
        Dim PickCol As String = GetStringItem(PickMergeXML.LIST_UPDATE_COLUMN.getKey(ColIndex))
        Dim ShipCol As String = GetStringItem(PickMergeXML.LIST_UPDATE_COLUMN.getItem(ColIndex))
        IT2HashForSet.Add(ShipCol, drPickList(PickCol))
      Next

      IT2HashForSet.Add(PickMergeXML.SHIP_COL_FIX_DATE, updeteDate)
      IT2HashForSet.Add(PickMergeXML.SHIP_COL_LIST_UP_DATE, updeteDate)
      strSet = SQLControl.makeSQLUpdateSet(IT2HashForSet, "")
      sqlCommand = sqlCommand & strSet & strWhere

      ' A return above zero from executeSQL is treated as failure: the message is shown, the
      ' transaction is rolled back, and False stops MergeProc before its commit.
      If BaseEngine.executeSQL(sqlCommand) > 0 Then
        MsgBox("マージ処理エラー[発注出荷ヘッダDB更新処理]" & vbCrLf & BaseEngine.ERR_MSG, MsgBoxStyle.Exclamation, PROC_TITLE)
        BaseEngine.engineTransRollBack()
        Return False
      End If
      Return True

    Catch ex As Exception
      Throw New Exception("マージ処理エラー[発注出荷ヘッダテーブル更新]" & vbCrLf & ex.Message)
    End Try

  End Function

  ''' <summary>
  ''' Issues one UPDATE per pick detail row of PickIndex, aimed at the ship detail row with
  ''' ShipIndex and the same line number. When there are no pick detail rows, nothing is updated and
  ''' True is returned.
  ''' </summary>
  Private Function UpdateOrderShipDetailTable(ByVal PickIndex As String, ByVal ShipIndex As String) As Boolean

    Try
      Dim SQLControl As New clsSQLEdit
      Dim IT2HashForWhere As New IT2EXHashTable
      Dim IT2HashForSet As New IT2EXHashTable
      Dim sqlCommand = String.Format(SQL_UPDATE_DATA, PickMergeXML.SHIP_DETAIL_TABLE)
      Dim strSQL As String = String.Empty
      Dim strWhere As String = String.Empty
      Dim strSet As String = String.Empty
      Dim updeteDate As DateTime = Format(Date.Now, "yyyy/MM/dd HH:mm:ss")


      Dim dtPickDetailRow() As DataRow = dtPickDetail.Select(PickMergeXML.PICK_COL_DETAIL_INDEX & " = '" & PickIndex & "'")

      IT2HashForWhere.Add(BaseEngine.getChainCodeDBColumn(PickMergeXML.SHIP_DETAIL_TABLE), info.CHAIN_CODE)
      IT2HashForWhere.Add(BaseEngine.getUserCodeDBColumn(PickMergeXML.SHIP_DETAIL_TABLE), info.USER_CODE)

      IT2HashForWhere.Add(PickMergeXML.SHIP_COL_DETAIL_INDEX, ShipIndex)

      If dtPickDetailRow.Length <> 0 Then
        For Each drPickDetail As DataRow In dtPickDetailRow
          ' A fresh SET table per row keeps columns from leaking between rows. The WHERE table is
          ' reused and only its line-number entry is replaced.
          IT2HashForSet = New IT2EXHashTable
          strSQL = sqlCommand
          Dim PickDetailLineNo As String = GetStringItem(drPickDetail(PickMergeXML.PICK_COL_LINE_NO))

          If IT2HashForWhere.Contains(PickMergeXML.SHIP_COL_LINE_NO) Then
            IT2HashForWhere.Remove(PickMergeXML.SHIP_COL_LINE_NO)
          End If
          IT2HashForWhere.Add(PickMergeXML.SHIP_COL_LINE_NO, PickDetailLineNo)

          For ColIndex As Integer = 0 To PickMergeXML.DETAIL_UPDATE_COLUMN.Count - 1
            Dim PickCol As String = GetStringItem(PickMergeXML.DETAIL_UPDATE_COLUMN.getKey(ColIndex))
            Dim ShipCol As String = GetStringItem(PickMergeXML.DETAIL_UPDATE_COLUMN.getItem(ColIndex))
            IT2HashForSet.Add(ShipCol, drPickDetail(PickCol))
          Next

          IT2HashForSet.Add(PickMergeXML.SHIP_COL_DETAIL_UP_DATE, updeteDate)
          strWhere = SQLControl.makeSQLWhere(IT2HashForWhere, "")
          strSet = SQLControl.makeSQLUpdateSet(IT2HashForSet, "")
          strSQL = strSQL & strSet & strWhere

          If BaseEngine.executeSQL(strSQL) > 0 Then
            MsgBox("マージ処理エラー[発注出荷明細DB更新処理]" & vbCrLf & BaseEngine.ERR_MSG, MsgBoxStyle.Exclamation, PROC_TITLE)
            BaseEngine.engineTransRollBack()
            Return False
          End If
        Next
      End If

      Return True

    Catch ex As Exception
      Throw New Exception("マージ処理エラー[発注出荷明細テーブル更新]" & vbCrLf & ex.Message)
    End Try

  End Function

  ''' <summary>
  ''' Releases the loaded tables and the settings object at the end of every run.
  ''' </summary>
  Private Sub ObjectDispose()

    Try
      dtPickList.Dispose()
      dtOrderShipList.Dispose()
      dtPickDetail.Dispose()
      dtOrderShipDetail.Dispose()

      dtPickList = Nothing
      dtOrderShipList = Nothing
      dtPickDetail = Nothing
      dtOrderShipDetail = Nothing
      PickMergeXML = Nothing

    Catch ex As Exception
      Throw New Exception("オブジェクト開放処理エラー" & vbCrLf & ex.Message)
    End Try

  End Sub


#Region "データ取得"

  ''' <summary>
  ''' DBNull yields an empty string, and so does any exception, such as the one raised by ToString
  ''' on Nothing.
  ''' </summary>
  Private Function GetStringItem(ByVal obj As Object) As String
    Try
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
  ''' "12.50" gives 12.50; DBNull, Nothing or non-numeric text such as "abc" gives 0. Parsing uses
  ''' the current culture.
  ''' </summary>
  Private Function GetDecimalItem(ByVal obj As Object) As Decimal
    Try
      Dim dNum As Decimal = 0
      If IsDBNull(obj) Then
        Return CDec(0)
      ElseIf Decimal.TryParse(CStr(obj), dNum) Then
        Return dNum
      Else
        Return CDec(0)
      End If
    Catch ex As Exception
      Return CDec(0)
    End Try
  End Function

  ''' <summary>
  ''' Integer.TryParse rejects decimal text, so "7.0" gives 0, as do DBNull and non-numeric values.
  ''' </summary>
  Private Function GetIntegerItem(ByVal obj As Object) As Integer
    Try
      Dim iNum As Integer = 0
      If IsDBNull(obj) Then
        Return CInt(0)
      ElseIf Integer.TryParse(CStr(obj), iNum) Then
        Return iNum
      Else
        Return CInt(0)
      End If
    Catch ex As Exception
      Return CInt(0)
    End Try
  End Function

#End Region

#Region "起動表示"

  ''' <summary>
  ''' True starts the in-process thread display. False creates the marker file and launches
  ''' IT2newDisp.exe from DIR_BIN_NEW with argument "1". All errors are swallowed, so display
  ''' problems never stop the merge.
  ''' </summary>
  Private Sub DispStart(ByVal NewDispFlag As Boolean)
    Try

      If NewDispFlag = True Then
        Disp = New clsThreadDisplay
        Call Disp.DisplayStartProc()
      Else
        Try
          Call createRunFile(info.DIR_WK & RunPickMerge)
          Call System.Diagnostics.Process.Start(info.DIR_BIN_NEW & NewDispExe, "1")

        Catch ex As Exception
        End Try
      End If

    Catch ex As Exception
    End Try
  End Sub

  ''' <summary>
  ''' Undoes DispStart for the same mode and tolerates repeated calls, because Disp is cleared and
  ''' errors are swallowed.
  ''' </summary>
  Private Sub DispEnd(ByVal NewDispFlag As Boolean)
    Try

      If NewDispFlag = True Then
        If Not IsNothing(Disp) Then
          Call Disp.DisplayEndProc()
        End If
        Disp = Nothing
      Else
        System.IO.File.Delete(info.DIR_WK & RunPickMerge)
      End If

    Catch ex As Exception
    End Try
  End Sub

  ''' <summary>
  ''' Creates the file, or truncates an existing one to zero length, and closes it at once; errors
  ''' are ignored.
  ''' </summary>
  Private Sub createRunFile(ByVal FilePath As String)
    Try
      Using stream As System.IO.FileStream = System.IO.File.Create(FilePath)
        stream.Close()
      End Using
    Catch ex As Exception

    End Try
  End Sub

#End Region

#Region "Class"

  ''' <summary>
  ''' Values of the TYPE element. PickMerge stops on NO_USE, and only MERGE_AND_CREATE adds
  ''' unmatched pick headers to HashIndex.
  ''' </summary>
  Private Enum MERGETYPE As Integer
    NO_USE = 0
    MERGE_ONLY = 1
    MERGE_AND_CREATE = 2
  End Enum

  ''' <summary>
  ''' Loads the merge settings once per initXML call and exposes them through read-only properties.
  ''' The DataSet is released after the values are copied into fields.
  ''' </summary>
  Private Class clsPickMergeXml
    Dim info As clsShareInfo
    Const strXMLFile As String = "BAT_PICK_MERGE.xml"
    Dim dsXml As DataSet

    Const c_MERGE_TYPE As String = "MERGE_TYPE"
    Const c_TYPE As String = "TYPE"

    Const c_DBCONTROL As String = "DBCONTROL"
    Const c_USE_ENGINE As String = "USE_ENGINE"

    Const c_PICK_DB_INFO As String = "PICK_DB_INFO"
    Const c_LIST_TABLE_NAME As String = "LIST_TABLE_NAME"
    Const c_DETAIL_TABLE_NAME As String = "DETAIL_TABLE_NAME"
    Const c_LIST_INDEX As String = "LIST_INDEX"
    Const c_DETAIL_INDEX As String = "DETAIL_INDEX"
    Const c_DETAIL_LINE_NO As String = "DETAIL_LINE_NO"
    Const c_SHIP_FIX_DATE As String = "SHIP_FIX_DATE"


    Const c_ORDER_DB_INFO As String = "ORDER_DB_INFO"
    Const c_LIST_UP_DATE As String = "LIST_UP_DATE"
    Const c_DETAIL_UP_DATE As String = "DETAIL_UP_DATE"
    Const c_LIST_ADD_DATE As String = "LIST_ADD_DATE"
    Const c_DETAIL_ADD_DATE As String = "DETAIL_ADD_DATE"
    Const c_KEY_COL As String = "KEY_COL"
    Const c_PICK_COL As String = "PICK_COL"
    Const c_ORDER_COL As String = "ORDER_COL"
    Const c_UPDATE_LIST_COL As String = "UPDATE_LIST_COL"
    Const c_UPDATE_DETAIL_COL As String = "UPDATE_DETAIL_COL"

    Dim engineName As String

    Dim mergeTypeValue As Integer

    Dim pickListTBName As String
    Dim pickDetailTBName As String

    Dim pickColListIndex As String
    Dim pickColDetailIndex As String
    Dim pickColLineNo As String
    Dim pickColFixDate As String

    Dim shipListTBName As String
    Dim shipDetailTBName As String

    Dim shipColListIndex As String
    Dim shipColDetailIndex As String
    Dim shipColLineNo As String
    Dim shipColFixDate As String
    Dim shipColListUpDate As String
    Dim shipColListAddDate As String
    Dim shipColDetailUpDate As String
    Dim shipColDetailAddDate As String


    Dim HashMatchingKey As IT2EXHashTable
    Dim HashUpdateColList As IT2EXHashTable
    Dim HashUpdateColDetail As IT2EXHashTable

    Public Sub New(ByRef paraInfo As clsShareInfo)
      info = paraInfo
    End Sub

#Region "XMLファイル読み込み"

    ''' <summary>
    ''' The file must exist in DIR_CHAIN_XML; otherwise an exception names the missing path.
    ''' </summary>
    Public Sub initXML()
      Try
        Dim fileName As String = System.IO.Path.Combine(info.DIR_CHAIN_XML, strXMLFile)

        If System.IO.File.Exists(fileName) = False Then
          Throw New Exception("集計表データ処理ファイルエラー[ファイルなし] " & fileName)
        End If

        dsXml = New DataSet
        dsXml.ReadXml(fileName)

        Call SetProperties()

        dsXml.Dispose()
        dsXml = Nothing

      Catch ex As Exception
        Throw ex
      End Try
    End Sub

    ''' <summary>
    ''' Each reader looks up a named table. A missing table makes Tables return Nothing, so its
    ''' Select call throws and the error is wrapped twice, by the reader and here.
    ''' </summary>
    Private Sub SetProperties()
      Try

        Call getUsedDBEngine()

        Call getMergeType()

        Call getPickDBInfo()

        Call getShipDBInfo()

        Call getMatchingKey()

        Call getColUpdateList()

        Call getColUpdateDetail()

      Catch ex As Exception
        Throw New Exception("集計表データ処理ファイルエラー[値の読み込み：" & ex.Message & "]")
      End Try
    End Sub

    ''' <summary>
    ''' Uses the first row only. An empty table leaves the name empty, which initProc rejects.
    ''' </summary>
    Private Sub getUsedDBEngine()
      Try
        engineName = String.Empty
        Dim drs() As DataRow = dsXml.Tables(c_DBCONTROL).Select("")

        If drs.Length <> 0 Then
          engineName = drs(0).Item(c_USE_ENGINE).ToString
        End If
      Catch ex As Exception
        Throw New Exception("集計表データ処理ファイルエラー[DBエンジン名取得：" & ex.Message & "]")
      End Try
    End Sub

    ''' <summary>
    ''' Defaults to NO_USE, which also covers an empty table, DBNull and non-numeric text. Numbers
    ''' are not checked against MERGETYPE, so 5 is stored as 5.
    ''' </summary>
    Private Sub getMergeType()
      Try
        mergeTypeValue = MERGETYPE.NO_USE
        Dim drs() As DataRow = dsXml.Tables(c_MERGE_TYPE).Select("")

        If drs.Length <> 0 Then
          If IsDBNull(drs(0).Item(c_TYPE)) = True Then
            Exit Sub
          End If
          If Integer.TryParse(CStr(drs(0).Item(c_TYPE)), mergeTypeValue) = False Then
            mergeTypeValue = MERGETYPE.NO_USE
          End If
        End If
      Catch ex As Exception
        Throw New Exception("集計表データ処理ファイルエラー[マージタイプ取得：" & ex.Message & "]")
      End Try
    End Sub

    ''' <summary>
    ''' Copies the first row's names; with no rows the fields keep their previous values, Nothing on
    ''' first use.
    ''' </summary>
    Private Sub getPickDBInfo()
      Try
        Dim drs() As DataRow = dsXml.Tables(c_PICK_DB_INFO).Select("")

        If drs.Length <> 0 Then
          pickListTBName = drs(0).Item(c_LIST_TABLE_NAME).ToString
          pickDetailTBName = drs(0).Item(c_DETAIL_TABLE_NAME).ToString

          pickColListIndex = drs(0).Item(c_LIST_INDEX).ToString
          pickColDetailIndex = drs(0).Item(c_DETAIL_INDEX).ToString
          pickColLineNo = drs(0).Item(c_DETAIL_LINE_NO).ToString
          pickColFixDate = drs(0).Item(c_SHIP_FIX_DATE).ToString
        End If
      Catch ex As Exception
        Throw New Exception("集計表データ処理ファイルエラー[集計表DB情報取得：" & ex.Message & "]")
      End Try
    End Sub

    ''' <summary>
    ''' The ship table uses the same column element names as the pick table, plus the four date
    ''' columns.
    ''' </summary>
    Private Sub getShipDBInfo()
      Try
        Dim drs() As DataRow = dsXml.Tables(c_ORDER_DB_INFO).Select("")

        If drs.Length <> 0 Then
          shipListTBName = drs(0).Item(c_LIST_TABLE_NAME).ToString
          shipDetailTBName = drs(0).Item(c_DETAIL_TABLE_NAME).ToString

          shipColListIndex = drs(0).Item(c_LIST_INDEX).ToString
          shipColDetailIndex = drs(0).Item(c_DETAIL_INDEX).ToString
          shipColLineNo = drs(0).Item(c_DETAIL_LINE_NO).ToString
          shipColFixDate = drs(0).Item(c_SHIP_FIX_DATE).ToString
          shipColListUpDate = drs(0).Item(c_LIST_UP_DATE).ToString
          shipColDetailUpDate = drs(0).Item(c_DETAIL_UP_DATE).ToString
          shipColListAddDate = drs(0).Item(c_LIST_ADD_DATE).ToString
          shipColDetailAddDate = drs(0).Item(c_DETAIL_ADD_DATE).ToString
        End If
      Catch ex As Exception
        Throw New Exception("集計表データ処理ファイルエラー[集計表DB情報取得：" & ex.Message & "]")
      End Try
    End Sub

    ''' <summary>
    ''' Reads every row, mapping PICK_COL to ORDER_COL, in the order GetOrderShipListData applies
    ''' them.
    ''' </summary>
    Private Sub getMatchingKey()
      Try
        HashMatchingKey = New IT2EXHashTable
        Dim drs() As DataRow = dsXml.Tables(c_KEY_COL).Select("")

        If drs.Length <> 0 Then
          For NowRow As Integer = 0 To drs.Length - 1
            HashMatchingKey.Add(drs(NowRow).Item(c_PICK_COL).ToString, drs(NowRow).Item(c_ORDER_COL).ToString)
          Next
        End If

      Catch ex As Exception
        Throw New Exception("集計表データ処理ファイルエラー[マッチングキー取得：" & ex.Message & "]")
      End Try
    End Sub

    ''' <summary>
    ''' Each row maps a pick header column to the ship header column it overwrites.
    ''' </summary>
    Private Sub getColUpdateList()
      Try
        HashUpdateColList = New IT2EXHashTable
        Dim drs() As DataRow = dsXml.Tables(c_UPDATE_LIST_COL).Select("")

        If drs.Length <> 0 Then
          For NowRow As Integer = 0 To drs.Length - 1
            HashUpdateColList.Add(drs(NowRow).Item(c_PICK_COL).ToString, drs(NowRow).Item(c_ORDER_COL).ToString)
          Next
        End If

      Catch ex As Exception
        Throw New Exception("集計表データ処理ファイルエラー[ヘッダテーブル更新項目取得：" & ex.Message & "]")
      End Try
    End Sub

    ''' <summary>
    ''' Each row maps a pick detail column to the ship detail column it overwrites.
    ''' </summary>
    Private Sub getColUpdateDetail()
      Try
        HashUpdateColDetail = New IT2EXHashTable
        Dim drs() As DataRow = dsXml.Tables(c_UPDATE_DETAIL_COL).Select("")

        If drs.Length <> 0 Then
          For NowRow As Integer = 0 To drs.Length - 1
            HashUpdateColDetail.Add(drs(NowRow).Item(c_PICK_COL).ToString, drs(NowRow).Item(c_ORDER_COL).ToString)
          Next
        End If

      Catch ex As Exception
        Throw New Exception("集計表データ処理ファイルエラー[明細テーブル更新項目取得：" & ex.Message & "]")
      End Try
    End Sub

#End Region

#Region "プロパティ"

    Public ReadOnly Property ENGINE_NAME() As String
      Get
        Return engineName
      End Get
    End Property

    Public ReadOnly Property MERGE_TYPE() As Integer
      Get
        Return mergeTypeValue
      End Get
    End Property

    Public ReadOnly Property PICK_LIST_TABLE() As String
      Get
        Return pickListTBName
      End Get
    End Property

    Public ReadOnly Property PICK_DETAIL_TABLE() As String
      Get
        Return pickDetailTBName
      End Get
    End Property

    Public ReadOnly Property PICK_COL_LIST_INDEX() As String
      Get
        Return pickColListIndex
      End Get
    End Property

    Public ReadOnly Property PICK_COL_DETAIL_INDEX() As String
      Get
        Return pickColDetailIndex
      End Get
    End Property

    Public ReadOnly Property PICK_COL_LINE_NO() As String
      Get
        Return pickColLineNo
      End Get
    End Property

    Public ReadOnly Property PICK_COL_FIX_DATE() As String
      Get
        Return pickColFixDate
      End Get
    End Property

    Public ReadOnly Property SHIP_LIST_TABLE() As String
      Get
        Return shipListTBName
      End Get
    End Property

    Public ReadOnly Property SHIP_DETAIL_TABLE() As String
      Get
        Return shipDetailTBName
      End Get
    End Property

    Public ReadOnly Property SHIP_COL_LIST_INDEX() As String
      Get
        Return shipColListIndex
      End Get
    End Property

    Public ReadOnly Property SHIP_COL_DETAIL_INDEX() As String
      Get
        Return shipColDetailIndex
      End Get
    End Property

    Public ReadOnly Property SHIP_COL_LINE_NO() As String
      Get
        Return shipColLineNo
      End Get
    End Property

    Public ReadOnly Property SHIP_COL_FIX_DATE() As String
      Get
        Return shipColFixDate
      End Get
    End Property

    Public ReadOnly Property SHIP_COL_LIST_UP_DATE() As String
      Get
        Return shipColListUpDate
      End Get
    End Property

    Public ReadOnly Property SHIP_COL_DETAIL_UP_DATE() As String
      Get
        Return shipColDetailUpDate
      End Get
    End Property

    Public ReadOnly Property SHIP_COL_LIST_ADD_DATE() As String
      Get
        Return shipColListAddDate
      End Get
    End Property

    Public ReadOnly Property SHIP_COL_DETAIL_ADD_DATE() As String
      Get
        Return shipColDetailAddDate
      End Get
    End Property

    Public ReadOnly Property MATCHING_KEY() As IT2EXHashTable
      Get
        Return HashMatchingKey
      End Get
    End Property

    Public ReadOnly Property LIST_UPDATE_COLUMN() As IT2EXHashTable
      Get
        Return HashUpdateColList
      End Get
    End Property

    Public ReadOnly Property DETAIL_UPDATE_COLUMN() As IT2EXHashTable
      Get
        Return HashUpdateColDetail
      End Get
    End Property

#End Region

  End Class

#End Region

End Class
