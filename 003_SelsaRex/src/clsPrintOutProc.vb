' Prepares and prints one report from a definition file. initPrint reads the system configuration
' and the report definition it names, builds the schema, layout and setting paths, and loads code
' lists. A getDBdata overload then runs the definition's select query, and a setXsdDs method fills
' printDs, mapping database columns to schema columns and translating codes. startPrintOut
' previews or prints printDs and, when output is reported, PrintUpDate writes the print time to
' the selected rows. Each step reads fields set by the one before, so this order is needed.
' Failures mostly return False with text in ERR_MSG, but getCodeList and the short getDBdata
' overload rethrow.
Option Strict Off
Option Explicit On

Imports System.Data.SqlClient
Imports System.Math
Imports System.IO
Imports Microsoft.VisualBasic.FileIO
Imports System.Runtime.InteropServices

Imports IT2CommonLib
Imports IT2DbEngine
Imports IT2ShareInfo
Imports IT2PrintCtl

Public Class clsPrintOutProc

    ''' <summary>
    ''' Holds the message of the latest failure. Methods set it but nothing here clears it, so read
    ''' it only after a call has returned False.
    ''' </summary>
    Private strErrMsg As String
    Private intErrNo As Integer

    Public Property ERR_MSG() As String
        Get
            Return strErrMsg
        End Get
        Set(ByVal Value As String)
            strErrMsg = Value
        End Set
    End Property

    Public Property ERR_NO() As Integer
        Get
            Return intErrNo
        End Get
        Set(ByVal Value As Integer)
            intErrNo = Value
        End Set
    End Property

    ''' <summary>
    ''' Table and column names used in the system configuration XML. It has one REPORT row per
    ''' report ID, and that row's REPORT_SET_FILE names the report definition file.
    ''' </summary>
    Private Const c_REPORT_ID As String = "REPORT_ID"
    Private Const c_REPORT As String = "REPORT"
    Private Const c_REPORT_NAME As String = "REPORT_NAME"
    Private Const c_REPORT_SET_FILE As String = "REPORT_SET_FILE"

    ''' <summary>
    ''' Set by initPrint to the report ID and to full paths of the definition, schema, layout and
    ''' setting files, all under the chain directories of the shared info.
    ''' </summary>
    Public strReportID As String
    Public strRptDefFile As String
    Public strXsdFile As String
    Public strRptFile As String
    Public strSettingFile As String

    ''' <summary>
    ''' True once the print control reports that the report was output. initPrint resets it, and
    ''' startPrintOut uses it to decide whether PrintUpDate runs.
    ''' </summary>
    Public blnPrintOutFlg As Boolean = False

    ''' <summary>
    ''' Parsed report definition. Every later step reads engine names, SQL IDs, the data map and
    ''' code lists from it, so initPrint must succeed first.
    ''' </summary>
    Public PrintXml As clsPrintXml

    Private info As clsShareInfo

    ''' <summary>
    ''' Data handed to the print control. It is shaped by the schema file and filled by the setXsdDs
    ''' methods.
    ''' </summary>
    Public printDs As DataSet

    Private DBDs As DataSet

    ''' <summary>
    ''' This is the same object the caller passed to getDBdata, including the user and chain code
    ''' conditions added there. PrintUpDate uses it, with the where text getDBdata was given
    ''' (UpdateWhere) and the tables and conditions of its data query (UpdateSelectDR), so the
    ''' time stamp goes to the rows that were selected.
    ''' </summary>
    Public UpdateWhereHash As IT2EXHashTable
    ''' <summary>
    ''' Where text and query row from the last getDBdata call. The key overload always leaves
    ''' UpdateWhere empty.
    ''' </summary>
    Private UpdateWhere As String = String.Empty
    Private UpdateSelectDR As DataRow

    ''' <summary>
    ''' Maps each code list name to its loaded clsCodeListXml. setInitCodeList builds it.
    ''' </summary>
    Private CodeListHash As Hashtable

    ''' <summary>
    ''' Keeps the shared info for its directories, user and chain codes, chain system number and
    ''' engine controller.
    ''' </summary>
    Public Sub New(ByRef paraInfo As clsShareInfo)

        info = paraInfo
    End Sub

    ''' <summary>
    ''' Loads everything a report needs before data retrieval. Example: with strRptID R01, the
    ''' REPORT table is filtered on REPORT_ID='R01'. Zero matches and two matches both fail with the
    ''' same message; exactly one match gives the definition file name, which is then joined to the
    ''' chain XML directory.
    ''' </summary>
    Public Function initPrint(ByVal strRptID As String) As Boolean

        Try
            Dim SysConfDS As New DataSet
            Dim tmpDR() As DataRow
            ' Cleared first so that a flag from an earlier print on this object does not carry
            ' into a new report.
            blnPrintOutFlg = False
            SysConfDS.ReadXml(System.IO.Path.Combine(info.DIR_CHAIN_XML, info.SYSCONF_FILE))
            tmpDR = SysConfDS.Tables(c_REPORT).Select(c_REPORT_ID & "='" & strRptID & "' ")

            If IsNothing(tmpDR) Then
                ERR_MSG = "帳票定義XMLの読込みに失敗しました"
                Return False
            End If

            If tmpDR.Length <> 1 Then
                ERR_MSG = "帳票定義XMLの読込みに失敗しました(ReportIDが複数か設定されていない)"
                Return False
            End If
            ' The ID is stored only after the lookup has found exactly one row.
            strReportID = strRptID

            strRptDefFile = tmpDR(0)(c_REPORT_SET_FILE)
            strRptDefFile = System.IO.Path.Combine(info.DIR_CHAIN_XML, strRptDefFile)

            PrintXml = New clsPrintXml
            If Not PrintXml.initReadXml(strRptDefFile) Then
                ERR_MSG = PrintXml.ERR_MSG
                Return False
            End If

            ' The setting file path is built here but, unlike the schema and layout paths, it is
            ' not checked for existence.
            strXsdFile = System.IO.Path.Combine(info.DIR_CHAIN_XSD, PrintXml.getXSDFileName())
            strRptFile = System.IO.Path.Combine(info.DIR_CHAIN_RPT, PrintXml.getRptFileName())
            strSettingFile = System.IO.Path.Combine(info.DIR_CHAIN_XML, PrintXml.getGNSetFileName())

            'ファイルの存在チェック
            If Not File.Exists(strXsdFile) Then
                ERR_MSG = "スキーマファイルが存在しませんでした" & vbCrLf & _
                           strXsdFile
                Return False
            End If

            If Not File.Exists(strRptFile) Then
                ERR_MSG = "帳票定義ファイルが存在しませんでした" & vbCrLf & _
                           strRptFile
                Return False
            End If

            ' Loads every code list named in the definition so that convDS2XSD can translate coded
            ' values.
            setInitCodeList()

        Catch ex As Exception
            ERR_MSG = "帳票印刷初期化の読込みに失敗しました" & vbCrLf & ex.Message & vbCrLf & ex.StackTrace
            Return False

        End Try

        Return True

    End Function

    ''' <summary>
    ''' Convenience overload without where text. It forwards to the five-argument overload, which
    ''' already reports failure through ERR_MSG and False.
    ''' </summary>
    Public Function getDBdata(ByRef Ds As DataSet, _
                         ByVal ChainCodeUsed As Boolean, _
                         Optional ByVal UserCodeUsed As Boolean = False, _
                         Optional ByVal whereHash As IT2EXHashTable = Nothing) As Boolean
        Try
            Return getDBdata(Ds, ChainCodeUsed, UserCodeUsed, whereHash, "")
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Runs the definition's select query and returns its rows in a new DataSet assigned to Ds. The
    ''' named engine is started if it is not running, and a DataRow describing the query is built
    ''' from the SQL ID. User and chain code conditions are added when requested, and clsSQLEdit
    ''' builds the SQL from the row, the hash and the where text. The hash, where text and query row
    ''' are stored for PrintUpDate even when SQL building then fails.
    ''' </summary>
    Public Function getDBdata(ByRef Ds As DataSet, _
                              ByVal ChainCodeUsed As Boolean, _
                              ByVal UserCodeUsed As Boolean, _
                              ByVal whereHash As IT2EXHashTable, _
                              ByVal strWhere As String) As Boolean

        Try

            Dim SELECT_SQL As String
            Dim selectDR As DataRow
            Dim selectHash As IT2EXHashTable
            Dim engineName As String
            Dim selectKey As String
            Dim sqlXml As New clsSqlXml
            Dim EditSQL As New clsSQLEdit
            Dim selectEngine As clsBaseEngine

            ' Ds is replaced before any step can fail, so the caller's earlier DataSet is dropped
            ' even when False is returned.
            Ds = Nothing
            Ds = New DataSet

            engineName = PrintXml.getSelctDBEngine()
            selectKey = PrintXml.getSelctSQL_ID()

            selectEngine = info.DBECTL.getEngine(engineName)
            ' engineStart(True) is tried only when the engine is not already running. Its error
            ' text becomes ERR_MSG.
            If Not selectEngine.engineStatus Then
                If Not selectEngine.engineStart(True) Then
                    ERR_MSG = selectEngine.ERR_MSG
                    Return False
                End If
            End If

            If Not selectEngine.makeDataRowSelect(selectDR, selectKey) Then
                ERR_MSG = selectEngine.ERR_MSG
                Return False
            End If

            ' Column names are requested from the engine for the query's table, so the same flags
            ' work for any report table. The values come from the shared info.
            If UserCodeUsed Then
                whereHash.Insert(selectEngine.getUserCodeDBColumn(sqlXml.getTableName(selectDR)), info.USER_CODE, 0)
            End If
            If ChainCodeUsed Then
                whereHash.Insert(selectEngine.getChainCodeDBColumn(sqlXml.getTableName(selectDR)), info.CHAIN_CODE, 0)
            End If

            If strWhere = String.Empty Then
                SELECT_SQL = EditSQL.makeSQLSelect(selectDR, whereHash, selectHash, "")
            Else
                SELECT_SQL = EditSQL.makeSQLSelect(selectDR, whereHash, selectHash, strWhere)
            End If

            UpdateWhereHash = whereHash
            UpdateWhere = strWhere
            UpdateSelectDR = selectDR
            ' An empty SQL string is how the builder signals failure.
            If SELECT_SQL = String.Empty Then
                ERR_MSG = "SQL作成に失敗しました：" & selectEngine.ERR_MSG
                Return False
            End If

            ' The rows are placed in a table named after the query's table.
            If Not selectEngine.getDataDataSet(Ds, sqlXml.getTableName(selectDR), SELECT_SQL) Then
                ERR_MSG = "SQL実行に失敗しました：" & selectEngine.ERR_MSG
                Return False
            End If

            Return True

        Catch ex As Exception
            ERR_MSG = "DBデータ取得失敗" & vbCrLf & ex.Message & vbCrLf & ex.StackTrace
            Return False

        End Try

    End Function

    ''' <summary>
    ''' Follows the same flow as the previous overload, but the engine and SQL ID come from the
    ''' definition entry under strSQL_KEY, so a report can read more than one query. No where text
    ''' is accepted, and this call also becomes the source that PrintUpDate uses.
    ''' </summary>
    Public Function getDBdata(ByVal strSQL_KEY As String, _
                              ByRef Ds As DataSet, _
                              ByVal ChainCodeUsed As Boolean, _
                              ByVal UserCodeUsed As Boolean, _
                              Optional ByVal whereHash As IT2EXHashTable = Nothing) As Boolean

        Try

            Dim SELECT_SQL As String
            Dim selectDR As DataRow
            Dim selectHash As IT2EXHashTable
            Dim engineName As String
            Dim selectKey As String
            Dim sqlXml As New clsSqlXml
            Dim EditSQL As New clsSQLEdit
            Dim selectEngine As clsBaseEngine

            Ds = Nothing
            Ds = New DataSet

            'XMLよりSELECT条件取得
            engineName = PrintXml.getSelctDBEngine_fromKey(strSQL_KEY)
            selectKey = PrintXml.getSelectSQL_ID_fromKey(strSQL_KEY)

            '検索エンジン取得
            selectEngine = info.DBECTL.getEngine(engineName)
            If Not selectEngine.engineStatus Then
                If Not selectEngine.engineStart(True) Then
                    ERR_MSG = selectEngine.ERR_MSG
                    Return False
                End If
            End If

            '検索先データロウ作成
            If Not selectEngine.makeDataRowSelect(selectDR, selectKey) Then
                ERR_MSG = selectEngine.ERR_MSG
                Return False
            End If

            'ユーザーコード条件が使用の場合（呼び元）
            If UserCodeUsed Then
                whereHash.Insert(selectEngine.getUserCodeDBColumn(sqlXml.getTableName(selectDR)), info.USER_CODE, 0)
            End If

            'チェーンコード条件が使用の場合（呼び元）
            If ChainCodeUsed Then
                whereHash.Insert(selectEngine.getChainCodeDBColumn(sqlXml.getTableName(selectDR)), info.CHAIN_CODE, 0)
            End If

            SELECT_SQL = EditSQL.makeSQLSelect(selectDR, whereHash, selectHash, "")

            UpdateWhereHash = whereHash
            ' Cleared so that where text from an earlier five-argument call does not reach the
            ' update.
            UpdateWhere = String.Empty
            UpdateSelectDR = selectDR
            If SELECT_SQL = String.Empty Then
                ERR_MSG = "SQL作成に失敗しました：" & selectEngine.ERR_MSG
                Return False
            End If

            'SQL実行
            If Not selectEngine.getDataDataSet(Ds, sqlXml.getTableName(selectDR), SELECT_SQL) Then
                ERR_MSG = "SQL実行に失敗しました：" & selectEngine.ERR_MSG
                Return False
            End If

            Return True

        Catch ex As Exception
            ERR_MSG = "DBデータ取得失敗" & vbCrLf & ex.Message & vbCrLf & ex.StackTrace
            Return False

        End Try

    End Function

    ''' <summary>
    ''' Reads the schema file into a fresh printDs, then copies the first table of paraDs into it
    ''' through the data map.
    ''' </summary>
    Public Function setXsdDsFromSimgleDs(ByRef paraDs As DataSet) As Boolean
        Try

            printDs = New DataSet
            printDs.ReadXml(strXsdFile)

            Return convDS2XSD(paraDs)


        Catch ex As Exception
            ERR_MSG = "スキーマへのデータ変換失敗" & vbCrLf & ex.Message & vbCrLf & ex.StackTrace
            Return False

        End Try
    End Function

    ''' <summary>
    ''' Flattens a parent set and a child set into one table, like a left outer join on parent key
    ''' equal to child key. Each parent row yields one row per matching child, with the parent's
    ''' columns repeated. A parent with no match yields one row whose child columns stay null.
    ''' Example: parent P1 with children C1 and C2, plus parent P2 with none, gives three rows:
    ''' P1+C1, P1+C2 and P2 alone. Only the first table of each set is used.
    ''' </summary>
    Public Function setXsdDsFromRelationDs(ByVal paraParentKeyColumn As String, _
                                           ByVal paraParentDs As DataSet, _
                                           ByVal paraChildKeyColumn As String, _
                                           ByVal paraChildDs As DataSet) As Boolean
        Try
            Dim relationDs As DataSet = New DataSet
            Dim relationDt As DataTable = New DataTable

            relationDt.TableName = "RelationTableTmp"

            printDs = New DataSet
            printDs.ReadXml(strXsdFile)

            ' A missing or empty parent set returns False without setting ERR_MSG. By then printDs
            ' has already been reset.
            If IsNothing(paraParentDs) Then
                Return False
            End If
            If IsNothing(paraParentDs.Tables) Then
                Return False
            End If
            If paraParentDs.Tables.Count = 0 Then
                Return False
            End If
            If paraParentDs.Tables(0).Rows.Count = 0 Then
                Return False
            End If

            Dim tmpDRNew As DataRow
            Dim tmpDRNotHit As DataRow
            Dim tmpDataRowAry As DataRow()
            Dim tmpDc As DataColumn
            ' The combined table takes every parent column, then every child column. A name that
            ' appears in both sets makes Columns.Add throw, and the catch handles it.
            For intParentCol_Cnt = 0 To paraParentDs.Tables(0).Columns.Count - 1
                tmpDc = New DataColumn

                tmpDc.DataType = paraParentDs.Tables(0).Columns(intParentCol_Cnt).DataType
                tmpDc.ColumnName = paraParentDs.Tables(0).Columns(intParentCol_Cnt).ColumnName
                tmpDc.MaxLength = paraParentDs.Tables(0).Columns(intParentCol_Cnt).MaxLength

                relationDt.Columns.Add(tmpDc)
            Next

            For intChildCol_Cnt = 0 To paraChildDs.Tables(0).Columns.Count - 1
                tmpDc = New DataColumn

                tmpDc.DataType = paraChildDs.Tables(0).Columns(intChildCol_Cnt).DataType
                tmpDc.ColumnName = paraChildDs.Tables(0).Columns(intChildCol_Cnt).ColumnName
                tmpDc.MaxLength = paraChildDs.Tables(0).Columns(intChildCol_Cnt).MaxLength

                relationDt.Columns.Add(tmpDc)
            Next

            For intParentRow_Cnt = 0 To paraParentDs.Tables(0).Rows.Count - 1
                tmpDRNew = relationDt.NewRow
                ' tmpDRNotHit keeps a parent-only copy, which is used to reset tmpDRNew after each
                ' child row is added.
                tmpDRNotHit = relationDt.NewRow

                Dim tmpParentDR As DataRow = paraParentDs.Tables(0).Rows(intParentRow_Cnt)

                For intParentCol_Cnt = 0 To paraParentDs.Tables(0).Columns.Count - 1
                    tmpDRNew.Item(paraParentDs.Tables(0).Columns(intParentCol_Cnt).ColumnName) = tmpParentDR.Item(paraParentDs.Tables(0).Columns(intParentCol_Cnt))
                    tmpDRNotHit.Item(paraParentDs.Tables(0).Columns(intParentCol_Cnt).ColumnName) = tmpParentDR.Item(paraParentDs.Tables(0).Columns(intParentCol_Cnt))
                Next

                ' Matching children are found with a DataTable filter built from the parent's key
                ' value in single quotes.
                tmpDataRowAry = paraChildDs.Tables(0).Select(paraChildKeyColumn & "='" & tmpParentDR.Item(paraParentKeyColumn) & "' ")

                If tmpDataRowAry.Length > 0 Then
                    For intChildRow_Cnt = 0 To tmpDataRowAry.Length - 1 '求めたい親子データがある（親子データをなんらかの形で登録）

                        For intChildCol_Cnt = 0 To paraChildDs.Tables(0).Columns.Count - 1
                            tmpDRNew.Item(paraChildDs.Tables(0).Columns(intChildCol_Cnt).ColumnName) = tmpDataRowAry(intChildRow_Cnt).Item(paraChildDs.Tables(0).Columns(intChildCol_Cnt))
                        Next
                        relationDt.Rows.Add(tmpDRNew)
                        ' A DataRow can be added only once, so a new row is created and refilled
                        ' with the parent values before the next child.
                        tmpDRNew = relationDt.NewRow
                        tmpDRNew.ItemArray = tmpDRNotHit.ItemArray

                    Next
                Else '親データのみ登録する
                    ' No child matched, so the row is added with parent values only.
                    relationDt.Rows.Add(tmpDRNew)
                End If


            Next

            relationDs.Tables.Add(relationDt)

            ' From here the combined table is mapped into printDs the same way as a single set.
            Return convDS2XSD(relationDs)

        Catch ex As Exception
            ERR_MSG = "スキーマへのデータ変換失敗" & vbCrLf & ex.Message & vbCrLf & ex.StackTrace
            Return False

        End Try
    End Function


    ''' <summary>
    ''' For data already shaped like the schema. printDs takes the caller's DataSet as it is, with
    ''' no schema read and no mapping.
    ''' </summary>
    Public Function setXsdDsFromXsdDs(ByVal paraDs As DataSet) As Boolean
        Try

            printDs = paraDs
            Return True

        Catch ex As Exception
            ERR_MSG = "スキーマへのデータ変換失敗" & vbCrLf & ex.Message & vbCrLf & ex.StackTrace
            Return False

        End Try
    End Function

    ''' <summary>
    ''' Appends one printDs row for each row of the first table of ds. For each data map entry, the
    ''' value of the database column goes to the named schema column. A null stays DBNull. An entry
    ''' whose code list name is DBNull or empty copies the value unchanged. An entry with a code
    ''' list name stores whatever getCodeList returns for that value.
    ''' </summary>
    Private Function convDS2XSD(ByRef ds As DataSet) As Boolean

        Try

            Dim fncDS As New ClsFuncDataSet
            Dim tmpDRAry() As DataRow
            Dim tmpDR As DataRow
            Dim tmpDataMapDRAry() As DataRow
            Dim dataMapRowCnt As Integer
            Dim rowCnt As Integer

            ' Select with an empty filter returns every row of the first table as an array.
            tmpDRAry = ds.Tables(0).Select("")

            If Not PrintXml.getDataMapDataRowAry(tmpDataMapDRAry) Then
                ERR_MSG = PrintXml.ERR_MSG
                Return False
            End If

            For rowCnt = 0 To tmpDRAry.Length - 1
                ' New rows always go to the first table of printDs, so the schema's data table
                ' must be the first one it defines.
                tmpDR = printDs.Tables(0).NewRow()
                For dataMapRowCnt = 0 To tmpDataMapDRAry.Length - 1

                    If IsDBNull(tmpDRAry(rowCnt)(PrintXml.getDBColumnName(tmpDataMapDRAry(dataMapRowCnt)))) Then
                        fncDS.setObj2DrNoNull(tmpDR, PrintXml.getXSDColumnName(tmpDataMapDRAry(dataMapRowCnt)), DBNull.Value)
                    Else
                        If IsDBNull(PrintXml.getCodeListName(tmpDataMapDRAry(dataMapRowCnt))) Then
                            fncDS.setObj2DrNoNull(tmpDR, PrintXml.getXSDColumnName(tmpDataMapDRAry(dataMapRowCnt)), tmpDRAry(rowCnt)(PrintXml.getDBColumnName(tmpDataMapDRAry(dataMapRowCnt))))
                        Else
                            If PrintXml.getCodeListName(tmpDataMapDRAry(dataMapRowCnt)) = String.Empty Then
                                fncDS.setObj2DrNoNull(tmpDR, PrintXml.getXSDColumnName(tmpDataMapDRAry(dataMapRowCnt)), tmpDRAry(rowCnt)(PrintXml.getDBColumnName(tmpDataMapDRAry(dataMapRowCnt))))
                            Else
                                fncDS.setObj2DrNoNull(tmpDR, PrintXml.getXSDColumnName(tmpDataMapDRAry(dataMapRowCnt)) _
                                                             , getCodeList(PrintXml.getCodeListName(tmpDataMapDRAry(dataMapRowCnt)), _
                                                                            PrintXml.getCodeListkey(tmpDataMapDRAry(dataMapRowCnt)), _
                                                                            tmpDRAry(rowCnt)(PrintXml.getDBColumnName(tmpDataMapDRAry(dataMapRowCnt))), _
                                                                            PrintXml.getCodeListSplit(tmpDataMapDRAry(dataMapRowCnt))))
                            End If
                        End If
                    End If
                Next
                ' Each row is added only after all map entries are set. If a later row fails, the
                ' rows already added remain in printDs.
                printDs.Tables(0).Rows.Add(tmpDR)
            Next

            Return True

        Catch ex As Exception
            ERR_MSG = "XSDスキーマへデータセット時にエラーが発生しました" & vbCrLf & ex.Message & vbCrLf & ex.StackTrace
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Hands printDs to a print control, then previews or prints it. Chain system 7 selects
    ''' clsV7Print and any other value selects clsPrint. Both are used the same way: PrepareReport,
    ''' then ShowDialog for a preview or PrintReport, then PrintOutFlg is read and the control is
    ''' disposed. The print time is written only when the control reports output and blnUpdate is
    ''' True.
    ''' </summary>
    Public Function startPrintOut(ByVal blnPreview As Boolean, _
                                  Optional ByVal blnUpdate As Boolean = True) As Boolean
        Dim CReportCtl As clsPrint
        Dim V7ReportCtl As clsV7Print
        Try

            ' printDs is set only by a setXsdDs method, so one of them must run first.
            If IsNothing(printDs) Then
                ERR_MSG = "スキーマが初期化されていません"
                Return False
            End If

            If info.CHAIN_BMS_SYSTEM = 7 Then
                V7ReportCtl = New clsV7Print(printDs, strRptFile, strSettingFile, strReportID)

                If Not V7ReportCtl.PrepareReport(False) Then
                    ERR_MSG = "印刷処理失敗"
                    Return False
                End If

                If blnPreview Then
                    ' The preview path returns no status. Whether output happened is judged only
                    ' from PrintOutFlg afterwards.
                    V7ReportCtl.ShowDialog()
                Else
                    If Not V7ReportCtl.PrintReport Then
                        ERR_MSG = "印刷処理失敗"
                        Return False
                    End If
                End If

                blnPrintOutFlg = V7ReportCtl.PrintOutFlg

                V7ReportCtl.Dispose()
                V7ReportCtl = Nothing
            Else

                CReportCtl = New clsPrint(printDs, strRptFile, strSettingFile, strReportID)
                If Not CReportCtl.PrepareReport(False) Then
                    ERR_MSG = "印刷処理失敗"
                    Return False
                End If

                If blnPreview Then
                    CReportCtl.ShowDialog()
                Else
                    If Not CReportCtl.PrintReport Then
                        ERR_MSG = "印刷処理失敗"
                        Return False
                    End If
                End If

                blnPrintOutFlg = CReportCtl.PrintOutFlg

                CReportCtl.Dispose()
                CReportCtl = Nothing
            End If

            ' And on two Booleans evaluates both sides; the update runs only when both are True.
            If blnPrintOutFlg And blnUpdate Then
                ' A failed update returns False with PrintUpDate's message, even though the report
                ' has already been output.
                If Not PrintUpDate() Then
                    Return False
                End If
            End If

            Return True

        Catch ex As Exception
            ERR_MSG = "印刷処理失敗" & vbCrLf & ex.Message & vbCrLf & ex.StackTrace
            Return False

        End Try
    End Function

    ''' <summary>
    ''' Sets the configured update column to the current time. The WHERE comes from UpdateWhereHash
    ''' and UpdateWhere, and after a getDBdata call for the same report the UPDATE takes the tables
    ''' and own conditions of its data query, so only the rows that query selected are stamped.
    ''' </summary>
    Public Function PrintUpDate() As Boolean
        Try
            Dim UpdateSQL As String
            Dim updateDR As DataRow
            Dim updateHash As New IT2EXHashTable
            Dim updateEngine As clsBaseEngine
            Dim selectHash As IT2EXHashTable
            Dim engineName As String
            Dim updateKey As String
            Dim updateColumnName As String
            Dim EditSQL As New clsSQLEdit

            ' The engine, SQL ID and column come from the definition's update entry, which is
            ' separate from its select entry.
            engineName = PrintXml.getUpdateDBEngine()
            updateKey = PrintXml.getUpdateSQL_ID()
            updateColumnName = PrintXml.getUpdateDataColumnName()


            updateEngine = info.DBECTL.getEngine(engineName)
            If Not updateEngine.engineStatus Then
                If Not updateEngine.engineStart(True) Then
                    ERR_MSG = updateEngine.ERR_MSG
                    Return False
                End If
            Else
            End If

            ' The update DataRow is still needed for the default SQL used when no query row was
            ' kept, for example when PrintUpDate runs without an earlier getDBdata call.
            If Not updateEngine.makeDataRowUpdate(updateDR, updateKey) Then
                ERR_MSG = updateEngine.ERR_MSG
                Return False
            End If

            '印刷日時を設定
            updateHash.Add(updateColumnName, Now)

            ' Default SQL built from the update definition. It is replaced below whenever
            ' getDBdata kept a query row.
            UpdateSQL = EditSQL.makeSQLUpdate(updateDR, updateHash, UpdateWhereHash, selectHash, UpdateWhere)
            ' The data query "SELECT ... FROM tables WHERE ... ORDER BY ..." becomes "UPDATE tables SET ... WHERE ...".
            If Not IsNothing(UpdateSelectDR) Then
                ' Example: SELECT A.X FROM T1 A WHERE A.K = 1 ORDER BY A.X becomes UPDATE T1 A,
                ' followed by the SET text, followed by WHERE A.K = 1. The lazy groups stop at the
                ' earliest FROM and WHERE that let the whole pattern match, and Singleline lets
                ' the dot cross line breaks in long SQL.
                UpdateSQL = Text.RegularExpressions.Regex.Replace(EditSQL.makeSQLSelect(UpdateSelectDR, UpdateWhereHash, selectHash, UpdateWhere), _
                    "^SELECT .*? FROM (.*?)( WHERE .*?)?( GROUP BY .*| ORDER BY .*)?$", "UPDATE $1" & EditSQL.makeSQLUpdateSet(updateHash) & "$2", Text.RegularExpressions.RegexOptions.Singleline)
            End If
            If UpdateSQL = String.Empty Then
                ERR_MSG = "SQL作成に失敗しました：" & updateEngine.ERR_MSG
                Return False
            End If

            ' executeSQL returns a status, and any non-zero result is treated as failure.
            If updateEngine.executeSQL(UpdateSQL) <> 0 Then

                ERR_MSG = "SQL実行に失敗しました：" & updateEngine.ERR_MSG
                Return False
            End If


            Return True

        Catch ex As Exception
            ERR_MSG = "DBデータ更新失敗" & vbCrLf & ex.Message & vbCrLf & ex.StackTrace
            Return False

        End Try

    End Function

    ''' <summary>
    ''' Translates one value through a loaded code list. If the table is missing or the list name is
    ''' unknown, the value is returned unchanged. Otherwise strSplitMode 1 or 2 chooses the number
    ''' passed to getFindCodeToNoCode, together with the ':' separator.
    ''' </summary>
    Public Function getCodeList(ByVal strCodeListKey As String, ByVal strCodeKey As String, ByVal strValue As String, ByVal strSplitMode As Integer) As String
        Try

            If IsNothing(CodeListHash) Then
                Return strValue
            End If

            If Not CodeListHash.Contains(strCodeListKey) Then
                Return strValue
            End If

            Dim CodeListXml As clsCodeListXml
            Dim tmp_CodeList As String

            CodeListXml = CType(CodeListHash(strCodeListKey), clsCodeListXml)


            Select Case strSplitMode
                Case 1
                    tmp_CodeList = CodeListXml.getFindCodeToNoCode(strCodeKey, strValue, 11, ":")
                Case 2
                    tmp_CodeList = CodeListXml.getFindCodeToNoCode(strCodeKey, strValue, 1, ":")
            End Select

            Return tmp_CodeList

        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Builds CodeListHash from the definition's code list rows. Each row names a list and a file
    ''' under the chain XML directory; the file is loaded and initialised before it is stored. The
    ''' first list that fails to initialise stops the loop and leaves the earlier lists in the hash.
    ''' A name listed twice makes Hashtable.Add throw, and the catch handles it.
    ''' </summary>
    Public Function setInitCodeList() As Boolean
        Dim tmp_CodeListDRary() As DataRow

        Try

            ' A fresh table is made on each call, so lists from a previous report are dropped.
            CodeListHash = New Hashtable
            PrintXml.getCodeListDataRowAry(tmp_CodeListDRary)

            Dim CodeListXml As clsCodeListXml

            For Each tmpDR As DataRow In tmp_CodeListDRary

                CodeListXml = New clsCodeListXml(System.IO.Path.Combine(info.DIR_CHAIN_XML, PrintXml.getCodeListFile(tmpDR)))
                If Not CodeListXml.initCodeList Then
                    ERR_MSG = CodeListXml.ERR_MSG
                    Return False
                End If
                CodeListHash.Add(PrintXml.getCodeList(tmpDR), CodeListXml)


            Next

            Return True
        Catch ex As Exception
            ERR_MSG = "取得失敗" & vbCrLf & ex.Message & vbCrLf & ex.StackTrace
            Return False
        End Try
    End Function

End Class
