' Imports a shipment file in CSV or fixed-length form and applies it to order data already in the
' database. The file's header and detail rows must match existing rows, which are then updated,
' while the pack-info rows under those headers are deleted and inserted again. Button1_Click runs
' DataInputProc, which validates the chosen file and calls DataInputMain. DataInputMain runs
' initProc, an optional fixed-length to CSV conversion, parsing into MemCsv, per-row checks,
' grouping into ParentDs, ChildDs and GrandchildDs, matching against the database in
' OrderDataCheck, and finally DBProcMain inside one transaction. The steps share member fields
' such as ixml, BaseDBE and ERR_MSG, and a step signals failure by returning False with the reason
' left in ERR_MSG. initProc must run first to create the tables and lists the later steps fill,
' and OrderDataCheck must swap the file's sequential indexes for the database's before any UPDATE
' or DELETE text is built from them.
Imports IT2InOutCtl
Imports IT2CommonLib
Imports IT2DBEngine

''' <summary>
''' Form that drives the whole import. Most of the working state it uses (strDataID, ixml, BaseDBE,
''' the DataSets, the definition file paths) is not declared in this file, so a change to one step
''' usually means checking which other steps read the same member.
''' </summary>
Public Class FrmV7ShipmentDataInputV2

    Inherits FrmV7InputBase

    'メンバ変数
    Private HeaderUpdateCount As Integer = 0
    ''' <summary>
    ''' Run counters, together with HeaderUpdateCount above: each is zeroed in initProc and raised
    ''' once per successful UPDATE or INSERT in the DB update region. ShowEndMessage reports all
    ''' four. The history records receive only InputRecordCount and the header and detail counts.
    ''' </summary>
    Private DetailUpdateCount As Integer = 0
    Private PackInfoUpdateCount As Integer = 0
    ''' <summary>
    ''' Number of input records. For fixed-length input FixFileToCSVDs sets it to the count of fixed
    ''' records; for CSV input initData copies the pre-counted non-blank line count, but only while
    ''' this is still zero.
    ''' </summary>
    Private InputRecordCount As Integer = 0
    ''' <summary>
    ''' DB column names of the header key and the detail key, filled from the definition in
    ''' SetCSV2DataSet. They decide when a new slip or detail starts, build the duplicate filters
    ''' and form the WHERE clauses used to find the existing rows.
    ''' </summary>
    Private searchParentColAry As New ArrayList
    Private searchChildColAry As New ArrayList
    ''' <summary>
    ''' Column names of the header index and the two detail index columns, read from the definition
    ''' in initInputDefineInfo. They first hold sequential numbers assigned in SetCSV2DataSet, and
    ''' OrderDataCheck later overwrites them with the indexes of the matching database rows.
    ''' </summary>
    Private PARENT_INDEX_COL As String = String.Empty
    Private CHILD_INDEX_COL As String = String.Empty
    Private CHILD_INDEX_CHILD_COL As String = String.Empty
    ''' <summary>
    ''' Pack-info table name and column names, looked up in initProc through scr.getExtraValue. The
    ''' pack rows in GrandchildDs are keyed by the header index, the detail index and their own
    ''' sequence in PACK_INFO_INDEX.
    ''' </summary>
    Private PACK_INFO_TABLE As String = String.Empty
    Private PACK_INFO_PARENT_INDEX As String = String.Empty
    Private PACK_INFO_CHILD_INDEX As String = String.Empty
    Private PACK_INFO_INDEX As String = String.Empty
    Private PACK_INFO_UP_DATE As String = String.Empty
    Private PACK_INFO_ADD_DATE As String = String.Empty
    ''' <summary>
    ''' DB header indexes of every slip that passed OrderDataCheck. DeletePackInfoProc removes all
    ''' pack rows under these indexes before the new ones are inserted. ObjectDispose sets it to
    ''' Nothing, so initProc must recreate it before the next run.
    ''' </summary>
    Private delHeaderIndexList As New ArrayList

    Public Sub New(ByRef paraInfo As IT2ShareInfo.clsShareInfo)
        MyBase.New(paraInfo)
        '初期化
        InitializeComponent()

        ' DataID is the key that DataInputProc passes on, and initInputDefineInfo and
        ' ConvertFIXToCSV use it to find the definition entry and its XML file names.
        DISPLAY_ID = "DISP_INOUTShipmentDataInputV2"
        DISPLAY_NAME = "FrmV7ShipmentDataInputV2"
        DataID = "SHI"
    End Sub

    ''' <summary>
    ''' OnLoadイベント
    ''' </summary>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Protected Overrides Sub OnLoad(ByVal e As System.EventArgs)
        Display()
    End Sub

    ''' <summary>
    ''' 実行ボタンが押された時の処理
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        '処理メイン
        DataInputProc()
    End Sub

    ''' <summary>
    ''' データ入力処理
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Overridable Function DataInputProc() As Boolean
        'IT2Runの制御状態にリセット
        NonDisp = True
        ' Both flags start True on each run and are set False only when the matching flag file
        ' exists in info.DIR_XML. StartProcDisp and EndProcDisp read them to pick the kind of
        ' progress display.
        NewDisp = True

        Try
            'キャンセル状態にリセット
            DataOutFlg = True
            '入力タイプをセット
            If RdoCsv.Checked = True Then
                ' InputType 1 means CSV and 2 means fixed-length. DataInputMain converts the file
                ' only for 2, and initInputDefineInfo picks the user XML by the same number. If no
                ' radio button is checked, the value from the previous run is kept.
                InputType = 1
            ElseIf RdoFix.Checked = True Then
                InputType = 2
            ElseIf RdoXml.Checked = True Then
                ' XML input is refused with a message but returns True, so a caller sees this the
                ' same as success even though nothing was imported.
                MsgBox("ＸＭＬファイルは処理できません", MsgBoxStyle.Exclamation, Me.Text)
                Return True
            End If
            '入力ファイルのチェック
            If txtInFile.Text = String.Empty Then
                MsgBox("入力ファイルパスが入力されていません", MsgBoxStyle.Exclamation, Me.Text)
                Return False
            ElseIf IO.Directory.Exists(txtInFile.Text) = True Then
                MsgBox("指定したファイル名はディレクトリとして存在します", MsgBoxStyle.Exclamation, Me.Text)
                Return False
            ElseIf IO.File.Exists(txtInFile.Text) = False Then
                MsgBox("指定したファイルは存在しません", MsgBoxStyle.Exclamation, Me.Text)
                Return False
            Else
                ' A zero-byte file is rejected here, so the reading loops later on never start
                ' with a completely empty file.
                Dim FI As New System.IO.FileInfo(txtInFile.Text)
                If FI.Length = 0 Then
                    MsgBox("指定されたファイルは０バイトファイルです", MsgBoxStyle.Exclamation, Me.Text)
                    Return False
                End If
                Try
                    Dim objIOFile As System.IO.FileStream
                    ' Opening for read and write and closing at once is only a probe. Any
                    ' exception, whether a sharing violation or a read-only file, is reported as
                    ' "in use by another process" and stops the run.
                    objIOFile = IO.File.Open(txtInFile.Text.Trim, IO.FileMode.Open, IO.FileAccess.ReadWrite)
                    objIOFile.Close()
                Catch ex As Exception
                    MsgBox("指定したファイルは別プロセスで使用中のため処理を行えません" & vbCrLf & "ファイルを閉じてから実行してください", MsgBoxStyle.Exclamation, Me.Text)
                    Return False
                End Try
            End If

            '開始履歴
            Me.Enabled = False
            ' The form stays disabled for the whole import and is enabled again only in the
            ' Finally block, so a second click cannot start an overlapping run.
            info.setProcHistory(Me.Text, Me.Text & "処理開始", 0)

            '新描画プロセスの起動状態をチェック
            If IO.File.Exists(info.DIR_XML & NonDisplayFile) = True Then NonDisp = False
            If IO.File.Exists(info.DIR_XML & NewDisplayFile) = True Then NewDisp = False

            '処理開始表示
            StartProcDisp()
            'データ入力処理実行処理
            If DataInputMain(DataID, InputType, txtInFile.Text) = False Then
                ' A False result means ERR_MSG already holds the reason, or nothing when a step
                ' failed silently. The message box is shown only for a non-empty message, but the
                ' error history and the process history are written in both cases.
                EndProcDisp()
                If ERR_MSG <> String.Empty Then
                    MsgBox(ERR_MSG, MsgBoxStyle.Exclamation, scr.getMyTitle)
                End If
                RecInOutErrorHistory(ERR_MSG)
                info.setProcHistory(Me.Text, Me.Text & "処理異常終了", 0)
                Return False
            End If
            ' Success path: the progress display is closed before the history is written and the
            ' summary is shown. DoEvents and Activate bring this form back to the front after the
            ' display closes.
            EndProcDisp() '実行中を閉じる
            RecInOutHistory() '実行履歴の書込み
            info.setProcHistory(Me.Text, Me.Text & "処理正常終了", 0)
            System.Windows.Forms.Application.DoEvents()
            Me.Activate()
            '終了メッセージ処理
            ShowEndMessage()

            Return True
        Catch exClass As IT2InOutException
            ' Exceptions end here without calling RecInOutErrorHistory or the "abnormal end"
            ' process history, so only the False path leaves an error record.
            EndProcDisp()
            System.Windows.Forms.Application.DoEvents()
            Me.Activate()
            MsgBox(exClass.Message, MsgBoxStyle.Exclamation, Me.Text)
            '実行失敗終了

            Return False
        Catch ex As Exception
            EndProcDisp()
            System.Windows.Forms.Application.DoEvents()
            Me.Activate()
            ' Exceptions from DataInputMain arrive here already wrapped with the step name,
            ' message and stack trace, so this box can show several nested traces.
            MsgBox("ファイル入力処理にてエラーが発生しました" & vbCrLf & ex.Message & vbCrLf & ex.StackTrace, _
                   MsgBoxStyle.Critical, Me.Text)
            '異常終了
            Return False
        Finally
            ' Finally runs after every return above, so EndProcDisp can run twice. That is
            ' harmless: the second call finds Disp already Nothing, or deletes a run file that is
            ' gone, which File.Delete allows.
            Me.Enabled = True
            '実行中を閉じる
            EndProcDisp()
        End Try
    End Function

    ''' <summary>
    ''' 新描画プロセス表示処理（処理開始）
    ''' </summary>
    ''' <remarks>新描画プロセスに開始を通知する</remarks>
    Public Sub StartProcDisp()
        '表示OFFの場合は抜ける
        If NonDisp = False Then Exit Sub
        ' External display: an empty run file in the work folder tells the external process that
        ' an import is running, and the process is started with argument "1". Both steps swallow
        ' errors, so a missing program never stops the import.
        If NewDisp = False Then
            Try
                createRunFile(info.DIR_WK & RunInOut)
                Dim p As Process = Process.Start(info.DIR_BIN_NEW & NewDispExe, "1")
            Catch ex As Exception
            End Try
        Else
            '無条件でいくとV6表示に影響が出そうなのでチェック
            Disp = New clsThreadDisplay
            ' In-process display: a new clsThreadDisplay is created each run and released again in
            ' EndProcDisp.
            Disp.DisplayStartProc()
        End If

    End Sub

    ''' <summary>
    ''' 新描画プロセス表示処理（処理終了）
    ''' </summary>
    ''' <remarks>新描画プロセスに終了を通知する</remarks>
    Public Sub EndProcDisp()
        Try
            ' Mirrors StartProcDisp with the same flags. Deleting the run file is how the external
            ' process learns the import has ended; every error is swallowed so that closing the
            ' display can never turn a result into a failure.
            If NonDisp = False Then Exit Sub
            If NewDisp = False Then
                '削除
                IO.File.Delete(info.DIR_WK & RunInOut)
            Else

                If IsNothing(Disp) = False Then
                    Disp.DisplayEndProc()
                End If
                ' Cleared so that a repeated EndProcDisp call skips DisplayEndProc.
                Disp = Nothing
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Runフラグファイルを更新する
    ''' </summary>
    ''' <param name="FilePath">更新対象ファイルのフルパス</param>
    ''' <remarks></remarks>
    Private Sub createRunFile(ByVal FilePath As String)

        Try
            ' File.Create makes a new file or truncates an existing one to zero bytes; only the
            ' file's existence matters, and Using closes it at once. Errors are ignored.
            Using fs As System.IO.FileStream = IO.File.Create(FilePath)
                fs.Close()
            End Using
        Catch ex As Exception
        End Try

    End Sub


    ''' <summary>
    ''' エラーメッセージ
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property ERR_MSG() As String
        Get
            ' Backed by strErrMsg. Steps both replace and append to it, for example
            ' checkMemCsvInputData appends one line per collected error and DataInputMain prefixes
            ' a conversion message, so initProc clears it at the start of each run.
            Return strErrMsg
        End Get
        Set(ByVal Value As String)
            strErrMsg = Value
        End Set
    End Property

    ''' <summary>
    ''' ファイル入力制御メイン処理
    ''' </summary>
    ''' <param name="DataID"></param>
    ''' <param name="InputType"></param>
    ''' <param name="strFile"></param>
    ''' <returns></returns>
    ''' <remarks>各処理を呼び出す制御部分</remarks>
    Private Function DataInputMain(ByVal DataID As String, ByVal InputType As Integer, ByVal strFile As String) As Boolean
        Try

            ' Stored in members because every later step reads strDataID, intInputType and
            ' strInputFile instead of taking parameters.
            strDataID = DataID
            intInputType = InputType
            strInputFile = strFile

            '共通初期処理
            initProc()

            ' Fixed-length input is first rewritten as a CSV file in the work folder, and
            ' strInputFile then points at that file. Every later step, the record count and the
            ' history entry therefore use the converted file, not the one the user chose.
            If intInputType = 2 Then
                strInputFile = ConvertFIXToCSV()
                If strInputFile = String.Empty Then
                    ' The conversion leaves its own reason in ERR_MSG; this general notice is put
                    ' in front of it.
                    ERR_MSG = "データ構成に不備があるため、入力処理は中止しました。" & vbCrLf & ERR_MSG
                    Return False
                End If
            End If

            'ファイル⇒メモリテーブル
            If InputFile2MemCsv() = False Then Return False

            'チェック⇒メモリテーブル（必須/項目属性/制限/コードリストXML）
            If checkMemCsvInputData() = False Then Return False

            'メモリテーブル⇒データテーブル
            If SetCSV2DataSet() = False Then Return False

            '発注データチェック
            If OrderDataCheck() = False Then Return False

            'データ⇒DB
            If DBProcMain() = False Then Return False

            '必要ないオブジェクトを開放する
            ObjectDispose()

            ' ObjectDispose runs only on this success path. After a failure the tables stay until
            ' initProc replaces them on the next run.
            Return True

        Catch ex As Exception
            Throw New Exception("ファイル入力処理にて例外エラー" & vbCrLf & ex.Message & vbCrLf & ex.StackTrace)
        End Try
    End Function

#Region "「初期処理部」"
    ''' <summary>
    ''' 共通初期処理
    ''' </summary>
    ''' <remarks>メンバ変数初期化</remarks>
    Private Sub initProc()
        ' Resets per-run state: counters go to zero, and every table, DataSet and list the later
        ' steps fill is created new. SetFixDsInfo and SetCSVDsInfo add columns to these tables, so
        ' they must be fresh each run or the second run would hit duplicate column names.
        Try
            'メンバー変数に値をセット
            DBEctl = info.DBECTL
            HistoryObj = info.HISTORY_OBJECT
            strChainCode = info.CHAIN_CODE
            strUserCode = info.USER_CODE
            strXmlDir = info.DIR_CHAIN_XML
            strWKDir = info.DIR_WK
            ERR_MSG = String.Empty
            FixDataAryLst = New ArrayList
            mustArray = New ArrayList
            InputRecordCount = 0
            HeaderUpdateCount = 0
            DetailUpdateCount = 0
            PackInfoUpdateCount = 0
            dtRecInfo = New DataTable
            dtRecDetail = New DataTable
            csvInfoHash = New Hashtable
            dtCsvColInfo = New DataTable
            dsConvertFix = New DataSet
            dtCompCSV = New DataTable
            ParentDs = New DataSet
            ChildDs = New DataSet
            GrandchildDs = New DataSet

            'Xmlファイル定義変数取得
            PACK_INFO_TABLE = scr.getExtraValue(c_PACK_INFO_TABLE_NAME)
            PACK_INFO_PARENT_INDEX = scr.getExtraValue(c_PACK_INFO_PARENT_INDEX)
            PACK_INFO_CHILD_INDEX = scr.getExtraValue(c_PACK_INFO_CHILD_INDEX)
            PACK_INFO_INDEX = scr.getExtraValue(c_PACK_INFO_INDEX)
            PACK_INFO_UP_DATE = scr.getExtraValue(c_PACK_INFO_UP_DATE)
            PACK_INFO_ADD_DATE = scr.getExtraValue(c_PACK_INFO_ADD_DATE)
            delHeaderIndexList = New ArrayList

        Catch ex As Exception
            Throw New Exception(ex.Message & vbCrLf & ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' 必要ないオブジェクトを開放する
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub ObjectDispose()
        ' Drops the references to the run's tables and lists and forces a garbage collection.
        ' Because delHeaderIndexList and the tables become Nothing, no step may run again before
        ' initProc.
        Try
            dtRecInfo = Nothing
            dtRecDetail = Nothing
            csvInfoHash = Nothing
            dtCsvColInfo = Nothing
            dsConvertFix = Nothing
            dtCompCSV = Nothing
            ParentDs = Nothing
            ChildDs = Nothing
            GrandchildDs = Nothing
            FixDataAryLst = Nothing
            mustArray = Nothing
            delHeaderIndexList = Nothing
            System.GC.Collect()
        Catch ex As Exception
            Throw New Exception(ex.Message & vbCrLf & ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' 出荷入力XMLの入会情報DS内容を連想配列に値をセットする
    ''' </summary>
    ''' <param name="ixmlInfoDs">入力定義XMLを読込んだDataSet</param>
    ''' <param name="csvHash">存在するCSVNOのHashtable</param>
    ''' <returns>制御結果(TRUE-成功/FALSE-失敗)</returns>
    ''' <remarks>XMLファイルに定義されている使用CSV項目毎に、入力on/off情報を取得する</remarks>
    Private Function GetUseCSVRecordInfo(ByVal ixmlInfoDs As DataSet, ByRef csvHash As Hashtable) As Boolean
        ' Builds a map from record number (REC_NO) to its USED value from the record-usage table
        ' of a definition DataSet. A duplicate REC_NO makes Hashtable.Add throw, and a missing
        ' table fails on Select; the Catch turns both into False.
        Try
            Dim intUsed As Integer = 0
            Dim intRecNo As Integer = 0
            Dim strCsvName As String = String.Empty

            'CSVレコード情報データセット
            Dim drResultUsed() As DataRow = ixmlInfoDs.Tables(c_CSV_RECORD_USED).Select()
            If IsNothing(drResultUsed) Then
                Return False
            End If
            For i As Integer = 0 To drResultUsed.Length - 1 'レコード数分ループ
                'CSV NO
                intRecNo = GetIntegerItem(drResultUsed(i).Item("REC_NO"))
                'USED value
                intUsed = GetIntegerItem(drResultUsed(i).Item(c_USED))
                '結果をHashtableに追加
                csvHash.Add(intRecNo, intUsed)
            Next

            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

#End Region
#Region "「ファイル⇒メモリＤＢ（ＤｕｍｍｙDataTable）」部"
    ''' <summary>
    ''' ファイル⇒メモリＣＳＶ
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function InputFile2MemCsv() As Boolean
        ' Three steps in order: load the definitions and start the parent DB engine, create the
        ' empty target DataSets and count the input lines, then parse the file into MemCsv.
        Try
            '定義情報を取得するメソッドを呼び出す
            If initInputDefineInfo(1, intInputType) = False Then Return False
            'XMLから読み込まれた各情報を元にフラットファイルをCSV配列に変換する
            If initData() = False Then Return False
            '入力ファイルのデータをメモリテーブルに書き込む
            If InputFlat2MemCsv() = False Then Return False

            Return True

        Catch ex As Exception
            Throw New Exception("入力ファイルデータ変換処理にて例外エラー" & vbCrLf & ex.Message & vbCrLf & ex.StackTrace)
        End Try

    End Function

    ''' <summary>
    ''' 取り込み処理に必要なXMLファイル定義情報を設定する
    ''' </summary>
    ''' <param name="ProcType">処理区分(1-取込処理/2-出力処理)</param>
    ''' <param name="FileType">入力ファイルタイプ(1-標準XML/2-FIXユーザXML/3-CSVユーザXML)</param>
    ''' <returns>制御結果(TRUE-成功/FALSE-失敗)</returns>
    ''' <remarks>フラットファイルをＣＳＶ配列に変換する</remarks>
    Private Function initInputDefineInfo(ByVal ProcType As Integer, ByVal FileType As Integer) As Boolean
        ' Resolves the default, user CSV and user fixed definition files for strDataID, copies the
        ' default onto any user file that is missing, and loads the definition chosen by FileType
        ' into Xmlds and ixml. It then starts the parent DB engine, loads the limit lists and
        ' reads the key, relation, date and copy settings that the later steps use.
        Try
            'XML定義データセット取得
            Dim drINOUT As DataRow = Nothing
            IOxml = Nothing
            IOxml = New clsInOutXml
            IOxml.initReadXml(strXmlDir)
            IOxml.getInOutDefineDr(drINOUT, strDataID, ProcType, 1)
            'ファイル名取得
            XmlDefaultFile = IOxml.getDataDefFile(drINOUT)
            XmlUserFile = IOxml.getDataUsrFile(drINOUT)
            XmlUserFixedFile = IOxml.getDataUsrFixFile(drINOUT)
            XmlDefaultFile = IO.Path.Combine(strXmlDir, XmlDefaultFile)
            If XmlUserFile <> String.Empty Then XmlUserFile = IO.Path.Combine(strXmlDir, XmlUserFile)
            If XmlUserFixedFile <> String.Empty Then XmlUserFixedFile = IO.Path.Combine(strXmlDir, XmlUserFixedFile)
            '取込処理要求の場合、ユーザXMLが存在しない場合は標準XMLから作成する
            If ProcType > 0 Then
                If XmlUserFile <> String.Empty Then
                    If IO.File.Exists(XmlUserFile) = False Then
                        IO.File.Copy(XmlDefaultFile, XmlUserFile)
                    End If
                End If
                If XmlUserFixedFile <> String.Empty Then
                    If IO.File.Exists(XmlUserFixedFile) = False Then
                        IO.File.Copy(XmlDefaultFile, XmlUserFixedFile)
                    End If
                End If
            End If
            'XML定義ファイル読込
            Xmlds = New DataSet()


            ' FileType is the input type: 1 reads the user CSV definition, 2 the user fixed
            ' definition, and any other value the default definition.
            Select Case FileType
                Case 1
                    ixml = New clsInputXml(XmlUserFile)
                    Xmlds.ReadXml(XmlUserFile)
                Case 2
                    ixml = New clsInputXml(XmlUserFixedFile)
                    Xmlds.ReadXml(XmlUserFixedFile)
                Case Else
                    ixml = New clsInputXml(XmlDefaultFile)
                    Xmlds.ReadXml(XmlDefaultFile)
            End Select

            If ixml.initInputXml = False Then
                ERR_MSG = "入力定義情報がありませんでした" & vbCrLf & XmlDefaultFile
                Return False
            End If
            strParentDBEName = ixml.getParentDBEngine

            If strParentDBEName = String.Empty Then
                ERR_MSG = "入力定義情報が正しくないため、処理が行えません" & "[ParentDBEngine]"
                Return False
            End If

            ' The engine is started here but not stopped in this method. It has to stay running
            ' for OrderDataCheck's SELECTs and DBProcMain's transaction.
            BaseDBE = DBEctl.getEngine(strParentDBEName)
            If BaseDBE.engineStatus = False Then
                If BaseDBE.engineStart(True) = False Then
                    ERR_MSG = "入力定義情報が正しくないため、処理が行えません" & "[ParentDBEngine]" & vbCrLf & BaseDBE.ERR_MSG
                    Return False
                End If
            End If

            'DB以外の必須チェックリストの取得
            MustCheckAryLst = ixml.getMustCsvNo()
            '制限チェックCSVNo取得
            LimitCheckAryLst = ixml.getLimitCsvNo()

            '入力項目の制限情報のアレイを取得
            setItemLimitData()

            ' ItemInfoDrAry, the item rows fetched with argument 99, drives both AttributeCheck
            ' and the column mapping loop in SetCSV2DataSet.
            If ixml.getColumnDataRowArray(ItemInfoDrAry, 99) = False Then
                ERR_MSG = "ITEMの設定情報の取得に失敗しました"
                Return False
            End If
            ' リレーション設定などの取得
            ixml.getRelation(RelationAryLst, RelationChildHash)

            '親テーブルインデックス・明細テーブルインデックス
            PARENT_INDEX_COL = ixml.getParentKey
            CHILD_INDEX_COL = ixml.getChildSEQcol
            CHILD_INDEX_CHILD_COL = ixml.getChildSEQChildCol

            '日付セットあり時の更新対象一覧を取得
            ParentDateColAry = New ArrayList
            ixml.getParentTableUpDate(ParentDateColAry)
            ChildDateColAry = New ArrayList
            ixml.getChildTableUpDate(ChildDateColAry)

            'DBCopy情報取得（0-親テーブル用）
            ixml.getDBColumnCopyList(DBColumnCopyDrAry, 0)
            ixml.getDBColumnCopyList(DBColumnCopyChildDrAry, 1)

            ' Chain and user code column names for the header, detail and pack tables, looked up
            ' from the engine per table. OrderDataCheck uses them in WHERE clauses and to copy the
            ' database's codes into the rows about to be written.
            HEADER_CHAIN_COL = BaseDBE.getChainCodeDBColumn(ixml.getParentTable())
            HEADER_USER_COL = BaseDBE.getUserCodeDBColumn(ixml.getParentTable())

            DETAIL_CHAIN_COL = BaseDBE.getChainCodeDBColumn(ixml.getChildTable())
            DETAIL_USER_COL = BaseDBE.getUserCodeDBColumn(ixml.getChildTable())

            PACK_CHAIN_COL = BaseDBE.getChainCodeDBColumn(PACK_INFO_TABLE)
            PACK_USER_COL = BaseDBE.getUserCodeDBColumn(PACK_INFO_TABLE)

            Return True
        Catch exc As IT2InOutSystemException
            Throw New Exception("システムエラー" & vbCrLf & exc.Message & vbCrLf & vbCrLf & exc.InnerException.Message & vbCrLf & exc.InnerException.StackTrace)
        Catch ex As Exception
            Throw New Exception("想定外エラー：[initInputProc]:" & vbCrLf & ex.Message & vbCrLf & ex.StackTrace)
        End Try
    End Function

    ''' <summary>
    ''' 制限情報設定
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function setItemLimitData() As Boolean
        ' Order matters: setGroupDBDataset loads each DB group's rows into ItemLimitDBDsHash, and
        ' getLimitKey reads that cache for type-1 limits and then clears it.
        Try

            If setGroupDBDataset() = False Then Return False
            If getLimitKey() = False Then Return False
            Return True
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' 制限DBテーブルのデータセット作成し、ハッシュに保存
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function setGroupDBDataset() As Boolean
        ' For each DB group in the definition, this finds its engine, starts it if needed, builds
        ' a SELECT from the group's SQL id (optionally filtered to the current chain code), runs
        ' it and caches the resulting DataSet under the group name. A missing engine, failed
        ' start, failed build or failed query throws IT2InOutException.
        Try
            Dim DBEngine As clsBaseEngine
            Dim DR, DrAry() As DataRow
            Dim strTmpKey As String
            Dim htChainWhere As New IT2EXHashTable()
            Dim htUserWhere As New IT2EXHashTable()
            Dim sqlStr As String
            Dim ds As New DataSet
            Dim blnTransFlg As Boolean = True

            ItemLimitDBDsHash = New Hashtable

            If ixml.getLimitDBGroupAry(DrAry) = False Then Return False

            For i As Integer = 0 To DrAry.Length - 1

                'DBGroup名に対応したエンジン名をセット
                DBEngine = DBEctl.getEngine(ixml.getLimitDBEngine(DrAry(i)))

                'エンジンがなければエラー
                If IsNothing(DBEngine) = True Then
                    Throw New IT2InOutException(ixml.getLimitDBEngine(DrAry(i)) & "のDBエンジンがDBエンジンコントロールに設定されていません")
                End If

                'エンジンスタート
                If DBEngine.engineStatus = False Then
                    If DBEngine.engineStart(True) = False Then
                        Throw New IT2InOutException(DBEngine.ERR_MSG)
                    End If
                    ' True only when this method started the engine itself, so it stops only
                    ' engines it started and leaves a running engine, such as the base engine,
                    ' untouched.
                    blnTransFlg = True
                Else
                    blnTransFlg = False
                End If

                'SELECT文生成
                DR = Nothing
                If DBEngine.makeDataRowSelect(DR, ixml.getLimitDBSQLID(DrAry(i))) = False Then
                    Throw New IT2InOutException(DBEngine.ERR_MSG)
                End If
                If IsNothing(DR) = True Then Throw New IT2InOutException(DBEngine.ERR_MSG)

                Dim strSqlEd As New IT2DBEngine.clsSqlXml
                Dim cSqlEd As New IT2DBEngine.clsSQLEdit

                'テーブル名を取得
                strTmpKey = strSqlEd.getTableName(DR)

                'チェーンをセット
                htChainWhere = New IT2EXHashTable()
                ' The chain filter is added only when the group asks for it. htUserWhere is never
                ' filled, so a group that requests only the user filter gets the three-argument
                ' SELECT with no conditions.
                If ixml.getLimitChainWhere(DrAry(i)) = True Then htChainWhere.Add(DBEngine.getChainCodeDBColumn(strTmpKey), strChainCode)

                'SQL文生成
                If ixml.getLimitChainWhere(DrAry(i)) = True Or ixml.getLimitUserWhere(DrAry(i)) = True Then
                    sqlStr = cSqlEd.makeSQLSelect(DR, htChainWhere, htUserWhere, "")
                Else
                    sqlStr = cSqlEd.makeSQLSelect(DR, "")
                End If
                DR = Nothing
                If sqlStr = String.Empty Then
                    If blnTransFlg = True Then
                        DBEngine.engineStop()
                    End If
                    Throw New IT2InOutException(DBEngine.ERR_MSG)
                End If

                'SELECT実行

                If DBEngine.getDataDataSet(ds, strTmpKey, sqlStr) = False Then
                    ' The engine is stopped before throwing when this method started it, so a
                    ' failed query does not leave the engine running.
                    If blnTransFlg = True Then DBEngine.engineStop()
                    Throw New IT2InOutException(DBEngine.ERR_MSG)
                End If

                'ハッシュセット
                ItemLimitDBDsHash.Add(ixml.getLimitGroupName(DrAry(i)), ds)
                ds = Nothing

                'エンジンがスタートさせていればストップ
                If blnTransFlg = True Then
                    DBEngine.engineStop()
                End If

            Next

            'ローカル変数の破棄
            ds = Nothing

            Return True
        Catch exc As Exception
            Throw exc
        End Try
    End Function
    '項目毎の入力制限をISAMから読み込みノードリストに保存する

    Private Function getLimitKey() As Boolean
        ' Builds ItemLimitHash: each limit key maps to an ArrayList of allowed values. Type 0 adds
        ' the single fixed value, type 1 adds every value of the configured column from the cached
        ' group DataSet's first table, and type 2 adds the code list of one node in a code-list
        ' XML file. A type outside 0 to 2 stores an empty list.
        Try
            Dim DrAry() As DataRow
            Dim strTmpKey As String
            Dim intTmpType As Integer
            Dim al As New ArrayList
            Dim strTmpXml, strTmpNode As String
            Dim cXmlCode As clsCodeListXml
            Dim TmpAryCode() As Object

            If ixml.getLimitList(DrAry) = False Then Return False

            ItemLimitHash = New Hashtable

            For i As Integer = 0 To DrAry.Length - 1
                al = New ArrayList
                '制限キー名セット
                strTmpKey = ixml.getLimitKey(DrAry(i))
                '制限タイプセット
                intTmpType = ixml.getLimitType(DrAry(i))

                ' A limit key may appear only once in the definition; a second entry stops the
                ' import instead of silently replacing the first list.
                If ItemLimitHash.Contains(strTmpKey) = True Then
                    Throw New IT2InOutException("ItemLimitのキーが重複して設定されています")
                End If
                Select Case intTmpType
                    Case 0
                        '固定値の場合
                        al.Add(ixml.getLimitFixedValue(DrAry(i)))
                    Case 1
                        'Dbﾃｰﾌﾞﾙの場合
                        Dim strDBGroup As String = ixml.getLimitDBGroup(DrAry(i))
                        Dim strDBColumn As String = ixml.getLimitDBColumn(DrAry(i))
                        If ItemLimitDBDsHash.Contains(strDBGroup) = True Then
                            '先読みしているデータセットを抽出
                            Dim DrDBAry() As DataRow = CType(ItemLimitDBDsHash(strDBGroup), DataSet).Tables(0).Select("")
                            For DrCnt As Integer = 0 To DrDBAry.Length - 1
                                al.Add(DrDBAry(DrCnt).Item(strDBColumn))
                            Next
                        Else
                            '該当する項目名がない場合
                            Throw New IT2InOutException("ItemLimitに使用していないDBグループ名が使用されています")
                        End If

                    Case 2
                        'Xmlﾌｧｲﾙの場合
                        strTmpXml = ixml.getLimitXmlFile(DrAry(i))
                        strTmpNode = ixml.getLimitXmlKey(DrAry(i))
                        cXmlCode = New clsCodeListXml(IO.Path.Combine(strXmlDir, strTmpXml))
                        If cXmlCode.initCodeList() = False Then
                            Throw New IT2InOutException(cXmlCode.ERR_MSG)
                        End If
                        TmpAryCode = cXmlCode.getCodeList(strTmpNode, False)
                        al.AddRange(TmpAryCode)
                        cXmlCode = Nothing
                End Select
                'ITEMリミットにセット
                ItemLimitHash.Add(strTmpKey, al)
            Next
            '制限チェックリストの破棄
            ItemLimitDBDsHash = Nothing
        Catch exc As Exception
            Throw exc
        End Try
        Return True
    End Function

    ''' <summary>
    ''' 初期処理
    ''' </summary>
    ''' <returns>制御結果(TRUE-成功/FALSE-失敗)</returns>
    ''' <remarks>メンバ変数初期化</remarks>
    Private Function initData() As Boolean
        ' Creates empty DataSets shaped like the header, detail and pack tables via
        ' getNullDataset; SetCSV2DataSet adds rows to them. The error DataSets are schema-only
        ' clones of the header and detail sets.
        Try

            '新しい実データテーブル生成(ParentDs:差分登録／InsertDs:様常登録)
            ParentDs = New DataSet
            If BaseDBE.getNullDataset(ParentDs, ixml.getParentTable, ixml.getParentKey) = False Then
                ERR_MSG = "DBエンジンエラー:" & BaseDBE.ERR_MSG
                Return False
            End If
            'エラーレコード出力用
            ParentErrDs = New DataSet
            ParentErrDs = ParentDs.Clone

            '新しい実データテーブル生成(ChildDs:差分登録)
            ChildDs = New DataSet
            If BaseDBE.getNullDataset(ChildDs, ixml.getChildTable, ixml.getChildKey) = False Then
                ERR_MSG = "DBエンジンエラー:" & BaseDBE.ERR_MSG
                Return False
            End If
            'エラーレコード出力用
            ChildErrDs = New DataSet
            ChildErrDs = ChildDs.Clone
            '新しい実データテーブル生成(GrandchildDs:差分登録)
            GrandchildDs = New DataSet
            If BaseDBE.getNullDataset(GrandchildDs, PACK_INFO_TABLE, PACK_INFO_INDEX) = False Then
                ERR_MSG = "DBエンジンエラー:" & BaseDBE.ERR_MSG
                Return False
            End If
            '入力行とエラー行のデータを格納するデータセット設定
            ErrAryLst = New ArrayList
            '入力データ数を事前に取得する

            InsertCSVCount = 0
            ' InsertCSVCount is reset just above because SetInsertCSVCount only adds to it. For
            ' fixed-length input InputRecordCount was already set from the fixed records, so this
            ' count of converted CSV lines does not replace it.
            SetInsertCSVCount()
            If InputRecordCount = 0 Then
                InputRecordCount = InsertCSVCount
            End If
            Return True

        Catch ex As Exception
            Throw New Exception("想定外エラー：[initInputProc]:" & vbCrLf & ex.Message & vbCrLf & ex.StackTrace)
        End Try
    End Function

    ''' <summary>
    ''' ディスク⇒フラットファイルデータ配列
    ''' </summary>
    ''' <returns>制御結果(TRUE-成功/FALSE-失敗)</returns>
    ''' <remarks>フラットファイルをＣＳＶ配列に変換する</remarks>
    Private Function InputFlat2MemCsv(Optional ByVal DataInFileType As Integer = 0) As Boolean
        ' Reads strInputFile line by line into MemCsv, one String array per non-blank line. Every
        ' line must have exactly ixml.getCsvInfoLength fields. The user definition is loaded again
        ' first and replaces ixml, so the later checks use the user CSV or fixed definition that
        ' matches the input type.
        Dim SR As IO.StreamReader = Nothing

        Try
            ' The user definition is recreated from the default if it vanished since
            ' initInputDefineInfo.
            If IO.File.Exists(XmlUserFile) = False Then
                IO.File.Copy(XmlDefaultFile, XmlUserFile)
            End If
            Dim ixmlTmp As clsInputXml = New clsInputXml(XmlUserFile)

            If intInputType = 2 Then
                ixmlTmp = Nothing
                ixmlTmp = New clsInputXml(XmlUserFixedFile)
            End If
            If ixmlTmp.initInputXml = True Then
                ixml = ixmlTmp
            Else
                ERR_MSG = "ユーザ定義の入力定義情報がありませんでした" & vbCrLf & XmlDefaultFile
                Return False
            End If

            MemCsv = New ArrayList
            'データ数カウント初期化
            inputDataCount = 0

            SR = New IO.StreamReader(strInputFile, System.Text.Encoding.GetEncoding(ENCODE))
            Do
                Dim strLine As String = ""
                Dim strValueAry(0) As String
                strLine = SR.ReadLine()

                If Trim(strLine) <> String.Empty Then
                    'データ件数カウント
                    inputDataCount += 1
                    'CSV項目切り分け
                    If CSV2StrAry(strLine, strValueAry) = False Then
                        ERR_MSG = inputDataCount.ToString & "行目処理にて、想定外エラーが発生しました。[CSV分割エラー]"
                        Return False
                    End If

                    ' Both directions are errors. With 10 defined items, a line split into 9
                    ' fields fails as "too few" and one with 11 as "too many", so a stray comma in
                    ' unquoted text rejects the whole file.
                    If strValueAry.Length < ixml.getCsvInfoLength Then
                        ERR_MSG = inputDataCount.ToString & "行目のデータは項目数が足りません。データ項目数=" & CStr(ixml.getCsvInfoLength()) & "個　入力ファイルデータ項目数=" & CStr(strValueAry.Length) & "個"
                        Return False
                    End If
                    If strValueAry.Length > ixml.getCsvInfoLength Then
                        ERR_MSG = inputDataCount.ToString & "行目のデータは項目数が多すぎます。データ項目数=" & CStr(ixml.getCsvInfoLength()) & "個　入力ファイルデータ項目数=" & CStr(strValueAry.Length) & "個"
                        Return False
                    End If
                    'メモリテーブル格納
                    MemCsv.Add(strValueAry)
                End If

            Loop Until SR.Peek() < 0
            ' The reader is closed again in Finally. A second Close on a StreamReader is allowed,
            ' and a reader that was never opened fails inside the inner Try, which is ignored.
            SR.Close()

            Return True
        Catch exClass As IT2InOutSystemException
            Throw New Exception("システムエラー" & vbCrLf & exClass.Message & vbCrLf & vbCrLf & exClass.InnerException.Message & vbCrLf & exClass.InnerException.StackTrace)
        Catch exFile As IT2InOutException
            Throw exFile
        Catch ex As Exception
            Throw New Exception("想定外エラー：InputFlat2MemCsv:" & ex.Message & vbCrLf & ex.StackTrace)
        Finally
            Try
                SR.Close()
            Catch ex As Exception
            End Try
        End Try

    End Function
    ''' <summary>
    ''' 入力ファイルの件数を事前にカウントする
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function SetInsertCSVCount() As Integer
        ' Counts non-blank lines with the same Trim rule as InputFlat2MemCsv, so the count equals
        ' the number of rows MemCsv will hold. It adds to InsertCSVCount, which initData clears
        ' first.
        Dim SR As IO.StreamReader
        Dim strLine As String = ""

        Try
            SR = New IO.StreamReader(strInputFile, System.Text.Encoding.GetEncoding(ENCODE))
            Do
                strLine = SR.ReadLine()
                If Trim(strLine) <> String.Empty Then
                    'データ件数カウント
                    InsertCSVCount += 1
                End If
            Loop Until SR.Peek() < 0

        Catch ex As Exception
            Throw ex
        Finally
            SR.Close()
        End Try
    End Function
    ''' <summary>
    ''' CSV形式の文字列を分解して配列にして返す
    ''' </summary>
    ''' <param name="strLine">入力文字列</param>
    ''' <returns>Stringの文字列配列を返す</returns>
    ''' <remarks>制御結果(TRUE-成功/FALSE-失敗)</remarks>
    Friend Function CSV2StrAry(ByVal strLine As String, ByRef rtnStr() As String) As Boolean
        ' Splits one CSV line into rtnStr. Only when the line contains a quote next to a comma
        ' (after the first character) does it split on every comma and join back the pieces
        ' between an opening and a closing quote, dropping those quotes. Otherwise it is a plain
        ' split that keeps any quotes. Doubled quotes inside a field are not unescaped.
        Dim testar As New ArrayList
        Dim strChk As String
        Dim strVal As String = String.Empty
        Dim boCont As Boolean = False
        Dim arVal As New ArrayList
        ReDim rtnStr(0)

        If strLine.IndexOf(""",") > 0 Or strLine.IndexOf(",""") > 0 Then  '"ありデータを無条件で","で分解する
            ' Quoted path example: 1,"a,b",2 splits into 1 / "a / b" / 2. The piece "a opens a
            ' field, b" closes it, and the result is 1 / a,b / 2.
            testar.AddRange(strLine.Split(","c))

            If testar.Count = 0 Then
                Return False
            End If
            For vars As Integer = 0 To testar.Count - 1
                strChk = testar(vars)  '現在評価値
                If boCont = True Then
                    If Strings.Right(strChk, 1) = """" Then
                        strVal = strVal & "," & Mid(strChk, 1, strChk.Length - 1) '最後のダブルクオートをトリム
                        boCont = False
                        arVal.Add(strVal)
                    Else
                        strVal = strVal & "," & strChk
                    End If
                Else
                    If Strings.Left(strChk, 1) = """" Then
                        strVal = Mid(strChk, 2)
                        If Strings.Right(strVal, 1) = """" Then
                            ' A piece consisting only of two quotes leaves a single quote after
                            ' Mid; that is an empty quoted field and becomes an empty string.
                            If strVal.Length = 1 Then
                                strVal = ""
                            Else
                                strVal = Strings.Left(strVal, strVal.Length - 1)
                            End If
                            arVal.Add(strVal)
                        Else
                            '追加データがある時
                            boCont = True
                        End If
                    Else
                        arVal.Add(strChk)
                    End If
                End If
            Next

            ' A quote opened but never closed by the end of the line makes the whole line fail,
            ' and InputFlat2MemCsv reports a split error for it.
            If boCont = True Then
                Return False
            End If
            ' strVal is a String at this point, so its type only serves to make ToArray return a
            ' String array.
            rtnStr = arVal.ToArray(strVal.GetType)
        Else
            rtnStr = strLine.Split(","c)
        End If

        Return True

    End Function
#End Region

#Region "「チェック部」"
    ''' <summary>
    ''' One String array per non-blank data line, in file order, filled by InputFlat2MemCsv and read
    ''' by checkMemCsvInputData and SetCSV2DataSet.
    ''' </summary>
    Private MemCsv As ArrayList
    ''' <summary>
    ''' Zero-based MemCsv positions of lines that failed a check. Only its count is used, to decide
    ''' whether the whole file fails.
    ''' </summary>
    Private MemCsvErrNoList As ArrayList

    ''' <summary>
    ''' ＣＳＶ入力データチェック
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function checkMemCsvInputData() As Boolean
        ' Runs the must, limit and attribute checks on every line before failing, so one run
        ' reports all bad lines at once. The checks stop at the first failure for a given line,
        ' and each check appends its own messages to ErrAryLst.
        Dim strCsvLine As String()

        Try
            Dim cInChk As New clsV7InputProc(info)
            '変数宣言とメモリ解放
            MemCsvErrNoList = New ArrayList

            cInChk.strDataID = Me.strDataID

            If IsNothing(MemCsv) = True Then
                ERR_MSG = "入力されたファイルが正しくありません"
                Return False
            End If

            For i As Integer = 0 To MemCsv.Count - 1
                strCsvLine = CType(MemCsv.Item(i), String())

                ' Line numbers are passed one-based (i + 1) so that messages match the data line
                ' count used by InputFlat2MemCsv.
                If cInChk.MustItemCheck(ixml, MustCheckAryLst, strCsvLine, i + 1, ErrAryLst, intInputType) = False Then
                    MemCsvErrNoList.Add(i)
                ElseIf cInChk.LimitItemCheck(ixml, LimitCheckAryLst, ItemLimitHash, strCsvLine, i + 1, ErrAryLst, intInputType) = False Then
                    MemCsvErrNoList.Add(i)
                ElseIf cInChk.AttributeCheck(ixml, ItemInfoDrAry, strCsvLine, i + 1, ErrAryLst, intInputType) = False Then
                    MemCsvErrNoList.Add(i)
                End If

            Next

            If MemCsvErrNoList.Count > 0 Then
                ' Every collected message is appended to ERR_MSG, one per line, and DataInputProc
                ' shows them all in one box.
                For Each strItem As String In ErrAryLst
                    ERR_MSG = ERR_MSG & strItem & vbCrLf
                Next
                Return False
            End If

            Return True
        Catch ex As Exception
            Throw New Exception("checkMemCsvInputData:" & ex.Message & vbCrLf & ex.StackTrace)
        End Try
    End Function


#End Region
#Region "データセット⇒更新"
    ''' <summary>
    ''' Turns MemCsv lines into header, detail and pack rows. Consecutive lines with the same header
    ''' key share one header row, consecutive lines with the same detail key under it share one
    ''' detail row, and each line with any pack value adds a pack row. Header, detail and pack rows
    ''' get sequential indexes that OrderDataCheck later replaces with database values.
    ''' </summary>
    Private Function SetCSV2DataSet() As Boolean
        Dim drParent As DataRow = Nothing
        Dim drChild As DataRow = Nothing
        Dim drPack As DataRow = Nothing
        ' This local hides the member intInputType inside this method; here it holds each item's
        ' input type, where 1 means a fixed value from the definition rather than a file field.
        Dim intInputType As Integer = 0
        Dim intCsvNo As Integer = 0
        Dim strColName As String = String.Empty
        Dim intRelation As Integer = 0
        Dim strInKey As String = String.Empty
        Dim strTransKey As String = String.Empty

        Dim blnParentInsFlg As Boolean = False
        Dim blnChildInsFlg As Boolean = False
        Dim blnPackInsFlg As Boolean = False
        Dim intHeaderIndex As Integer = 0
        Dim intDetailIndex As Integer = 0
        Dim intPackIndex As Integer = 0
        Dim alOtherMustCol As New ArrayList
        Dim drByx As DataRow = Nothing
        Dim checkDetailKey As New IT2EXHashTable
        Dim checkDetailDrIdx As String = String.Empty

        Dim TmpKey_Y As String = String.Empty
        Dim TmpChiKey As String = String.Empty
        Dim tmpWhere As String = String.Empty
        'UPDATE日付初期化
        Dim intTmpDate As DateTime = Now


        Try
            ixml.getSearchDBColumn(searchParentColAry)
            ixml.getChildSearchDBColumn(searchChildColAry)
            ' checkDetailKey maps the DB column of each item named in the definition's must list
            ' to its item name. It is used below to require those columns on every pack row.
            alOtherMustCol = GetOtherMustInfo(Xmlds)

            For Each OtherMustInfo As String In alOtherMustCol
                ixml.getColumnDataRow(drByx, OtherMustInfo)
                checkDetailKey.Add(ixml.getInputDBColumn(drByx), OtherMustInfo)
            Next

            ' A new header, detail and pack row is built for every line, but each is added to its
            ' table only when the flags below say so, otherwise it is discarded.
            For Each arInStr() As String In MemCsv

                '新しい実データを生成
                drParent = ParentDs.Tables(0).NewRow
                drChild = ChildDs.Tables(0).NewRow
                drPack = GrandchildDs.Tables(0).NewRow

                For Each ItemDr As DataRow In ItemInfoDrAry

                    '入力タイプを取得
                    intInputType = ixml.getInputType(ItemDr)
                    Dim intUserUsed As Integer = ixml.getUserUsed(ItemDr)
                    intCsvNo = ixml.getCSVno(ItemDr)
                    strColName = ixml.getInputDBColumn(ItemDr)
                    'リレーション
                    intRelation = ixml.getInputDBRelation(ItemDr)
                    ' Items the user turned off are skipped, so their columns keep the new row's
                    ' defaults.
                    If intUserUsed = 0 Then GoTo NextLine

                    '固定値
                    If intInputType = 1 Then

                        ' The relation number picks the target row: 0 header, 1 detail, 2 pack.
                        ' Any other value drops the item.
                        Select Case intRelation
                            Case 0
                                drParent.Item(strColName) = ixml.getFixedValue(ItemDr)
                            Case 1
                                drChild.Item(strColName) = ixml.getFixedValue(ItemDr)
                            Case 2
                                drPack.Item(strColName) = ixml.getFixedValue(ItemDr)
                        End Select
                        GoTo NextLine
                    Else
                        Select Case intRelation
                            Case 0
                                ' CSV numbers are one-based, so CSV number 3 reads arInStr(2).
                                ' Detail values go through ixml.ZeroFill before being stored.
                                setDataItem(drParent, strColName, arInStr(intCsvNo - 1))
                            Case 1
                                setDataItem(drChild, strColName, ixml.ZeroFill(ItemDr, arInStr(intCsvNo - 1)))
                            Case 2
                                setDataItem(drPack, strColName, arInStr(intCsvNo - 1))
                                ' Any non-empty pack field on the line means the line carries pack
                                ' data and a pack row must be inserted.
                                If GetStringItem(arInStr(intCsvNo - 1)).Equals(String.Empty) = False Then blnPackInsFlg = True
                        End Select
                    End If

NextLine:
                Next
                ' オーダーコピー処理　ヘッダー
                If Not IsNothing(DBColumnCopyDrAry) Then
                    For i As Integer = 0 To DBColumnCopyDrAry.Length - 1
                        drParent.Item(ixml.getDBColumnCopyTo(DBColumnCopyDrAry(i))) = drParent.Item(ixml.getDBColumnCopyFrom(DBColumnCopyDrAry(i)))
                    Next
                End If
                ' オーダーコピー処理　ディテール
                If Not IsNothing(DBColumnCopyChildDrAry) Then
                    For i As Integer = 0 To DBColumnCopyChildDrAry.Length - 1
                        drChild.Item(ixml.getDBColumnCopyTo(DBColumnCopyChildDrAry(i))) = drChild.Item(ixml.getDBColumnCopyFrom(DBColumnCopyChildDrAry(i)))
                    Next
                End If
                ' リレーション項目をヘッダーから明細へセット
                For i As Integer = 0 To RelationAryLst.Count - 1
                    drChild.Item(RelationChildHash(RelationAryLst(i))) = chkDBnull(drParent.Item(RelationAryLst(i)))
                Next
                ' The key strings join the key column values with no separator, for example "12"
                ' and "3" give "123". They are compared with the previous line's keys to detect
                ' where a new slip or detail starts.
                TmpKey_Y = String.Empty
                For Each KeyCol As String In searchParentColAry
                    TmpKey_Y = TmpKey_Y & GetStringItem(drParent(KeyCol))
                Next
                TmpChiKey = String.Empty
                For Each KeyCol As String In searchChildColAry

                    TmpChiKey = TmpChiKey & GetStringItem(drChild(KeyCol))

                Next
                ' Example with lines keyed (H1,D1) (H1,D1) (H1,D2) (H2,D1), all with pack data:
                ' header indexes 1 and 2; details 1-1, 1-2 and 2-1; pack indexes 1 and 2 under
                ' 1-1, then 1 under 1-2 and 1 under 2-1. The first line always starts a header
                ' unless its key is empty.
                If strInKey <> TmpKey_Y Then
                    blnParentInsFlg = True
                    blnChildInsFlg = True
                    '初期化
                    intDetailIndex = 0
                    intPackIndex = 0

                ElseIf strTransKey <> TmpChiKey Then
                    '初期化
                    blnChildInsFlg = True
                    intPackIndex = 0

                End If

                ' A header key seen again after other slips already has a row, so the file must
                ' keep all lines of one slip together; a slip split across the file is rejected
                ' here.
                If blnParentInsFlg = True Then
                    '主キー完全一致の既存データの存在チェック
                    tmpWhere = String.Empty
                    For Each KeyCol As String In searchParentColAry
                        If tmpWhere.Equals(String.Empty) = False Then
                            tmpWhere = tmpWhere & " AND "
                        End If
                        ' Single quotes are doubled so a key value containing a quote cannot break
                        ' the DataTable.Select filter.
                        tmpWhere = tmpWhere & KeyCol & " = '" & Replace(GetStringItem(drParent(KeyCol)), "'", "''") & "'"
                    Next
                    If (ParentDs.Tables(0).Select(tmpWhere)).Length <> 0 Then
                        ERR_MSG = "入力ファイル内に同じ伝票情報が複数存在します。" & vbCrLf
                        ERR_MSG = ERR_MSG & "■複数情報が存在する伝票のキー項目" & vbCrLf
                        For Each KeyCol As String In searchParentColAry
                            ERR_MSG = ERR_MSG & ixml.getItemNameFromDBColumn(KeyCol) & ":" & GetStringItem(drParent(KeyCol)) & vbCrLf
                        Next
                        Return False
                    End If
                    ' Temporary sequential index starting at 1 for this file only. Detail and pack
                    ' rows point at it until OrderDataCheck swaps in the database index.
                    intHeaderIndex += 1
                    drParent.Item(PARENT_INDEX_COL) = intHeaderIndex
                    '更新日付をセット
                    For Each DateCol As String In ParentDateColAry
                        drParent.Item(DateCol) = intTmpDate
                    Next

                    ParentDs.Tables(0).Rows.Add(drParent)
                End If
                If blnChildInsFlg = True Then
                    ' ディテールインデックスをつかったリレーション
                    tmpWhere = CHILD_INDEX_COL & " = '" & CInt(intHeaderIndex) & "'"
                    For Each KeyCol As String In searchChildColAry
                        If tmpWhere.Equals(String.Empty) = False Then
                            tmpWhere = tmpWhere & " AND "
                        End If
                        tmpWhere = tmpWhere & KeyCol & " = '" & Replace(GetStringItem(drChild(KeyCol)), "'", "''") & "'"
                    Next
                    'ディテールの完全一致が複数ある時はエラー
                    If (ChildDs.Tables(0).Select(tmpWhere)).Length <> 0 Then
                        ERR_MSG = "入力ファイル内の同伝票に同じ明細情報が複数存在します。" & vbCrLf
                        ERR_MSG = ERR_MSG & "■複数の同明細情報が存在する伝票・明細のキー項目" & vbCrLf
                        For Each KeyCol As String In searchParentColAry
                            ERR_MSG = ERR_MSG & ixml.getItemNameFromDBColumn(KeyCol) & ":" & GetStringItem(drParent(KeyCol)) & vbCrLf
                        Next
                        For Each KeyCol As String In searchChildColAry
                            ERR_MSG = ERR_MSG & ixml.getItemNameFromDBColumn(KeyCol) & ":" & GetStringItem(drChild(KeyCol)) & vbCrLf
                        Next

                        Return False
                    End If

                    ' Detail index restarts at 1 for each new header and increases for each new
                    ' detail key within it.
                    intDetailIndex += 1
                    drChild.Item(CHILD_INDEX_COL) = intHeaderIndex
                    drChild.Item(CHILD_INDEX_CHILD_COL) = intDetailIndex
                    '更新日付をセット
                    For Each DateCol As String In ChildDateColAry
                        drChild.Item(DateCol) = intTmpDate
                    Next

                    ChildDs.Tables(0).Rows.Add(drChild)
                End If
                'データがあるものは登録する必要あり
                If blnPackInsFlg = True Then

                    'CSVに記載されているKey項目が全部設定されているかの確認
                    Dim errMsgTmp As String = String.Empty
                    For i As Integer = 0 To checkDetailKey.Count - 1
                        checkDetailDrIdx = CStr(checkDetailKey.getKey(i))
                        If GetStringItem(drPack(checkDetailDrIdx)).Equals(String.Empty) = True Then
                            errMsgTmp = errMsgTmp & checkDetailKey.getItem(i) & vbCrLf
                        End If
                    Next
                    If errMsgTmp.Equals(String.Empty) = False Then
                        ERR_MSG = "入力ファイル内に必須項目が設定されていない荷姿情報が存在します。" & vbCrLf
                        ERR_MSG += "■荷姿情報必須項目不備の伝票・明細キー項目" & vbCrLf
                        For Each KeyCol As String In searchParentColAry
                            ERR_MSG = ERR_MSG & ixml.getItemNameFromDBColumn(KeyCol) & ":" & GetStringItem(drParent(KeyCol)) & vbCrLf
                        Next
                        For Each KeyCol As String In searchChildColAry
                            ERR_MSG = ERR_MSG & ixml.getItemNameFromDBColumn(KeyCol) & ":" & GetStringItem(drChild(KeyCol)) & vbCrLf
                        Next
                        ERR_MSG += vbCrLf
                        ERR_MSG += "■未設定の必須項目" & vbCrLf
                        ERR_MSG += errMsgTmp
                        Return False
                    End If

                    ' Pack index restarts at 1 for each new detail. CheckDetailData later
                    ' left-pads it with zeros.
                    intPackIndex += 1
                    drPack.Item(PACK_INFO_PARENT_INDEX) = intHeaderIndex
                    drPack.Item(PACK_INFO_CHILD_INDEX) = intDetailIndex
                    drPack.Item(PACK_INFO_INDEX) = intPackIndex
                    drPack.Item(PACK_INFO_UP_DATE) = intTmpDate
                    drPack.Item(PACK_INFO_ADD_DATE) = intTmpDate

                    GrandchildDs.Tables(0).Rows.Add(drPack)
                End If
                '初期化
                blnParentInsFlg = False
                blnChildInsFlg = False
                blnPackInsFlg = False
                ' The keys of this line become the "previous" keys for the next line's comparison.
                strInKey = TmpKey_Y
                strTransKey = TmpChiKey

            Next
            ParentDs.AcceptChanges()
            ChildDs.AcceptChanges()
            GrandchildDs.AcceptChanges()

            Return True
        Catch exc As Exception
            Throw New Exception("入力ファイルデータ×ＤＢデータ変換処理にて例外エラー" & vbCrLf & exc.Message & vbCrLf & exc.StackTrace)
        End Try
    End Function

    ''' <summary>
    ''' データ行に値をセットする
    ''' </summary>
    ''' <param name="paraDr">対象データ行</param>
    ''' <param name="InsColName">列名</param>
    ''' <param name="objValue">値</param>
    ''' <remarks>空文字はNULLとしてセットする</remarks>
    Private Sub setDataItem(ByRef paraDr As DataRow, ByVal InsColName As String, ByVal objValue As Object)
        ' Stores a file value in a row column: DBNull is kept, and an empty string becomes DBNull
        ' for every column type, so "" in a numeric column gives NULL instead of a conversion
        ' error. Any other value is assigned as is and converted by the DataRow, so text in a
        ' numeric column throws.
        Try
            If IsDBNull(objValue) Then
                paraDr.Item(InsColName) = DBNull.Value
                Exit Sub
            End If
            Dim strType As String = paraDr.Table.Columns(InsColName).DataType.ToString.ToUpper
            Select Case strType
                Case "INTEGER", "INT16", "INT32", "INT64", "SHORT", "LONG", "DECIMAL", "DOUBLE"
                    '数値型
                    If objValue = String.Empty Then
                        paraDr.Item(InsColName) = DBNull.Value
                    Else
                        paraDr.Item(InsColName) = objValue
                    End If
                Case Else
                    If objValue = String.Empty Then
                        paraDr.Item(InsColName) = DBNull.Value
                    Else
                        paraDr.Item(InsColName) = objValue
                    End If
            End Select
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' NULLチェック（NULLの場合は空文字を返す）
    ''' </summary>
    ''' <param name="obj"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function chkDBnull(ByVal obj As Object) As String
        ' Used for header-to-detail relation values: Nothing, DBNull and any value that CStr
        ' cannot convert all become an empty string.
        Try
            If IsNothing(obj) Then
                Return ""
            End If
            If IsDBNull(obj) Then
                Return ""
            End If
            Return CStr(obj)
        Catch ex As Exception
            Return ""
        End Try
    End Function

#End Region

#Region "発注データチェック"
    ''' <summary>
    ''' 発注データチェック
    ''' </summary>
    ''' <returns>制御結果(TRUE-成功/FALSE-失敗)</returns>
    ''' <remarks>既存の発注データと入力データを照合する</remarks>
    Private Function OrderDataCheck() As Boolean
        ' For each header row, CheckHeaderData finds the existing slip, and the file's details of
        ' that slip are compared with the slip's details in the database. The detail counts must
        ' be equal and every file detail must find a database detail. Then the header index is
        ' switched to the database value and queued for pack deletion. Any failure stops at the
        ' first bad slip.
        Dim dsDetailDB As New DataSet
        Try
            Dim strHeaderDBIndex As String = String.Empty
            Dim strHeaderIndex As String = String.Empty
            Dim drDetailAry() As DataRow = Nothing
            Dim strSql As String = String.Empty
            Dim strMatchKey As String = String.Empty

            For Each drHeader As DataRow In ParentDs.Tables(0).Rows
                strHeaderIndex = GetStringItem(drHeader(PARENT_INDEX_COL))
                'ヘッダーチェック
                If CheckHeaderData(drHeader, strHeaderDBIndex, strMatchKey) = False Then
                    Return False
                End If
                ' The details are selected by the file's temporary header index before that
                ' header's index is overwritten, because the detail rows still hold the temporary
                ' value at this point.
                drDetailAry = ChildDs.Tables(0).Select(CHILD_INDEX_COL & " = '" & strHeaderIndex & "'")

                '既存明細データ取得
                strSql = "SELECT * FROM " & ixml.getChildTable()
                ' Existing details are limited to the current chain code and the database header
                ' index returned by CheckHeaderData.
                strSql = strSql & " WHERE " & DETAIL_CHAIN_COL & " = '" & info.CHAIN_CODE & "'"
                strSql = strSql & " AND " & CHILD_INDEX_COL & " = '" & Replace(strHeaderDBIndex, "'", "''") & "'"
                dsDetailDB = New DataSet
                If BaseDBE.getDataDataSet(dsDetailDB, ixml.getChildTable(), strSql) = False Then
                    Throw New Exception("明細テーブル既存データ取得に失敗しました" & BaseDBE.ERR_MSG)
                End If

                '明細数チェック
                If drDetailAry.Length <> dsDetailDB.Tables(0).Rows.Count Then
                    ERR_MSG = "既存データの明細数と入力ファイルの明細数が一致しません。" & vbCrLf
                    ERR_MSG += "■一致しないデータのキー項目" & vbCrLf
                    ERR_MSG += strMatchKey
                    ERR_MSG += vbCrLf
                    ERR_MSG = ERR_MSG & "・入力データファイルの明細数 = " & CStr(drDetailAry.Length) & vbCrLf
                    ERR_MSG = ERR_MSG & "・発注データの明細数 = " & CStr(dsDetailDB.Tables(0).Rows.Count) & vbCrLf
                    Return False
                End If

                '明細チェック
                For Each drDetail As DataRow In drDetailAry
                    If CheckDetailData(drDetail, dsDetailDB, strMatchKey, strHeaderDBIndex) = False Then
                        Return False
                    End If
                Next

                ' From here on the header row holds the database index, which the UPDATE
                ' statements, DeletePackInfoProc and ShipTotals rely on.
                drHeader(PARENT_INDEX_COL) = strHeaderDBIndex
                delHeaderIndexList.Add(strHeaderDBIndex)
            Next
            ParentDs.AcceptChanges()
            ChildDs.AcceptChanges()
            GrandchildDs.AcceptChanges()

            Return True
        Catch ex As Exception
            Throw New Exception("発注データチェック処理にて例外エラー" & vbCrLf & ex.Message & vbCrLf & ex.StackTrace)
        Finally
            dsDetailDB.Dispose()
            dsDetailDB = Nothing
        End Try
    End Function

    ''' <summary>
    ''' ヘッダーデータチェック
    ''' </summary>
    ''' <param name="headerDr">入力ヘッダー行</param>
    ''' <param name="headerIndex">既存データのヘッダーインデックス</param>
    ''' <param name="strMatchKey">キー項目表示用文字列</param>
    ''' <returns>制御結果(TRUE-成功/FALSE-失敗)</returns>
    ''' <remarks></remarks>
    Private Function CheckHeaderData(ByRef headerDr As DataRow, ByRef headerIndex As String, ByRef strMatchKey As String) As Boolean
        ' Finds the existing header for the file header by chain code plus every header key column
        ' and rejects it when it is missing, already sent, already shipment-confirmed or fails the
        ' optional configured check. It then copies the stored chain and user codes into the file
        ' row and returns the stored header index. If several rows match, only the first is used.
        Dim dsHeaderDB As New DataSet
        Try
            Dim strWhere As String = String.Empty
            Dim strSql As String = String.Empty
            Dim strSendFlagCol As String = scr.getExtraValue("SEND_FLAG_COL")
            Dim strFixFlagCol As String = scr.getExtraValue("FIX_FLAG_COL")
            Dim drHeaderDB As DataRow = Nothing
            ' ERROR_CHECK_TYPE 1 requires the configured column to equal ERROR_CHECK_VALUE, 2
            ' requires it to differ, and any other value skips the check. For example, with type 1
            ' and value "1", a stored "0" fails with the two configured messages.
            Dim intErrCheckType As Integer = GetIntegerItem(scr.getExtraValue("ERROR_CHECK_TYPE"))
            Dim strErrCheckCol As String = scr.getExtraValueNonErr("ERROR_CHECK_TARGET_COL")
            Dim strErrCheckValue As String = scr.getExtraValueNonErr("ERROR_CHECK_VALUE")
            Dim strErrCheckMsg1 As String = scr.getExtraValueNonErr("ERROR_CHECK_MSG_1")
            Dim strErrCheckMsg2 As String = scr.getExtraValueNonErr("ERROR_CHECK_MSG_2")

            strMatchKey = String.Empty
            strWhere = " WHERE " & HEADER_CHAIN_COL & " = '" & info.CHAIN_CODE & "'"
            For Each KeyCol As String In searchParentColAry
                strWhere = strWhere & " AND " & KeyCol & " = '" & Replace(GetStringItem(headerDr(KeyCol)), "'", "''") & "'"
                ' strMatchKey goes back to the caller so that every later message for this slip
                ' shows the same "item name:value" key lines.
                strMatchKey = strMatchKey & ixml.getItemNameFromDBColumn(KeyCol) & ":" & GetStringItem(headerDr(KeyCol)) & vbCrLf
            Next
            strSql = "SELECT * FROM " & ixml.getParentTable() & strWhere
            If BaseDBE.getDataDataSet(dsHeaderDB, ixml.getParentTable(), strSql) = False Then
                Throw New Exception("ヘッダテーブル既存データ取得に失敗しました" & BaseDBE.ERR_MSG)
            End If

            '既存データ存在チェック
            If dsHeaderDB.Tables(0).Rows.Count = 0 Then
                ERR_MSG = "既存データは存在しません。" & vbCrLf
                ERR_MSG += "■存在しないデータのキー項目" & vbCrLf
                ERR_MSG += strMatchKey
                Return False
            End If
            drHeaderDB = dsHeaderDB.Tables(0).Rows(0)

            '送信済チェック
            If IsDBNull(drHeaderDB(strSendFlagCol)) = False Then
                ERR_MSG = "既存データは既に送信済です。" & vbCrLf
                ERR_MSG += "■送信済データのキー項目" & vbCrLf
                ERR_MSG += strMatchKey
                Return False
            End If

            '出荷確定済チェック
            If IsDBNull(drHeaderDB(strFixFlagCol)) = False Then
                ERR_MSG = "既存データは出荷確定済です。" & vbCrLf
                ERR_MSG += "■出荷確定済データのキー項目" & vbCrLf
                ERR_MSG += strMatchKey
                Return False
            End If

            '任意項目チェック
            Select Case intErrCheckType
                Case 1
                    If GetStringItem(drHeaderDB(strErrCheckCol)) <> strErrCheckValue Then
                        ERR_MSG = strErrCheckMsg1 & vbCrLf
                        ERR_MSG = ERR_MSG & strErrCheckMsg2 & vbCrLf
                        ERR_MSG += strMatchKey
                        Return False
                    End If
                Case 2
                    If GetStringItem(drHeaderDB(strErrCheckCol)) = strErrCheckValue Then
                        ERR_MSG = strErrCheckMsg1 & vbCrLf
                        ERR_MSG = ERR_MSG & strErrCheckMsg2 & vbCrLf
                        ERR_MSG += strMatchKey
                        Return False
                    End If
            End Select

            ' The database's chain and user codes replace the file's, so the rows written later
            ' carry the stored owner codes.
            headerDr(HEADER_CHAIN_COL) = GetStringItem(drHeaderDB(HEADER_CHAIN_COL))
            headerDr(HEADER_USER_COL) = GetStringItem(drHeaderDB(HEADER_USER_COL))
            headerIndex = GetStringItem(dsHeaderDB.Tables(0).Rows(0)(PARENT_INDEX_COL))

            ' Only when info.CHAIN_MODE equals 22001 is OL_LABEL_FREE_KANA checked and split:
            ' every character must be single-byte in Shift-JIS, and the first 8 characters must
            ' form a valid date in YYYYMMDD form.
            If info.CHAIN_MODE = 22001 Then
                Dim strLabelFree As String = GetStringItem(headerDr("OL_LABEL_FREE_KANA"))
                Dim strShipDate As String = Mid(strLabelFree, 1, 8)

                '全角文字チェック
                For i As Integer = 0 To strLabelFree.Length - 1
                    If System.Text.Encoding.GetEncoding("Shift-JIS").GetByteCount(strLabelFree.Substring(i, 1)) > 1 Then
                        ERR_MSG = "「ラベル自由使用欄半角カナ（印字用）」に全角文字が設定されています。" & vbCrLf
                        ERR_MSG += "■エラーデータのキー項目" & vbCrLf
                        ERR_MSG += strMatchKey
                        Return False
                    End If
                Next

                '出荷日形式チェック
                If strShipDate.Length <> 8 Then
                    ERR_MSG = "「ラベル自由使用欄半角カナ（印字用）」の「出荷日」（1～8桁）部の入力形式が[YYYYMMDD]形式ではありません。" & vbCrLf
                    ERR_MSG += "■エラーデータのキー項目" & vbCrLf
                    ERR_MSG += strMatchKey
                    Return False
                End If
                If strShipDate.IndexOf(" ") >= 0 Then
                    ERR_MSG = "「ラベル自由使用欄半角カナ（印字用）」の「出荷日」（1～8桁）部の入力形式が[YYYYMMDD]形式ではありません。" & vbCrLf
                    ERR_MSG += "■エラーデータのキー項目" & vbCrLf
                    ERR_MSG += strMatchKey
                    Return False
                End If
                Try
                    ' The digits are rearranged as YYYY/MM/DD only to test that CDate accepts
                    ' them; the parsed date is not used, and a month of 13 throws and is reported
                    ' as a format error.
                    Dim dtShipDate As Date = CDate(strShipDate.Substring(0, 4) & "/" & strShipDate.Substring(4, 2) & "/" & strShipDate.Substring(6, 2))
                Catch ex As Exception
                    ERR_MSG = "「ラベル自由使用欄半角カナ（印字用）」の「出荷日」（1～8桁）部の入力形式が[YYYYMMDD]形式ではありません。" & vbCrLf
                    ERR_MSG += "■エラーデータのキー項目" & vbCrLf
                    ERR_MSG += strMatchKey
                    Return False
                End Try

                ' The label text is split into 8, 20 and 20 characters. A 30-character value gives
                ' TEXT1 characters 1–8, TEXT2 characters 9–28 and TEXT3 characters 29–30; Mid
                ' returns "" past the end, so short values leave the later parts empty.
                headerDr("OL_EXTRA_TEXT1") = strShipDate
                headerDr("OL_EXTRA_TEXT2") = Mid(strLabelFree, 9, 20)
                headerDr("OL_EXTRA_TEXT3") = Mid(strLabelFree, 29, 20)
            End If

            Return True
        Catch ex As Exception
            Throw ex
        Finally
            dsHeaderDB.Dispose()
            dsHeaderDB = Nothing
        End Try
    End Function

    ''' <summary>
    ''' 明細データチェック
    ''' </summary>
    ''' <param name="detailDr">入力明細行</param>
    ''' <param name="detailDBDs">既存明細データ</param>
    ''' <param name="strMatchKey">ヘッダーキー項目表示用文字列</param>
    ''' <param name="headerDBIndex">既存データのヘッダーインデックス</param>
    ''' <returns>制御結果(TRUE-成功/FALSE-失敗)</returns>
    ''' <remarks></remarks>
    Private Function CheckDetailData(ByRef detailDr As DataRow, ByVal detailDBDs As DataSet, ByVal strMatchKey As String, ByVal headerDBIndex As String) As Boolean
        ' Matches one file detail to the slip's existing details by the detail key columns,
        ' applies the optional quantity checks, moves the detail's pack rows onto the database
        ' indexes, and finally rewrites the detail's own indexes. Only the first matching database
        ' detail is used.
        Try
            Dim strWhere As String = String.Empty
            Dim drDetailDBAry() As DataRow = Nothing
            Dim drDetailDB As DataRow = Nothing
            Dim strDetailKey As String = String.Empty
            Dim strDetailDBIndex As String = String.Empty
            Dim strParentIndex As String = String.Empty
            Dim strChildIndex As String = String.Empty
            Dim drPackAry() As DataRow = Nothing
            Dim decPackQuant As Decimal = 0
            ' DETAIL_QUANT_CHECK is read through Boolean.TryParse, so only "True" or "False" in
            ' any letter case work; a value such as "1" turns the check off.
            Dim blnDetailQuantCheck As Boolean = GetBoolItem(scr.getExtraValue("DETAIL_QUANT_CHECK"))
            Dim intPackQuantCheck As Integer = GetIntegerItem(scr.getExtraValue("PACK_QUANT_CHECK"))
            Dim strOrderQuantCol As String = GetStringItem(scr.getExtraValueNonErr("DETAIL_QUANT_CHECK_ORDER_COL"))
            Dim strShipQuantCol As String = GetStringItem(scr.getExtraValueNonErr("DETAIL_QUANT_CHECK_SHIP_COL"))
            Dim strPackShipCol As String = GetStringItem(scr.getExtraValueNonErr("PACK_QUANT_CHECK_SHIP_COL"))
            Dim strPackQuantCol As String = GetStringItem(scr.getExtraValueNonErr("PACK_QUANT_CHECK_PACK_COL"))

            For Each KeyCol As String In searchChildColAry
                If strWhere.Equals(String.Empty) = False Then
                    strWhere += " AND "
                End If
                strWhere = strWhere & KeyCol & " = '" & Replace(GetStringItem(detailDr(KeyCol)), "'", "''") & "'"
                strDetailKey = strDetailKey & ixml.getItemNameFromDBColumn(KeyCol) & ":" & GetStringItem(detailDr(KeyCol)) & vbCrLf
            Next

            '既存明細の存在チェック
            drDetailDBAry = detailDBDs.Tables(0).Select(strWhere)
            If drDetailDBAry.Length = 0 Then
                ERR_MSG = "既存データにない明細が入力ファイルに存在します。" & vbCrLf
                ERR_MSG += "■既存データに存在しない入力ファイルデータのキー項目" & vbCrLf
                ERR_MSG += strMatchKey
                ERR_MSG += strDetailKey
                Return False
            End If
            drDetailDB = drDetailDBAry(0)
            strDetailDBIndex = GetStringItem(drDetailDB(CHILD_INDEX_CHILD_COL))
            detailDr(DETAIL_CHAIN_COL) = GetStringItem(drDetailDB(DETAIL_CHAIN_COL))
            detailDr(DETAIL_USER_COL) = GetStringItem(drDetailDB(DETAIL_USER_COL))
            ' The file's temporary indexes are kept before the detail row is rewritten below,
            ' because the pack rows in GrandchildDs still carry them and are found by them.
            strParentIndex = GetStringItem(detailDr(CHILD_INDEX_COL))
            strChildIndex = GetStringItem(detailDr(CHILD_INDEX_CHILD_COL))

            '出荷数量チェック
            If blnDetailQuantCheck AndAlso GetDecimalItem(detailDr(strShipQuantCol)) > GetDecimalItem(drDetailDB(strOrderQuantCol)) Then
                ERR_MSG = "発注数量を超える出荷数量が設定されている明細が存在します。" & vbCrLf
                ERR_MSG += "■数量超過データのキー項目" & vbCrLf
                ERR_MSG += strMatchKey
                ERR_MSG += strDetailKey
                Return False
            End If

            '荷姿情報
            strWhere = PACK_INFO_PARENT_INDEX & " = '" & strParentIndex & "' AND "
            strWhere = strWhere & PACK_INFO_CHILD_INDEX & " = '" & strChildIndex & "'"
            drPackAry = GrandchildDs.Tables(0).Select(strWhere)
            If drPackAry.Length > 0 Then
                For Each drPack As DataRow In drPackAry
                    ' Pack rows are moved to the database header and detail indexes, their
                    ' sequence becomes five characters (3 becomes "00003"), and they take the
                    ' chain and user codes already copied into the detail.
                    drPack(PACK_INFO_PARENT_INDEX) = headerDBIndex
                    drPack(PACK_INFO_CHILD_INDEX) = strDetailDBIndex
                    drPack(PACK_INFO_INDEX) = GetStringItem(drPack(PACK_INFO_INDEX)).PadLeft(5, "0"c)
                    drPack(PACK_CHAIN_COL) = GetStringItem(detailDr(DETAIL_CHAIN_COL))
                    drPack(PACK_USER_COL) = GetStringItem(detailDr(DETAIL_USER_COL))
                    If intPackQuantCheck <> 0 Then
                        decPackQuant += GetDecimalItem(drPack(strPackQuantCol))
                    End If
                Next

                '荷姿数量チェック
                Select Case intPackQuantCheck
                    Case 0
                    Case 1
                        If decPackQuant <> GetDecimalItem(detailDr(strPackShipCol)) Then
                            ERR_MSG = "出荷ケース数と荷姿数量が一致しない明細が存在します。" & vbCrLf
                            ERR_MSG += "■数量不一致データのキー項目" & vbCrLf
                            ERR_MSG += strMatchKey
                            ERR_MSG += strDetailKey
                            Return False
                        End If
                    Case 2
                        If decPackQuant > GetDecimalItem(detailDr(strPackShipCol)) Then
                            ERR_MSG = "出荷ケース数を超える荷姿数量が設定されている明細が存在します。" & vbCrLf
                            ERR_MSG += "■数量超過データのキー項目" & vbCrLf
                            ERR_MSG += strMatchKey
                            ERR_MSG += strDetailKey
                            Return False
                        End If
                    Case 3
                        If decPackQuant < GetDecimalItem(detailDr(strPackShipCol)) Then
                            ERR_MSG = "出荷ケース数に対し荷姿数量が不足している明細が存在します。" & vbCrLf
                            ERR_MSG += "■数量不足データのキー項目" & vbCrLf
                            ERR_MSG += strMatchKey
                            ERR_MSG += strDetailKey
                            Return False
                        End If
                End Select
            End If

            ' Written last, after the pack rows have been found by the old values, so that
            ' UpdateDetailDataProc targets the database detail.
            detailDr(CHILD_INDEX_COL) = headerDBIndex
            detailDr(CHILD_INDEX_CHILD_COL) = strDetailDBIndex

            Return True
        Catch ex As Exception
            Throw ex
        End Try
    End Function
#End Region

#Region "ＤＢ更新"
    ''' <summary>
    ''' ＤＢ更新メイン処理
    ''' </summary>
    ''' <returns>制御結果(TRUE-成功/FALSE-失敗)</returns>
    ''' <remarks>トランザクション制御</remarks>
    Private Function DBProcMain() As Boolean
        ' Wraps DBProc in one transaction on the base engine: a False result rolls back, and a
        ' failed commit is also followed by a rollback. A failed rollback adds its own text to
        ' ERR_MSG.
        Try
            If BaseDBE.engineTransStart() = False Then
                ERR_MSG = "ＤＢトランザクション開始処理に失敗しました。" & vbCrLf & BaseDBE.ERR_MSG & vbCrLf
                Return False
            End If

            If DBProc() = False Then
                If BaseDBE.engineTransRollBack() = False Then
                    ERR_MSG = ERR_MSG & "ＤＢロールバック処理に失敗しました。" & vbCrLf & BaseDBE.ERR_MSG & vbCrLf
                    Return False
                End If
                Return False
            End If

            If BaseDBE.engineTransCommit() = False Then
                ERR_MSG = "ＤＢコミット処理に失敗しました。" & vbCrLf & BaseDBE.ERR_MSG & vbCrLf
                If BaseDBE.engineTransRollBack() = False Then
                    ERR_MSG = ERR_MSG & "ＤＢロールバック処理に失敗しました。" & vbCrLf & BaseDBE.ERR_MSG & vbCrLf
                    Return False
                End If
                Return False
            End If

            Return True
        Catch ex As Exception
            Throw New Exception("データベース更新／登録処理にて例外エラー" & vbCrLf & ex.Message & vbCrLf & ex.StackTrace)
        End Try
    End Function

    ''' <summary>
    ''' ＤＢ更新処理
    ''' </summary>
    ''' <returns>制御結果(TRUE-成功/FALSE-失敗)</returns>
    ''' <remarks></remarks>
    Private Function DBProc() As Boolean
        ' Order matters: existing pack rows of the matched slips are deleted first so the inserted
        ' ones replace them instead of adding to them, headers and details are updated, ShipTotals
        ' then runs, and the new pack rows are inserted last. Each step returns False on the first
        ' failed statement.
        Try
            '荷姿情報削除
            If DeletePackInfoProc() = False Then Return False
            'ヘッダー更新
            If UpdateHeaderDataProc() = False Then Return False
            '明細更新
            If UpdateDetailDataProc() = False Then Return False
            '更新した伝票の明細の出荷金額・出荷単位数と伝票の出荷合計（出荷確定ファイル入力と同じく定義の列で）
            Dim shipTotal As New clsV7InputProcMain(info)
            ' ShipTotals receives the definition file matching the input type and the header index
            ' column of every header row, which OrderDataCheck has already set to database values.
            ' The sequence is evaluated lazily by ShipTotals; its result is not checked here.
            shipTotal.ShipTotals(If(intInputType = 2, XmlUserFixedFile, XmlUserFile), BaseDBE, ParentDs.Tables(0).Rows.Cast(Of DataRow).Select(Function(r) r(PARENT_INDEX_COL)))
            '荷姿情報登録
            If InsertPackInfoDataProc() = False Then Return False

            Return True
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' 既存荷姿情報削除
    ''' </summary>
    ''' <returns>制御結果(TRUE-成功/FALSE-失敗)</returns>
    ''' <remarks></remarks>
    Private Function DeletePackInfoProc() As Boolean
        ' Issues one DELETE per queued header index, which removes every pack row under that slip.
        ' A positive return from executeSQL is treated as failure. An empty queue does nothing.
        Try
            Dim strSql As String = String.Empty

            If delHeaderIndexList.Count = 0 Then
                Return True
            End If

            For Each strHeaderIndex As String In delHeaderIndexList
                strSql = "DELETE FROM " & PACK_INFO_TABLE & " WHERE " & PACK_INFO_PARENT_INDEX & " = '" & Replace(strHeaderIndex, "'", "''") & "'"
                If BaseDBE.executeSQL(strSql) > 0 Then
                    ERR_MSG = "出荷荷姿情報既存データ削除に失敗しました。" & vbCrLf & BaseDBE.ERR_MSG
                    Return False
                End If
            Next

            Return True
        Catch ex As Exception
            Throw New Exception("出荷荷姿情報既存データ削除処理にて例外エラー" & vbCrLf & ex.Message & vbCrLf & ex.StackTrace)
        End Try
    End Function

    ''' <summary>
    ''' ヘッダーデータ更新
    ''' </summary>
    ''' <returns>制御結果(TRUE-成功/FALSE-失敗)</returns>
    ''' <remarks></remarks>
    Private Function UpdateHeaderDataProc() As Boolean
        ' Builds one UPDATE per header row from the header items (argument 0) that are
        ' user-enabled and have the update flag. An empty value becomes NULL, attribute 0 is
        ' written quoted with single quotes doubled (AB'C becomes 'AB''C'), and other attributes
        ' are written as numbers through GetDecimalItem, so unparseable text becomes 0. Rows are
        ' matched by the database header index only.
        Try
            Dim strUpdate As String = String.Empty
            Dim strSql As String = String.Empty
            Dim strSet As String = String.Empty
            Dim strWhere As String = String.Empty
            Dim strColName As String = String.Empty
            Dim blnUpDateFlg As Boolean = False
            Dim intAttribute As Integer = 0
            Dim drItemAry() As DataRow = Nothing

            ixml.getColumnDataRowArray(drItemAry, 0)
            strUpdate = "UPDATE " & ixml.getParentTable() & " SET "

            For Each drHeader As DataRow In ParentDs.Tables(0).Rows
                strSet = String.Empty
                For Each drItem As DataRow In drItemAry
                    Dim intUserUsed As Integer = ixml.getUserUsed(drItem)
                    strColName = ixml.getInputDBColumn(drItem)
                    blnUpDateFlg = ixml.getUpDateFlg(drItem)
                    intAttribute = ixml.getItemAttribute(drItem)
                    If intUserUsed <> 0 Then
                        If blnUpDateFlg = True Then
                            If GetStringItem(drHeader(strColName)).Equals(String.Empty) Then
                                strSet = strSet & strColName & " = NULL,"
                            ElseIf intAttribute = 0 Then
                                strSet = strSet & strColName & " = '" & Replace(GetStringItem(drHeader(strColName)), "'", "''") & "',"
                            Else
                                strSet = strSet & strColName & " = " & CStr(GetDecimalItem(drHeader(strColName))) & ","
                            End If
                        End If
                    End If
                Next
                ' With info.CHAIN_MODE 22001 the three text columns filled by CheckHeaderData are
                ' always written, whatever the item definitions say.
                If info.CHAIN_MODE = 22001 Then
                    strSet = strSet & "OL_EXTRA_TEXT1 = '" & Replace(GetStringItem(drHeader("OL_EXTRA_TEXT1")), "'", "''") & "',"
                    strSet = strSet & "OL_EXTRA_TEXT2 = '" & Replace(GetStringItem(drHeader("OL_EXTRA_TEXT2")), "'", "''") & "',"
                    strSet = strSet & "OL_EXTRA_TEXT3 = '" & Replace(GetStringItem(drHeader("OL_EXTRA_TEXT3")), "'", "''") & "',"
                End If
                '更新日付
                For Each DateCol As String In ParentDateColAry
                    strSet = strSet & DateCol & " = '" & GetStringItem(drHeader(DateCol)) & "',"
                Next
                ' Every fragment above ends in a comma; removeC strips the last one so the SET
                ' list is valid.
                strSet = removeC(strSet)
                strWhere = " WHERE " & PARENT_INDEX_COL & " = '" & Replace(GetStringItem(drHeader(PARENT_INDEX_COL)), "'", "''") & "'"
                strSql = strUpdate & strSet & strWhere
                If BaseDBE.executeSQL(strSql) > 0 Then
                    ERR_MSG = "出荷ヘッダデータ更新に失敗しました。" & vbCrLf & BaseDBE.ERR_MSG
                    Return False
                End If
                HeaderUpdateCount += 1
            Next

            Return True
        Catch ex As Exception
            Throw New Exception("出荷ヘッダデータ更新処理にて例外エラー" & vbCrLf & ex.Message & vbCrLf & ex.StackTrace)
        End Try
    End Function

    ''' <summary>
    ''' 明細データ更新
    ''' </summary>
    ''' <returns>制御結果(TRUE-成功/FALSE-失敗)</returns>
    ''' <remarks></remarks>
    Private Function UpdateDetailDataProc() As Boolean
        ' Same rules as the header update, using the detail items (argument 1). Each row is
        ' matched on both the database header index and the database detail index written by
        ' CheckDetailData.
        Try
            Dim strUpdate As String = String.Empty
            Dim strSql As String = String.Empty
            Dim strSet As String = String.Empty
            Dim strWhere As String = String.Empty
            Dim strColName As String = String.Empty
            Dim blnUpDateFlg As Boolean = False
            Dim intAttribute As Integer = 0
            Dim drItemAry() As DataRow = Nothing

            ixml.getColumnDataRowArray(drItemAry, 1)
            strUpdate = "UPDATE " & ixml.getChildTable() & " SET "

            For Each drDetail As DataRow In ChildDs.Tables(0).Rows
                strSet = String.Empty
                For Each drItem As DataRow In drItemAry
                    Dim intUserUsed As Integer = ixml.getUserUsed(drItem)
                    strColName = ixml.getInputDBColumn(drItem)
                    blnUpDateFlg = ixml.getUpDateFlg(drItem)
                    intAttribute = ixml.getItemAttribute(drItem)
                    If intUserUsed <> 0 Then
                        If blnUpDateFlg = True Then
                            If GetStringItem(drDetail(strColName)).Equals(String.Empty) Then
                                strSet = strSet & strColName & " = NULL,"
                            ElseIf intAttribute = 0 Then
                                strSet = strSet & strColName & " = '" & Replace(GetStringItem(drDetail(strColName)), "'", "''") & "',"
                            Else
                                strSet = strSet & strColName & " = " & CStr(GetDecimalItem(drDetail(strColName))) & ","
                            End If
                        End If
                    End If
                Next
                '更新日付
                For Each DateCol As String In ChildDateColAry
                    strSet = strSet & DateCol & " = '" & GetStringItem(drDetail(DateCol)) & "',"
                Next
                strSet = removeC(strSet)
                strWhere = " WHERE " & CHILD_INDEX_COL & " = '" & Replace(GetStringItem(drDetail(CHILD_INDEX_COL)), "'", "''") & "'"
                strWhere = strWhere & " AND " & CHILD_INDEX_CHILD_COL & " = '" & Replace(GetStringItem(drDetail(CHILD_INDEX_CHILD_COL)), "'", "''") & "'"
                strSql = strUpdate & strSet & strWhere
                If BaseDBE.executeSQL(strSql) > 0 Then
                    ERR_MSG = "出荷明細データ更新に失敗しました。" & vbCrLf & BaseDBE.ERR_MSG
                    Return False
                End If
                DetailUpdateCount += 1
            Next

            Return True
        Catch ex As Exception
            Throw New Exception("出荷明細データ更新処理にて例外エラー" & vbCrLf & ex.Message & vbCrLf & ex.StackTrace)
        End Try
    End Function

    ''' <summary>
    ''' 荷姿情報登録
    ''' </summary>
    ''' <returns>制御結果(TRUE-成功/FALSE-失敗)</returns>
    ''' <remarks></remarks>
    Private Function InsertPackInfoDataProc() As Boolean
        ' Inserts every pack row through executeDataRow. The rows already carry database indexes
        ' and owner codes from CheckDetailData; a positive return is treated as failure.
        Try
            For Each drPack As DataRow In GrandchildDs.Tables(0).Rows
                If BaseDBE.executeDataRow(drPack) > 0 Then
                    ERR_MSG = "出荷荷姿データ登録に失敗しました。" & vbCrLf & BaseDBE.ERR_MSG
                    Return False
                End If
                PackInfoUpdateCount += 1
            Next

            Return True
        Catch ex As Exception
            Throw New Exception("出荷荷姿データ登録処理にて例外エラー" & vbCrLf & ex.Message & vbCrLf & ex.StackTrace)
        End Try
    End Function

    ''' <summary>
    ''' 末尾のカンマを取り除く
    ''' </summary>
    ''' <param name="strValue"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function removeC(ByVal strValue As String) As String
        ' Example: "A = 1,B = 2," becomes "A = 1,B = 2". A string that does not end with a comma,
        ' including an empty one, comes back empty, so callers always build their lists with a
        ' trailing comma.
        Try
            Dim strRtn As String = ""
            If strValue.Length > 0 AndAlso strValue.Substring(strValue.Length - 1, 1) = "," Then
                strRtn = strValue.Substring(0, strValue.Length - 1)
            End If
            Return strRtn
        Catch ex As Exception
            Throw ex
        End Try
    End Function
#End Region

#Region "固定長ファイル⇒ＣＳＶ変換"
    ''' <summary>
    ''' 固定長ファイルをＣＳＶファイルに変換する
    ''' </summary>
    ''' <returns>変換後ファイルパス（失敗時は空文字）</returns>
    ''' <remarks></remarks>
    Private Function ConvertFIXToCSV() As String
        ' Converts the fixed-length input into a CSV file in the work folder and returns its path,
        ' or an empty string with ERR_MSG set. It reloads the definition names, loads the user
        ' fixed definition into FixXml, builds the record and column tables, then FixFileToCSVDs
        ' reads the file and writes CSV lines through swFix.
        Try
            Dim drINOUT As DataRow = Nothing
            Dim strNewFile As String = IO.Path.Combine(strWKDir, NEW_CSVFROMFIX_FILENAME)
            If IO.File.Exists(strNewFile) Then
                IO.File.Delete(strNewFile)
            End If
            ' The old work file is deleted just above, so opening in append mode starts from an
            ' empty file anyway.
            swFix = New IO.StreamWriter(strNewFile, True, System.Text.Encoding.GetEncoding(ENCODE))

            'XML定義ファイル名取得
            IOxml = New clsInOutXml
            IOxml.initReadXml(strXmlDir)
            IOxml.getInOutDefineDr(drINOUT, strDataID, 1, 1)
            XmlDefaultFile = IOxml.getDataDefFile(drINOUT)
            XmlDefaultFile = IO.Path.Combine(strXmlDir, XmlDefaultFile)
            XmlUserFile = IOxml.getDataUsrFile(drINOUT)
            XmlUserFile = IO.Path.Combine(strXmlDir, XmlUserFile)
            XmlUserFixedFile = IOxml.getDataUsrFixFile(drINOUT)
            XmlUserFixedFile = IO.Path.Combine(strXmlDir, XmlUserFixedFile)
            If XmlUserFixedFile <> String.Empty Then
                If IO.File.Exists(XmlUserFixedFile) = False Then
                    IO.File.Copy(XmlDefaultFile, XmlUserFixedFile)
                End If
            End If

            FixXml = New clsInputXml(XmlUserFixedFile)
            FixXml.initInputXml()
            Dim dsFix As New DataSet
            dsFix = FixXml.MyDs.Copy
            mustArray.Clear()
            ' Item names from the definition's must list. initFixInfo raises the must flag of any
            ' field whose name appears here.
            mustArray = GetOtherMustInfo(dsFix)

            initFixInfo()
            initCSVInfo()
            If FixFileToCSVDs() = False Then
                Return String.Empty
            End If

            swFix.Close()
            swFix.Dispose()
            swFix = Nothing
            FixXml = Nothing
            dsConvertFix = Nothing
            dsFix = Nothing

            If IO.File.Exists(strNewFile) Then
                Dim fiNew As New IO.FileInfo(strNewFile)
                ' An empty converted file means no CSV line was produced, which is reported as a
                ' record layout error.
                If fiNew.Length = 0 Then
                    ERR_MSG = "レコード構成エラー。" & vbCrLf & "指定されたファイルのレコード構成が正しくありません。"
                    Return String.Empty
                End If
            End If

            Return strNewFile
        Catch ex As Exception
            Throw New Exception("固定長ファイル変換処理にて例外エラー" & vbCrLf & ex.Message & vbCrLf & ex.StackTrace)
        Finally
            ' On every early return or exception the writer is still open and is closed here; on
            ' success it was already closed and set to Nothing above.
            If Not swFix Is Nothing Then
                swFix.Close()
                swFix.Dispose()
                swFix = Nothing
            End If
        End Try
    End Function

    ''' <summary>
    ''' 固定長定義情報の設定
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function initFixInfo() As Boolean
        ' Fills dtRecInfo with one row per record type (number, identifier, name, used flag,
        ' length) and dtRecDetail with one row per user-enabled field of each used record type
        ' (start, length, attribute, implied decimals, must flag). It also reads the basic record
        ' length, line-break mode and identifier position used by FixFileToCSVDs and
        ' CreateConvertDt.
        Try
            Dim drAry() As DataRow = Nothing
            Dim drColumn As DataRow = Nothing
            Dim alRecNo As New ArrayList
            Dim alCsvNo As New ArrayList

            SetFixDsInfo()
            recLength = FixXml.getFixBasicRecordLength()
            recCRLF = FixXml.getFixBasicCrlf()
            recIdentStart = FixXml.getFixBasicIdentStartByte()
            recIdentByte = FixXml.getFixBasicIdentByte()

            'レコード情報
            FixXml.getRecordInfoDrAry(drAry)
            For i As Integer = 0 To drAry.Length - 1
                Dim drRecInfo As DataRow = dtRecInfo.NewRow
                Dim intRecNo As Integer = FixXml.getRecordInfoNo(drAry(i))
                alRecNo.Add(intRecNo)
                drRecInfo("REC_NO") = intRecNo
                drRecInfo(c_IDENT) = FixXml.getRecordInfoIdent(drAry(i))
                drRecInfo(c_NAME) = FixXml.getRecordInfoName(drAry(i))
                drRecInfo(c_USED) = FixXml.getRecordInfoUserUsed(drAry(i))
                drRecInfo(c_LENGTH) = FixXml.getRecordInfoLength(drAry(i))
                dtRecInfo.Rows.Add(drRecInfo)
            Next
            dtRecInfo.AcceptChanges()
            drAry = Nothing

            'レコード詳細情報
            For i As Integer = 0 To alRecNo.Count - 1
                Dim intRecNo As Integer = GetIntegerItem(alRecNo(i))
                drAry = dtRecInfo.Select("REC_NO=" & CStr(intRecNo))
                Dim drRec As DataRow = drAry(0)
                Dim strIdent As String = CStr(drRec(c_IDENT))
                Dim intUsed As Integer = GetIntegerItem(drRec(c_USED))
                drAry = Nothing
                ' Fields are listed only for record types whose used value is 1; an unused type
                ' keeps its dtRecInfo row but gets no fields, and CreateConvertDt rejects its
                ' records.
                If intUsed = 1 Then
                    FixXml.getRecordDetailSetCsvNoList(alCsvNo, intRecNo)
                    For j As Integer = 0 To alCsvNo.Count - 1
                        Dim intCsvNo As Integer = GetIntegerItem(alCsvNo(j))
                        FixXml.getColumnDataRow(drColumn, intCsvNo)
                        Dim strItemName As String = FixXml.getItemName(drColumn)
                        Dim intUserUsed As Integer = FixXml.getUserUsed(drColumn)
                        Dim intMust As Integer = FixXml.getItemMust(drColumn)
                        ' A field becomes mandatory either by its own must value or by being named
                        ' in the definition's must list.
                        If intMust = 0 AndAlso mustArray.Contains(strItemName) Then
                            intMust = 1
                        End If
                        If intUserUsed = 1 Then
                            FixXml.getRecordDetailDr(drRec, CInt(alCsvNo(j)))
                            Dim intAttribute As Integer = FixXml.getRecordDetailColumnAttribute(drRec)
                            Dim intLength As Integer = FixXml.getRecordDetailColumnLength(drRec)
                            Dim intStart As Integer = FixXml.getRecordDetailColumnStart(drRec)
                            Dim intFewLength As Integer = FixXml.getRecordDetailFewLength(drRec)
                            Dim drDetail As DataRow = dtRecDetail.NewRow
                            drDetail("REC_NO") = intRecNo
                            drDetail(c_CSVNO) = intCsvNo
                            drDetail(c_NAME) = strItemName
                            drDetail(c_MUST) = intMust
                            drDetail(c_ATTRIBUTE) = intAttribute
                            drDetail(c_START) = intStart
                            drDetail(c_LENGTH) = intLength
                            drDetail(c_FEW_LENGTH) = intFewLength
                            dtRecDetail.Rows.Add(drDetail)
                        End If
                    Next
                    dtRecDetail.AcceptChanges()
                End If
            Next
            alRecNo = Nothing
            alCsvNo = Nothing
        Catch ex As Exception
            Throw New Exception(ex.Message & vbCrLf & ex.StackTrace)
        End Try
    End Function

    ''' <summary>
    ''' ＣＳＶ定義情報の設定
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function initCSVInfo() As Boolean
        ' Fills dtCsvColInfo with the CSV number and item name of every CSV column the user
        ' definition sets, which fixes the column order of the converted CSV. csvInfoHash receives
        ' each record number's used value.
        Try
            Dim drColumn As DataRow = Nothing
            Dim alCsvNo As New ArrayList

            SetCSVDsInfo()
            If XmlUserFixedFile <> String.Empty Then
                If IO.File.Exists(XmlUserFixedFile) = False Then
                    CsvXml = New clsInputXml(XmlDefaultFile)
                Else
                    CsvXml = New clsInputXml(XmlUserFixedFile)
                End If
            End If
            CsvXml.initInputXml()
            Dim dsCsv As New DataSet
            dsCsv = CsvXml.MyDs.Copy
            GetUseCSVRecordInfo(dsCsv, csvInfoHash)

            alCsvNo = CsvXml.getUserSetCsvNo()
            For i As Integer = 0 To alCsvNo.Count - 1
                Dim intCsvNo As Integer = GetIntegerItem(alCsvNo(i))
                CsvXml.getColumnDataRow(drColumn, CInt(alCsvNo(i)))
                Dim strItemName As String = CsvXml.getItemName(drColumn)
                Dim intUserUsed As Integer = CsvXml.getUserUsed(drColumn)
                Dim drCsvCol As DataRow = dtCsvColInfo.NewRow
                drCsvCol(c_CSVNO) = intCsvNo
                drCsvCol(c_NAME) = strItemName
                dtCsvColInfo.Rows.Add(drCsvCol)
            Next
            dtCsvColInfo.AcceptChanges()
            CsvXml = Nothing
            alCsvNo = Nothing
            dsCsv = Nothing
        Catch ex As Exception
            Throw New Exception(ex.Message & vbCrLf & ex.StackTrace)
        End Try
    End Function

    ''' <summary>
    ''' 固定長定義用テーブルの列設定
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub SetFixDsInfo()
        ' Adds the column schema to the fresh tables created by initProc. Calling it twice on the
        ' same tables would fail on duplicate column names.
        Try
            dtRecInfo.Columns.Add("REC_NO", GetType(Integer))
            dtRecInfo.Columns.Add(c_IDENT, GetType(String))
            dtRecInfo.Columns.Add(c_NAME, GetType(String))
            dtRecInfo.Columns.Add(c_USED, GetType(Integer))
            dtRecInfo.Columns.Add(c_LENGTH, GetType(Integer))

            dtRecDetail.Columns.Add("REC_NO", GetType(Integer))
            dtRecDetail.Columns.Add(c_CSVNO, GetType(Integer))
            dtRecDetail.Columns.Add(c_NAME, GetType(String))
            dtRecDetail.Columns.Add(c_MUST, GetType(Integer))
            dtRecDetail.Columns.Add(c_ATTRIBUTE, GetType(Integer))
            dtRecDetail.Columns.Add(c_LENGTH, GetType(Integer))
            dtRecDetail.Columns.Add(c_START, GetType(Integer))
            dtRecDetail.Columns.Add(c_FEW_LENGTH, GetType(Integer))
        Catch ex As Exception
            Throw New Exception(ex.Message & vbCrLf & ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' ＣＳＶ定義用テーブルの列設定
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub SetCSVDsInfo()
        Try
            dtCsvColInfo.Columns.Add(c_CSVNO, GetType(Integer))
            dtCsvColInfo.Columns.Add(c_NAME, GetType(String))
        Catch ex As Exception
            Throw New Exception(ex.Message & vbCrLf & ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' レコード毎の変換用テーブル作成
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub SetConvertDs()
        ' Creates one working table per record type, named by its identifier, with one text column
        ' per field in CSV-number order. Each table holds at most the latest record of its type
        ' while records are combined.
        Try
            Dim drRecAry() As DataRow = Nothing
            drRecAry = dtRecInfo.Select("", "REC_NO")
            For i As Integer = 0 To drRecAry.Length - 1
                Dim drRec As DataRow = drRecAry(i)
                Dim intRecNo As Integer = CInt(drRec("REC_NO"))
                Dim strIdent As String = CStr(drRec(c_IDENT))
                Dim drDetailAry() As DataRow = Nothing
                dsConvertFix.Tables.Add(strIdent)
                drDetailAry = dtRecDetail.Select("REC_NO=" & CStr(intRecNo), c_CSVNO)
                For j As Integer = 0 To drDetailAry.Length - 1
                    Dim strColName As String = CStr(drDetailAry(j)(c_NAME))
                    dsConvertFix.Tables(strIdent).Columns.Add(strColName, GetType(String))
                Next
            Next
        Catch ex As Exception
            Throw New Exception(ex.Message & vbCrLf & ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' ＣＳＶ出力用テーブル作成
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub SetCompCSVDt()
        ' The output table's columns are the CSV item names in CSV-number order. A field from a
        ' record table reaches the CSV only when its name equals one of these columns.
        Try
            Dim drColAry() As DataRow = Nothing
            drColAry = dtCsvColInfo.Select("", c_CSVNO)
            For i As Integer = 0 To drColAry.Length - 1
                Dim strColName As String = CStr(drColAry(i)(c_NAME))
                dtCompCSV.Columns.Add(strColName, GetType(String))
            Next
        Catch ex As Exception
            Throw New Exception(ex.Message & vbCrLf & ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' 固定長ファイルを読込みレコード単位に分割する
    ''' </summary>
    ''' <returns>制御結果(TRUE-成功/FALSE-失敗)</returns>
    ''' <remarks></remarks>
    Private Function FixFileToCSVDs() As Boolean
        ' Reads the whole file and splits it into fixed records. With line breaks, CRLF and LF are
        ' first turned into CR and the length from cmf.LenB must be a multiple of record length +
        ' 1. Example: record length 128 and three records ending with CRLF give 387, a multiple of
        ' 129; without the final line break it is 386 and the file is rejected.
        Try
            Dim strAll As String
            Dim intCnt As Integer = 0
            Dim strRecAry() As String = Nothing

            cmf = New clsCommonFunc
            Dim SR As New IO.StreamReader(strInputFile, System.Text.Encoding.GetEncoding(ENCODE))
            strAll = SR.ReadToEnd()
            SR.Close()

            Select Case recCRLF.ToUpper
                Case "CRLF", "CR", "LF"
                    '改行あり
                    If recCRLF.ToUpper = "CRLF" Then
                        strAll = strAll.Replace(vbCrLf, vbCr)
                    ElseIf recCRLF.ToUpper = "LF" Then
                        strAll = strAll.Replace(ControlChars.Lf, ControlChars.Cr)
                    End If
                    If cmf.LenB(strAll) Mod (recLength + 1) > 0 Then
                        ERR_MSG = "入力されたファイルのバイト数は基本レコード長と一致しません"
                        Return False
                    End If
                    ' Splitting on CR after the final line break leaves one empty last element, so
                    ' the record count is reduced by one below; CreateConvertDt skips that empty
                    ' element.
                    strRecAry = strAll.Split(ControlChars.Cr)
                    FixDataAryLst = New ArrayList(strRecAry)
                Case Else
                    '改行なし
                    If cmf.LenB(strAll) Mod recLength > 0 Then
                        ERR_MSG = "入力されたファイルのバイト数は基本レコード長と一致しません"
                        Return False
                    End If
                    ' Without line breaks the file is cut into record-length pieces with cmf.MidB:
                    ' a length of 256 with record length 128 gives two records.
                    Do While intCnt * recLength < cmf.LenB(strAll)
                        FixDataAryLst.Add(cmf.MidB(strAll, intCnt * recLength + 1, recLength))
                        intCnt += 1
                    Loop
            End Select
            strAll = Nothing

            If FixDataAryLst.Count = 0 Then
                ERR_MSG = "入力されたファイルは０レコードファイルです"
                Return False
            End If
            InputRecordCount = FixDataAryLst.Count
            If Not strRecAry Is Nothing Then InputRecordCount -= 1

            If CreateConvertDt() = False Then
                Return False
            End If

            Return True
        Catch ex As Exception
            Throw New Exception(ex.Message & vbCrLf & ex.StackTrace)
        End Try
    End Function

    ''' <summary>
    ''' レコードを組み合わせてＣＳＶ行を作成し出力する
    ''' </summary>
    ''' <returns>制御結果(TRUE-成功/FALSE-失敗)</returns>
    ''' <remarks></remarks>
    Private Function CreateConvertDt() As Boolean
        ' Combines hierarchical records 1 to 5 into CSV rows. Each record must be a known, used
        ' type, and every lower type must already be held. A type 5 record emits one row from the
        ' held types 1–4 plus itself. A new type 1, 2 or 4 while types 1–4 are all held and the
        ' last record was not 5 first emits the held 1–4 as a row. Rows are then written to swFix
        ' as comma-joined lines.
        Try
            Dim strBasicRecord As String
            Dim strIdent As String
            Dim drDetailAry() As DataRow = Nothing
            Dim blnOutFlg As Boolean = False
            Dim strTmpIdent As String = String.Empty
            Dim drNew As DataRow = Nothing
            Dim intRecNo As Integer = 0

            SetConvertDs()
            SetCompCSVDt()

            For i As Integer = 0 To FixDataAryLst.Count - 1
                strBasicRecord = FixDataAryLst(i).Trim
                If strBasicRecord <> String.Empty Then
                    '識別子チェック
                    strIdent = cmf.MidB(strBasicRecord, recIdentStart, recIdentByte)
                    intRecNo = GetRecordNo(strIdent)
                    If intRecNo = 0 Then
                        ERR_MSG = "入力されたファイルの識別子が正しくありません。" & vbCrLf & "定義に設定されていない識別子のレコードがあります。" & vbCrLf & "行：" & CStr(i + 1) & vbCrLf & "入力した識別子[" & strIdent & "]"
                        Return False
                    End If
                    If GetRecordUsed(intRecNo) = 0 Then
                        ERR_MSG = "利用していないレコードが存在します。" & vbCrLf & "行：" & CStr(i + 1) & vbCrLf & "レコード識別子[" & strIdent & "]"
                        Return False
                    End If

                    '上位レコードの存在チェック
                    If intRecNo > 1 Then
                        For j As Integer = 1 To intRecNo - 1
                            strTmpIdent = GetIdent(CStr(j))
                            If strTmpIdent <> String.Empty AndAlso dsConvertFix.Tables(strTmpIdent).Rows.Count = 0 Then
                                ERR_MSG = "レコード構成エラー。必須レコードが存在しません。" & vbCrLf & "行：" & CStr(i + 1) & vbCrLf & "不足しているレコードの識別子：[" & strTmpIdent & "]"
                                Return False
                            End If
                        Next
                    End If

                    Select Case intRecNo
                        Case 1, 2, 4
                            ' Trace for 1,2,3,4,5,5,4,1,2,3,4: each 5 emits 1-2-3-4-5, giving two
                            ' rows; the 4 after them only resets the flag, the following 1 emits
                            ' 1-2-3-4 for that 4 and is then held, and the final 4 is emitted
                            ' after the loop, five rows in all.
                            If blnOutFlg = False AndAlso CheckRecordDataExist(dsConvertFix, intRecNo) = True Then
                                '溜まっているレコードを１行として出力
                                drNew = dtCompCSV.NewRow
                                For j As Integer = 1 To 4
                                    strTmpIdent = GetIdent(CStr(j))
                                    If strTmpIdent <> String.Empty Then
                                        Dim drRec As DataRow = dsConvertFix.Tables(strTmpIdent).Rows(0)
                                        For Each dc As DataColumn In dsConvertFix.Tables(strTmpIdent).Columns
                                            If dtCompCSV.Columns.Contains(dc.ColumnName) Then
                                                drNew(dc.ColumnName) = drRec(dc.ColumnName)
                                            End If
                                        Next
                                    End If
                                Next
                                dtCompCSV.Rows.Add(drNew)

                                ' Holding a record clears its own type and every higher type, so a
                                ' new slip never inherits an old detail or pack record.
                                ClearTable(dsConvertFix, intRecNo)
                                drDetailAry = dtRecDetail.Select("REC_NO=" & CStr(intRecNo))
                                drNew = dsConvertFix.Tables(strIdent).NewRow
                                If SetMemoryRecordInfo(drNew, drDetailAry, strBasicRecord) = False Then
                                    ERR_MSG = ERR_MSG & vbCrLf & "行：" & CStr(i + 1)
                                    Return False
                                End If
                                dsConvertFix.Tables(strIdent).Rows.Add(drNew)
                                Continue For
                            End If
                            blnOutFlg = False
                    End Select

                    'レコードをメモリにセット
                    ClearTable(dsConvertFix, intRecNo)
                    drDetailAry = dtRecDetail.Select("REC_NO=" & CStr(intRecNo))
                    drNew = dsConvertFix.Tables(strIdent).NewRow
                    If SetMemoryRecordInfo(drNew, drDetailAry, strBasicRecord) = False Then
                        ERR_MSG = ERR_MSG & vbCrLf & "行：" & CStr(i + 1)
                        Return False
                    End If
                    dsConvertFix.Tables(strIdent).Rows.Add(drNew)

                    If intRecNo = 5 Then
                        '最下位レコードの場合は１行として出力
                        drNew = dtCompCSV.NewRow
                        For j As Integer = 1 To 4
                            strTmpIdent = GetIdent(CStr(j))
                            If strTmpIdent <> String.Empty Then
                                If dsConvertFix.Tables(strTmpIdent).Rows.Count = 0 Then
                                    ERR_MSG = "レコード構成エラー。必須レコードが存在しません。" & vbCrLf & "行：" & CStr(i + 1) & vbCrLf & "不足しているレコードの識別子：[" & strTmpIdent & "]"
                                    Return False
                                End If
                                Dim drRec As DataRow = dsConvertFix.Tables(strTmpIdent).Rows(0)
                                For Each dc As DataColumn In dsConvertFix.Tables(strTmpIdent).Columns
                                    If dtCompCSV.Columns.Contains(dc.ColumnName) Then
                                        drNew(dc.ColumnName) = drRec(dc.ColumnName)
                                    End If
                                Next
                            End If
                        Next
                        Dim drLast As DataRow = dsConvertFix.Tables(strIdent).Rows(0)
                        For Each dc As DataColumn In dsConvertFix.Tables(strIdent).Columns
                            If dtCompCSV.Columns.Contains(dc.ColumnName) Then
                                drNew(dc.ColumnName) = drLast(dc.ColumnName)
                            End If
                        Next
                        dtCompCSV.Rows.Add(drNew)
                        ' Set after emitting a 5 so that the next type 1, 2 or 4 does not emit the
                        ' same 1–4 again as a row without a 5.
                        blnOutFlg = True
                    End If
                End If
            Next

            '最終行の処理
            Select Case intRecNo
                ' Ending on a type 1 or 2 record means the last slip is incomplete. Ending on a 4
                ' emits it as a row without a 5; ending on a 3 or a 5 adds nothing more.
                Case 1, 2
                    strTmpIdent = GetIdent(CStr(intRecNo))
                    ERR_MSG = "レコード構成エラー。入力ファイル最終行に誤りがあります。" & vbCrLf & "レコードの識別子：[" & strTmpIdent & "]"
                    Return False
                Case 4
                    For j As Integer = 1 To intRecNo - 1
                        strTmpIdent = GetIdent(CStr(j))
                        If strTmpIdent <> String.Empty AndAlso dsConvertFix.Tables(strTmpIdent).Rows.Count = 0 Then
                            ERR_MSG = "レコード構成エラー。必須レコードが存在しません。" & vbCrLf & "行：" & CStr(FixDataAryLst.Count) & vbCrLf & "不足しているレコードの識別子：[" & strTmpIdent & "]"
                            Return False
                        End If
                    Next
                    drNew = dtCompCSV.NewRow
                    For j As Integer = 1 To 4
                        strTmpIdent = GetIdent(CStr(j))
                        If strTmpIdent <> String.Empty Then
                            Dim drRec As DataRow = dsConvertFix.Tables(strTmpIdent).Rows(0)
                            For Each dc As DataColumn In dsConvertFix.Tables(strTmpIdent).Columns
                                If dtCompCSV.Columns.Contains(dc.ColumnName) Then
                                    drNew(dc.ColumnName) = drRec(dc.ColumnName)
                                End If
                            Next
                        End If
                    Next
                    dtCompCSV.Rows.Add(drNew)
            End Select
            dtCompCSV.AcceptChanges()

            'ＣＳＶファイル出力
            For Each drComp As DataRow In dtCompCSV.Rows
                Dim strLine As String = String.Empty
                For Each dc As DataColumn In dtCompCSV.Columns
                    ' Text fields were already wrapped in double quotes by SetMemoryRecordInfo, so
                    ' CSV2StrAry can later keep commas inside them and strip the quotes.
                    strLine &= drComp(dc.ColumnName) & ","
                Next
                strLine = Mid(strLine, 1, Len(strLine) - 1)
                swFix.WriteLine(strLine)
            Next

            Return True
        Catch ex As Exception
            Throw New Exception(ex.Message & vbCrLf & ex.StackTrace)
        End Try
    End Function

    ''' <summary>
    ''' 固定長レコードの各項目をデータ行にセットする
    ''' </summary>
    ''' <param name="newRow">セット先データ行</param>
    ''' <param name="DrAry">レコード詳細情報</param>
    ''' <param name="TmpBasicRecord">固定長レコード</param>
    ''' <returns>制御結果(TRUE-成功/FALSE-失敗)</returns>
    ''' <remarks></remarks>
    Private Function SetMemoryRecordInfo(ByRef newRow As DataRow, ByVal DrAry() As DataRow, ByVal TmpBasicRecord As String) As Boolean
        ' Cuts each field out of a fixed record with cmf.MidB, trims it, enforces the must flag
        ' and stores it in the record's working row. Text fields are wrapped in double quotes.
        ' Numeric fields get their implied decimal point and are converted when possible.
        ' Non-numeric text in a numeric field is stored unchanged, leaving it to the later
        ' attribute check.
        Try
            Dim strValue As String = String.Empty
            For i As Integer = 0 To DrAry.Length - 1
                Dim drDetail As DataRow = DrAry(i)
                Dim strName As String = CStr(drDetail(c_NAME))
                Dim intStart As Integer = CInt(drDetail(c_START))
                Dim intLength As Integer = CInt(drDetail(c_LENGTH))
                Dim intAttribute As Integer = CInt(drDetail(c_ATTRIBUTE))
                Dim intMust As Integer = CInt(drDetail(c_MUST))
                Dim intCsvNo As Integer = CInt(drDetail(c_CSVNO))
                Dim intFewLength As Integer = CInt(drDetail(c_FEW_LENGTH))

                strValue = cmf.MidB(TmpBasicRecord, intStart, intLength)
                strValue = strValue.Trim
                '必須チェック
                If intMust = 1 AndAlso strValue = String.Empty Then
                    ERR_MSG = "必須項目が入力されていません。" & vbCrLf & "項目名：[" & strName & "]"
                    Return False
                End If

                If intAttribute = 1 Then
                    '数値項目
                    If Len(strValue) > 0 Then
                        If IsNumeric(strValue) = False Then
                            newRow(strName) = strValue
                        Else
                            ' Implied decimals, for example length 7 with 2 decimals: "0012345"
                            ' fills the field, so it becomes "00123.45". The padded value "
                            ' 12345" trims shorter, so the raw field is split instead and gives
                            ' "123.45"; "123    " has a blank fraction part and gives "123".
                            If intFewLength <> 0 Then
                                '小数部の編集
                                If intLength = Len(strValue) Then
                                    strValue = Mid(strValue, 1, intLength - intFewLength).Trim & "." & Mid(strValue, intLength - intFewLength + 1, intFewLength)
                                Else
                                    Dim strOrg As String = cmf.MidB(TmpBasicRecord, intStart, intLength)
                                    Dim strFew As String = Mid(strOrg, intLength - intFewLength + 1, intFewLength).Trim
                                    If strFew = String.Empty Then
                                        strValue = Mid(strOrg, 1, intLength - intFewLength).Trim
                                    Else
                                        strValue = Mid(strOrg, 1, intLength - intFewLength).Trim & "." & strFew
                                    End If
                                End If
                            End If
                            ' GetDecimalItemForFix returns a Decimal when the text parses and the
                            ' text itself otherwise.
                            newRow(strName) = GetDecimalItemForFix(strValue)
                        End If
                    End If
                Else
                    '文字項目
                    newRow(strName) = """" & strValue & """"
                End If
            Next

            Return True
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' 上位レコードがすべて揃っているかチェックする
    ''' </summary>
    ''' <param name="ds"></param>
    ''' <param name="recNo"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function CheckRecordDataExist(ByRef ds As DataSet, ByVal recNo As Integer) As Boolean
        ' Checks record types 1 to 4 regardless of recNo. A type missing from the definitions has
        ' an empty identifier and is ignored, so it never blocks a row.
        Try
            Dim strIdent As String = String.Empty
            For i As Integer = 1 To 4
                strIdent = GetIdent(CStr(i))
                If strIdent <> String.Empty AndAlso ds.Tables(strIdent).Rows.Count = 0 Then
                    Return False
                End If
            Next
            Return True
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' 指定レコード以下のテーブルをクリアする
    ''' </summary>
    ''' <param name="ds"></param>
    ''' <param name="recNo"></param>
    ''' <remarks></remarks>
    Private Sub ClearTable(ByRef ds As DataSet, ByVal recNo As Integer)
        ' Clears the working table of recNo and of every higher type up to 5; types missing from
        ' the definitions are skipped.
        Try
            Dim strIdent As String = String.Empty
            For i As Integer = recNo To 5
                strIdent = GetIdent(CStr(i))
                If strIdent <> String.Empty Then
                    ds.Tables(strIdent).Rows.Clear()
                End If
            Next
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' 数値変換（変換できない場合はそのまま返す）
    ''' </summary>
    ''' <param name="obj"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function GetDecimalItemForFix(ByVal obj As Object) As Object
        ' Unlike GetDecimalItem, a value that does not parse is returned unchanged instead of
        ' becoming 0.
        Try
            Dim decValue As Decimal = 0
            If IsDBNull(obj) Then
                Return obj
            End If
            If Decimal.TryParse(CStr(obj), decValue) Then
                Return decValue
            End If
            Return obj
        Catch ex As Exception
            Return obj
        End Try
    End Function

    ''' <summary>
    ''' 識別子からレコード番号を取得する
    ''' </summary>
    ''' <param name="paraIdent"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function GetRecordNo(ByVal paraIdent As String) As Integer
        ' Returns the record number for an identifier, or 0 when it is unknown or the lookup
        ' fails, for example when a quote in the identifier breaks the filter.
        Try
            Dim drAry() As DataRow = Nothing
            drAry = dtRecInfo.Select("IDENT='" & paraIdent & "'")
            If drAry.Length = 0 Then
                Return 0
            End If
            Dim drRec As DataRow = drAry(0)
            Return GetIntegerItem(drRec("REC_NO"))
        Catch ex As Exception
            Return 0
        End Try
    End Function

    ''' <summary>
    ''' レコード番号から識別子を取得する
    ''' </summary>
    ''' <param name="paraRecNo"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function GetIdent(ByVal paraRecNo As String) As String
        ' Returns the identifier of a record number, or an empty string when that type is not
        ' defined. The callers use the empty string to skip undefined types.
        Try
            Dim drAry() As DataRow = Nothing
            drAry = dtRecInfo.Select("REC_NO='" & paraRecNo & "'")
            If drAry.Length = 0 Then
                Return String.Empty
            End If
            Return drAry(0)(c_IDENT).ToString
        Catch ex As Exception
            Return String.Empty
        End Try
    End Function

    ''' <summary>
    ''' レコード番号から使用区分を取得する
    ''' </summary>
    ''' <param name="paraRecNo"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function GetRecordUsed(ByVal paraRecNo As Integer) As Integer
        ' Returns the used value of a record number, 0 when it is unknown, which CreateConvertDt
        ' treats the same as an unused record.
        Try
            Dim drAry() As DataRow = Nothing
            drAry = dtRecInfo.Select("REC_NO='" & CStr(paraRecNo) & "'")
            If drAry.Length = 0 Then
                Return 0
            End If
            Dim drRec As DataRow = drAry(0)
            Return GetIntegerItem(drRec(c_USED))
        Catch ex As Exception
            Return 0
        End Try
    End Function

    ''' <summary>
    ''' 入力定義XMLから必須項目名一覧を取得する
    ''' </summary>
    ''' <param name="ixmlInfoDs"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function GetOtherMustInfo(ByVal ixmlInfoDs As DataSet) As ArrayList
        ' Returns the item names listed in the definition's must table, or Nothing when the table
        ' or a column is missing. The callers iterate the result directly.
        Try
            Dim alMust As New ArrayList
            Dim drMustAry() As DataRow = Nothing
            drMustAry = ixmlInfoDs.Tables(c_INPUT_DATA_MUST).Select()
            If IsNothing(drMustAry) Then
                Return Nothing
            End If
            For i As Integer = 0 To drMustAry.Length - 1
                alMust.Add(GetStringItem(drMustAry(i)(c_MUST_COL_NAME)))
            Next
            Return alMust
        Catch ex As Exception
            Return Nothing
        End Try
    End Function
#End Region

#Region "履歴・メッセージ"
    ''' <summary>
    ''' 入出力履歴の書込み（正常終了）
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub RecInOutHistory()
        Try
            ' The written file name is strInputFile, which for fixed-length input is the converted
            ' CSV in the work folder. The pack count is not part of the history entry.
            HistoryObj.registInOutHistoryNotDBE(intInputType, 0, strDataID, InputRecordCount, 0, 0, HeaderUpdateCount, DetailUpdateCount, 0, 0, strInputFile, "正常終了", 0)
        Catch ex As Exception
            MsgBox("履歴の書込みに失敗しました", MsgBoxStyle.Exclamation, "履歴書込みエラー")
        End Try
    End Sub

    ''' <summary>
    ''' 入出力履歴の書込み（異常終了）
    ''' </summary>
    ''' <param name="strMsg"></param>
    ''' <remarks></remarks>
    Private Sub RecInOutErrorHistory(ByVal strMsg As String)
        Try
            ' Same entry as the normal one but with zero update counts, the error text as message
            ' and 9 as the final argument instead of 0.
            HistoryObj.registInOutHistoryNotDBE(intInputType, 0, strDataID, InputRecordCount, 0, 0, 0, 0, 0, 0, strInputFile, strMsg, 9)
        Catch ex As Exception
            MsgBox("履歴の書込みに失敗しました", MsgBoxStyle.Exclamation, "履歴書込みエラー")
        End Try
    End Sub

    ''' <summary>
    ''' 終了メッセージ表示
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub ShowEndMessage()
        Try
            ' The header and detail counts are UPDATE statements run, not rows the database
            ' reports as changed.
            MsgBox(scr.getMyTitle & "が正常に終了しました。" & vbCrLf & vbCrLf & _
                   "更新件数(伝票) ： " & CStr(HeaderUpdateCount) & " 件" & vbCrLf & _
                   "更新件数(明細) ： " & CStr(DetailUpdateCount) & " 件" & vbCrLf & _
                   "更新件数(荷姿) ： " & CStr(PackInfoUpdateCount) & " 件" & vbCrLf & _
                   "入力レコード数 ： " & CStr(InputRecordCount) & " 件" & vbCrLf, _
                   MsgBoxStyle.Information, Me.Text)
        Catch ex As Exception
            Throw
        End Try
    End Sub
#End Region

#Region "値変換"
    ''' <summary>
    ''' 文字列取得
    ''' </summary>
    ''' <param name="obj"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function GetStringItem(ByVal obj As Object) As String
        ' DBNull gives an empty string. Nothing also gives one, because ToString throws and the
        ' Catch returns empty.
        Try
            If IsDBNull(obj) Then
                Return String.Empty
            End If
            Return obj.ToString
        Catch ex As Exception
            Return String.Empty
        End Try
    End Function

    ''' <summary>
    ''' 数値取得
    ''' </summary>
    ''' <param name="obj"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function GetDecimalItem(ByVal obj As Object) As Decimal
        ' DBNull or unparseable text gives 0, for example "abc" gives 0, so a missing quantity is
        ' compared as zero.
        Try
            Dim decValue As Decimal = 0
            If IsDBNull(obj) Then
                Return 0
            End If
            If Decimal.TryParse(CStr(obj), decValue) Then
                Return decValue
            End If
            Return 0
        Catch ex As Exception
            Return 0
        End Try
    End Function

    ''' <summary>
    ''' 整数取得
    ''' </summary>
    ''' <param name="obj"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function GetIntegerItem(ByVal obj As Object) As Integer
        ' Integer.TryParse rejects decimals, so "3.0" gives 0, as do DBNull and any text that does
        ' not parse.
        Try
            Dim intValue As Integer = 0
            If IsDBNull(obj) Then
                Return 0
            End If
            If Integer.TryParse(CStr(obj), intValue) Then
                Return intValue
            End If
            Return 0
        Catch ex As Exception
            Return 0
        End Try
    End Function

    ''' <summary>
    ''' 論理値取得
    ''' </summary>
    ''' <param name="obj"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function GetBoolItem(ByVal obj As Object) As Boolean
        ' Only text that Boolean.TryParse accepts ("True" or "False", any letter case) is read;
        ' "1", "yes" and DBNull all give False.
        Try
            Dim blnValue As Boolean = False
            If IsDBNull(obj) Then
                Return False
            End If
            If Boolean.TryParse(CStr(obj), blnValue) Then
                Return blnValue
            End If
            Return False
        Catch ex As Exception
            Return False
        End Try
    End Function
#End Region

    ''' <summary>
    ''' ファンクションキー制御
    ''' </summary>
    ''' <param name="msg"></param>
    ''' <param name="keyData"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Protected Overrides Function ProcessCmdKey(ByRef msg As System.Windows.Forms.Message, ByVal keyData As System.Windows.Forms.Keys) As Boolean
        ' F4 and F10 are swallowed, F12 closes the form, and every other key goes to the base
        ' handler. KeyPreview is off while the key is handled and restored in Finally, even after
        ' an error.
        Try
            Me.KeyPreview = False
            Select Case keyData
                Case Keys.F4
                    Return True
                Case Keys.F10
                    Return True
                Case Keys.F12
                    '画面を閉じる
                    Me.Close()
                    Return True
                Case Else
                    Return MyBase.ProcessCmdKey(msg, keyData)
            End Select
        Catch ex As Exception
            MsgBox("画面処理に失敗しました" & vbCrLf & ex.Message & vbCrLf & ex.StackTrace, MsgBoxStyle.Exclamation, Me.Text)
        Finally
            Me.KeyPreview = True
        End Try
    End Function

End Class
