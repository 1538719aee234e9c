' Imports a packing data file that the user picks, in CSV or fixed-length form, into the database
' and then offers to open the shipment transmission screen. A button click runs PackingInpuProc,
' which checks the path, size and lock state of the file, disables the form, starts a progress
' display and calls PackingInputFile. PackingInputFile runs a fixed pipeline. initProc recreates
' the shared tables and hashtables. ConvertFIXToCSV turns a fixed-length file into a temporary CSV
' file, using the layouts that initFixInfo and initCSVInfo read from XML definitions and the
' records that FixFileToCSVDs splits out. The later steps load, check and store the data. Each
' step reads and writes class-level fields instead of taking arguments, and reports problems
' through ERR_MSG, so the steps must run in the order PackingInputFile calls them.
Option Explicit On
Imports IT2ShareInfo.clsShareInfo
Imports IT2InOutCtl
Imports System.IO
Imports System.IO.Directory
Imports System.IO.File
Imports IT2DBEngine.clsDBConnect
Imports IT2DBEngine.clsDBErrorCheck
Imports IT2DBEngine.clsDBException
Partial Public Class FrmV7PackingDataInput
    Private calc As New IT2CommonLib.ClsFuncCalculation
    Private INPUT_ROW As String = "INPUT_ROW_NO"
    Private ParentInsertFlg As Boolean = True
    Private RelationUsedFlg As Boolean = False
    Private strErrMsg As String     'ERRメッセージ格納
    Private FileCheck As clsInOutFileCheck
    Private wkDir, strProgramID, strFilePath As String
    Private FileColumns As clsFileColumns
    Private cmf As clsCommonFunc
    'continue key
    Private strContinueKey() As String
    Private strClaimCode() As String
    Private strClaimTerminal As String
    Private strFaxCode As String
    Private OriginKeyDataFile() As String
    Private ContinueKeyDataFile() As String
    Private StartKeys() As String
    Private ContinueKeys() As String
    Private KeyCode() As String
    Private strSetDate As String
    Private strSetJanCD As String
    'MakeClaimFile()
    Private TableName() As String
    Private ReqCode() As String
    '空白チェック用レングス
    Private BlanksLen As Integer
    Private NEW_PMNO As Decimal = 100000000000000000000D '新出荷識別子
    Private NEW_PMNO_DB As Decimal = 0 'DBMAX出荷識別子
    Private LoopPackManageNo As Decimal = 0
    Private strChainCode As String 'Mod 2007/09/18
    Private strUserCode As String 'Mod 2007/09/18

    ''' <summary>
    ''' Passes the shared info object to the base form and sets the screen identifiers. DataID "PAC"
    ''' later selects the data definition in ConvertFIXToCSV and allows the extra root-code update
    ''' in PackingInpuProc.
    ''' </summary>
    Public Sub New(ByRef paraInfo As IT2ShareInfo.clsShareInfo)
        MyBase.New(paraInfo)

        'この呼び出しは Windows フォーム デザイナで必要です。
        InitializeComponent()

        'InitializeComponent() 呼び出しの後で初期化処理を追加します。
        DISPLAY_ID = "DISP_INOUTPackingDataInput"
        DISPLAY_NAME = "frmPackingDataInput"
        DataID = "PAC"
    End Sub

    ''' <summary>
    ''' 画面が表示されたときの処理
    ''' </summary>
    ''' <remarks></remarks>
    Protected Overrides Sub OnLoad(ByVal e As System.EventArgs)
        '画面表示
        Display()
    End Sub

    ''' <summary>
    ''' The only trigger of the import in this form. The Boolean result of PackingInpuProc is
    ''' ignored here, because every outcome has already been reported to the user in a message box.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        PackingInpuProc()
    End Sub

#Region "入力処理"
    ''' <summary>
    ''' Runs one import from the UI. It validates the chosen file, picks a progress display mode,
    ''' calls PackingInputFile, and on success offers the transmission screen. It returns True only
    ''' when the import succeeds. Every failure shows its own message and returns False, and the
    ''' Finally block re-enables the form on all paths.
    ''' </summary>
    Public Overridable Function PackingInpuProc() As Boolean

        ' Both flags start True, and the flag files checked below can only switch them to False.
        ' NonDisp False means no progress display at all. NewDisp False, with NonDisp True, means
        ' an external display program is used instead of the display thread.
        NonDisp = True              '表示なし
        NewDisp = True
        Try
            'データ出力処理フラグON
            DataOutFlg = True
            'ラジオボタンの状態に応じてデータをセット
            If Me.RdoCsv.Checked = True Then
                ' 1 is CSV and 2 is fixed-length, matching the input types PackingInputFile
                ' expects. If no radio button is checked, InputType keeps whatever value it
                ' already held.
                InputType = 1
            ElseIf Me.RdoFix.Checked = True Then
                InputType = 2
            ElseIf Me.RdoXml.Checked = True Then
                ' XML input is refused here, so PackingInputFile is only ever reached with type 1
                ' or 2 from this form.
                MsgBox("ＸＭＬファイルは処理できません", MsgBoxStyle.Exclamation, Me.Text)
                Return False
            End If
            '存在チェック
            If Me.txtInFile.Text = String.Empty Then
                MsgBox("入力ファイルパスが入力されていません", MsgBoxStyle.Exclamation, Me.Text)
                Return False
            ElseIf System.IO.Directory.Exists(Me.txtInFile.Text) = True Then
                MsgBox("指定したファイル名はディレクトリとして存在します", MsgBoxStyle.Exclamation, Me.Text)
                Return False
            ElseIf System.IO.File.Exists(Me.txtInFile.Text) = False Then
                MsgBox("指定したファイルは存在しません", MsgBoxStyle.Exclamation, Me.Text)
                Return False
            End If
            '空ファイルチェック
            Dim fi As New System.IO.FileInfo(Me.txtInFile.Text)
            ' A zero-byte file is rejected before the lock test, so an empty file never reaches
            ' the parsers.
            If fi.Length = 0 Then
                MsgBox("指定されたファイルは０バイトファイルです", MsgBoxStyle.Exclamation, Me.Text)
                Return False
            End If
            'ファイルオープンチェック
            Try
                ' Opening for ReadWrite and closing at once shows whether another process holds
                ' the file. Any exception, including a permissions failure, is reported as the
                ' file being in use.
                System.IO.File.Open(Me.txtInFile.Text.Trim, IO.FileMode.Open, IO.FileAccess.ReadWrite).Close()
            Catch ex As Exception
                MsgBox("指定したファイルは別プロセスで使用中のため処理を行えません" & ControlChars.CrLf & _
                    "ファイルを閉じてから実行してください", MsgBoxStyle.Exclamation, Me.Text)
                Return False
            End Try

            '処理中は入力不可にする
            Me.Enabled = False
            '表示なしチェックファイル存在チェック
            If System.IO.File.Exists(info.DIR_XML & Me.NonDisplayFile) Then
                NonDisp = False
            End If
            If System.IO.File.Exists(info.DIR_XML & Me.NewDisplayFile) Then
                NewDisp = False
            End If
            StartProcDisp()
            ' On failure the progress display is closed before the message box, so the box is not
            ' left behind the display. An empty ERR_MSG means the failing step set no message, and
            ' the method then fails silently.
            If Me.PackingInputFile(DataID, InputType, txtInFile.Text) = False Then
                EndProcDisp()
                If Me.ERR_MSG <> String.Empty Then
                    MsgBox(Me.ERR_MSG, MsgBoxStyle.Exclamation, scr.getMyTitle)
                End If
                Return False
            Else
                ' An extra post-import step that runs only for this chain mode value and only for
                ' PAC data, after a successful import.
                If info.CHAIN_MODE = 17001 And DataID = "PAC" Then
                    updateRootCD_soltezo()
                End If
            End If
            ' EndProcDisp is called again in Finally. Repeating it does no harm, because Disp is
            ' set to Nothing after the first call and a missing run file is simply not deleted
            ' again.
            EndProcDisp()
            ' DoEvents lets pending repaints finish after the display closes, before the
            ' confirmation dialog appears.
            System.Windows.Forms.Application.DoEvents()
            Me.Activate()

            '戻り値
            '    True　　:正常終了
            '    False   :異常終了

            If MsgBox(scr.getMyTitle & "が正常に終了しました。" & vbCrLf & _
                         "送信画面を表示しますか？", MsgBoxStyle.YesNo Or MsgBoxStyle.Information, _
                         scr.getMyTitle) = MsgBoxResult.Yes Then
                ' ShowDialog blocks until the transmission form closes. The form is then
                ' re-enabled and the dialog disposed.
                Dim frmT As New FrmV7ShipTrans(info)
                frmT.ShowDialog() : Me.Enabled = True
                frmT.Dispose()
            End If
            Return True
        Catch ioex As IT2InOutCtl.IT2InOutException
            EndProcDisp()
            System.Windows.Forms.Application.DoEvents()
            Me.Activate()
            MsgBox(ioex.Message, MsgBoxStyle.Exclamation, _
            Me.Text)
            Return False
            'エラー処理
        Catch ex As Exception
            EndProcDisp()
            System.Windows.Forms.Application.DoEvents()
            Me.Activate()

            '2007.11.21 メッセージの間違いを修正
            MsgBox("ファイル入力処理にてエラーが発生しました" & vbCrLf & ex.Message & vbCrLf & ex.StackTrace, _
             MsgBoxStyle.Critical, Me.Text)

            Return False

        Finally
            '入力可に戻す
            Me.Enabled = True
            '2007.11.21 追加
            EndProcDisp()
        End Try
    End Function
    ''' <summary>
    ''' Chooses among three modes. Nothing is shown when NonDisp is False. An external program is
    ''' used when NewDisp is False. Otherwise a display thread is used.
    ''' </summary>
    Public Sub StartProcDisp()
        If NonDisp = True Then
            If NewDisp = False Then
                Try
                    '終了通知用ファイル作成
                    createRunFile(info.DIR_WK & RunInOut)
                    ' The empty run file in DIR_WK is created before the external program starts
                    ' with argument "1", and EndProcDisp deletes it afterwards. Any failure is
                    ' swallowed, so the import continues without a display.
                    System.Diagnostics.Process.Start(info.DIR_BIN_NEW & NewDispExe, "1")
                Catch ex As Exception
                End Try
            Else
                'スレッド作成
                Disp = New clsThreadDisplay
                ' The display object is kept in Disp so that EndProcDisp can stop it. EndProcDisp
                ' then clears Disp, so each import starts a fresh display.
                Disp.DisplayStartProc()
            End If
        End If
    End Sub

    '表示なしの場合は、終了通知用ファイル削除
    '2007.11.21 処理見直し
    Public Sub EndProcDisp()
        ' Mirrors the branches of StartProcDisp, so it must see the same NonDisp and NewDisp
        ' values that were in force when the display started. Errors are swallowed so that closing
        ' the display can never mask the import result.
        Try
            If NonDisp = True Then
                If NewDisp = False Then
                    '終了通知ファイル削除
                    System.IO.File.Delete(info.DIR_WK & RunInOut)
                Else
                    If Not IsNothing(Disp) Then
                        Disp.DisplayEndProc()
                    End If
                    Disp = Nothing
                End If
            End If
        Catch ex As Exception
        End Try

    End Sub
    '終了通知用ファイル作成
    Private Sub createRunFile(ByVal FilePath As String)
        ' File.Create makes an empty file, or truncates an existing one, and the Using block
        ' closes the handle at once, so only the file's existence carries meaning. Errors are
        ' ignored.
        Try
            Using FS As IO.FileStream = IO.File.Create(FilePath)
            End Using
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Carries the failure text from the pipeline steps back to PackingInpuProc through the
    ''' strErrMsg field. PackingInputFile clears it at the start of each run.
    ''' </summary>
    Public Property ERR_MSG() As String
        Get
            Return Me.strErrMsg
        End Get
        Set(ByVal Value As String)
            Me.strErrMsg = Value
        End Set
    End Property


#End Region


#Region "DLL関数"
    '***************************************************************************
    '*  機能：入力処理関数                                                     *
    '*  引数：DataID:データＩＤ                                                *
    '*        InputType：入力タイプ(0:XML 1:CSV 2:固定長)                      *
    '*        strFile:入力ファイル(フルパス)                                   *
    '*  戻値：True:正常終了, False:異常終了                                    *
    '***************************************************************************
    Public Function PackingInputFile(ByVal DataID As String, ByVal InputType As Integer, ByVal strFile As String) As Boolean
        ' Runs the import pipeline in a fixed order and stops at the first step that returns
        ' False, leaving that step's text in ERR_MSG. Any exception is rethrown as a plain
        ' Exception whose message also contains the original stack trace.
        Try
            ' The arguments are copied into fields because the step methods take no parameters and
            ' read these fields instead.
            strDataID = DataID
            intInputType = InputType
            strInputFile = strFile
            ' Cleared so that a message from an earlier run cannot be shown for this one. initProc
            ' then recreates all shared tables before any step uses them.
            ERR_MSG = String.Empty
            '全体に必要な変数などの初期処理
            Call initProc()


            ' A fixed-length file is first converted into a CSV file in the work directory, and
            ' strInputFile is replaced with that path. From here on, both input types follow the
            ' same CSV path. An empty return means the conversion failed, and the step's own
            ' message is placed after a general notice.
            If intInputType = 2 Then
                strInputFile = ConvertFIXToCSV()
                If strInputFile = String.Empty Then
                    ERR_MSG = "データ構成に不備があるため、入力処理は中止しました。" & vbCrLf & ERR_MSG
                    Return False
                End If
            End If

            'DBセット用のDsの作成
            If InputFile2MemCsv() = False Then
                Return False
            End If

            'データの内容をチェックする
            If checkMemCsvInputData() = False Then
                Return False
            End If

            '設定情報の取得
            If GetSettingsInfo() = False Then
                Return False
            End If
            'DsへCSVデータのセット
            '２．DBセット用のDsの作成ＩＮＩＴ前処理
            Call CreateMemoryInfo()
            ' CreateMemoryInfo is called just before this step so the in-memory structures exist
            ' when the CSV rows are copied into the dataset.
            If SetCSV2DataSet() = False Then
                Return False
            End If

            'データ構成が違う場合は処理を中止する
            If PackingDataCheck() = False Then
                ' The general notice is added only when PackingDataCheck left a message, so an
                ' empty ERR_MSG stays empty.
                If Me.ERR_MSG <> String.Empty Then
                    ERR_MSG = "データ構成に不備があるため、入力処理は中止します。" & vbCrLf & ERR_MSG
                End If
                Return False
            End If
            'DBにデータをセット
            If DBMainProc() = False Then
                Return False
            End If
            '変数の初期化
            Call ObjectDispose()
            ' ObjectDispose runs only on the success path. After a failed run, the next call to
            ' initProc recreates the tables anyway.
            Return True
        Catch ex As Exception
            ' Wrapping changes the exception type to Exception, which is why PackingInpuProc's
            ' handler for import-library exceptions never sees failures raised here.
            Throw New Exception(ex.Message & vbCrLf & ex.StackTrace)
        End Try
    End Function
#End Region

#Region "プロシージャー"

    '***************************************************************************
    '* 機能：変数の初期化                                                      *
    '***************************************************************************
    Private Sub initProc()

        ' Must run before every other step of a run. SetFixDsInfo and SetCSVDsInfo add named
        ' columns, and DataTable.Columns.Add throws on a duplicate name, so the tables have to be
        ' new, empty instances each time.
        Try

            ' The database control and history objects are taken from the shared info for the
            ' later DB steps.
            DBEctl = info.DBECTL
            HistoryObj = info.HISTORY_OBJECT
            'Mod start 2007/09//18
            strChainCode = info.CHAIN_CODE
            strUserCode = info.USER_CODE
            'Mod end 2007/09//18



            strXmlDir = info.DIR_CHAIN_XML
            ' strXmlDir holds the data definition XML files, and strWKDir receives the CSV
            ' converted from fixed-length input.
            strWKDir = info.DIR_WK

            '入力ファイルから作成したDT
            InputFileDt = New DataTable
            '固定長ファイルの場合には一時的に保存
            FixDataAryLst = New ArrayList

            'DBテーブルのWhere句用の情報
            DtOrderShipListWhereKeyInfo = New DataTable
            DtOrderShipDetailsWhereKeyInfo = New DataTable
            DtDelPackingDetailKey = New DataTable
            DtDelPackingInfoKey = New DataTable
            DtMustInfo = New DataTable             '必須項目
            DtLoopKeyInfo = New DataTable
            DtHeaderItemInfo = New DataTable
            DtTradeNoInfo = New DataTable          '取引先項目
            DtShipQuantInfo = New DataTable
            DtOrderUpdateInfo = New DataTable
            DtCalcColInfo = New DataTable     '計算項目

            'インプットファイル情報から作成
            DtMemLoopKeyInfo = New DataTable     'LoopKey情報
            DtMemHeaderItemInfo = New DataTable            'ヘッダー情報
            DtMemTradeNoInfo = New DataTable               '取引先情報
            DtMemOrderShipInfo = New DataTable      '配荷データ情報
            DtMemCalcInfo = New DataTable     '計算項目
            DtMemPackingInfo = New DataTable    'DB用パッキング情報
            DtMemStockOutInfo = New DataTable    '出庫実績情報

            ARRAY_INPUTFILE_INDEX = New ArrayList
            ARRAY_INPUTFILE_INDEX_CHILD = New ArrayList
            ARRAY_INPUTFILE_REC_CODE = New ArrayList
            ARRAY_INPUTFILE_CLAIM_CD = New ArrayList


            '固定長を使えるようにする用
            dtRecInfo = New DataTable
            dtRecDetail = New DataTable

            mustArray = New ArrayList
            csvInfoHash = New Hashtable

            ' Filled by initCSVInfo with the number and name of each user-enabled CSV column.
            ' SetCompCSVDt builds dtCompCSV's columns in that order.
            dtCsvColInfo = New DataTable  'CSVの列番号用DT

            dsConvertFix = New DataSet              '固定長を読み込むための候補用DS
            dtCompCSV = New DataTable               '変換したCSVDT
            dtPackInfoCol = New DataTable               '出荷情報内容説明Dt
            dtPackDetailCol = New DataTable               '出荷情報内容説明Dt
            dsPackDetail = New DataSet
            dsPackInfo = New DataSet
            dtPackDetail = New DataTable               '出荷情報内容Dt
            dtPackInfo = New DataTable               '出荷情報内容Dt

            htDelPackDetailSQL = New Hashtable
            htDelPackInfoSQL = New Hashtable
            htUpdOrderShipListSQL = New Hashtable
            htUpdOrderShipDetailSQL = New Hashtable
            recKeyInfoHash = New Hashtable

        Catch ex As Exception
            Throw New Exception(ex.Message & vbCrLf & ex.StackTrace)
        End Try
    End Sub

    '***************************************************************************
    '*  機能：固定長からCSVへコンバートする関数                                *
    '*  戻値：String                                                           *
    '***************************************************************************
    Private Function ConvertFIXToCSV() As String
        ' Returns the path of the converted CSV file, or an empty string on failure, in which case
        ' ERR_MSG is set by this method or by FixFileToCSVDs.
        Try
            Dim resRow As DataRow = Nothing
            ' Any earlier output is deleted first because the writer below opens in append mode,
            ' which would otherwise add this run's rows after the old ones.
            Dim strConvertFileName As String = Path.Combine(strWKDir, NEW_CSVFROMFIX_FILENAME)

            If File.Exists(strConvertFileName) = True Then
                File.Delete(strConvertFileName)
            End If

            swFix = New StreamWriter(strConvertFileName, True, System.Text.Encoding.GetEncoding(ENCODE))


            ' The definition table in the chain XML directory gives the default, user CSV and user
            ' fixed-length definition file names for strDataID. Each name is resolved against that
            ' directory.
            IOxml = New clsInOutXml
            IOxml.initReadXml(strXmlDir)
            'XMLからデータ定義ファイル名を取得
            IOxml.getInOutDefineDr(resRow, strDataID, 1, 1)
            'XMLファイル名の取得
            XmlDefaultFile = IOxml.getDataDefFile(resRow)
            XmlDefaultFile = Path.Combine(strXmlDir, XmlDefaultFile)

            XmlUserFile = IOxml.getDataUsrFile(resRow)
            XmlUserFile = Path.Combine(strXmlDir, XmlUserFile)

            XmlUserFixedFile = IOxml.getDataUsrFixFile(resRow)
            XmlUserFixedFile = Path.Combine(strXmlDir, XmlUserFixedFile)

            ' When the user fixed-length definition does not exist yet, it is created as a copy of
            ' the default definition, so a first run works from the defaults. For strings,
            ' comparing with Nothing is the same as comparing with an empty string.
            If XmlUserFixedFile <> Nothing Then
                If Not System.IO.File.Exists(XmlUserFixedFile) Then
                    System.IO.File.Copy(XmlDefaultFile, XmlUserFixedFile)
                End If
            End If

            'XMLから固定長ファイル用のクラスを読み込む
            FixXml = New clsInputXml(XmlUserFixedFile)
            FixXml.initInputXml()

            Dim dsFixColInfoMust As New DataSet
            ' A copy of the fixed-length definition goes to GetOtherMustInfo, which returns the
            ' item names kept in mustArray. initFixInfo uses that list to make items mandatory.
            dsFixColInfoMust = FixXml.MyDs.Copy
            mustArray.Clear()
            mustArray = GetOtherMustInfo(dsFixColInfoMust)


            'Initする処理
            Call initFixInfo()
            ' Both layout tables must be built before FixFileToCSVDs splits the file, and
            ' initFixInfo must finish first because it loads the record lengths and newline mode
            ' that the split uses.
            Call initCSVInfo()
            'FIXをCSVに変換する部分
            If FixFileToCSVDs() = False Then
                ' The writer is still open at this point. The Finally block below closes it.
                Return String.Empty
            End If


            ' The writer is closed before the size check so that buffered output is flushed and
            ' FileInfo.Length reports the real size.
            swFix.Close()
            swFix.Dispose()
            swFix = Nothing
            FixXml = Nothing
            dsConvertFix = Nothing
            dsFixColInfoMust = Nothing

            '変換した結果、CSVファイルが少ない場合にはエラーで処理中止
            If System.IO.File.Exists(strConvertFileName) Then
                Dim fi As New System.IO.FileInfo(strConvertFileName)
                ' A conversion that wrote nothing is treated as a record-structure error, even
                ' though FixFileToCSVDs returned True.
                If fi.Length = 0 Then
                    ERR_MSG = "レコード構成エラー。" & vbCrLf & _
                    "指定されたファイルのレコード構成が正しくありません。"
                    Return String.Empty
                End If
            End If

            Return strConvertFileName
        Catch ex As Exception
            Throw New Exception(ex.Message & vbCrLf & ex.StackTrace)
        Finally
            ' This cleanup matters only on early returns and exceptions. On the normal path, swFix
            ' is already Nothing here.
            If Not swFix Is Nothing Then
                swFix.Close()
                swFix.Dispose()
                swFix = Nothing
            End If
        End Try
    End Function

    '***************************************************************************
    '*  機能：固定長を変換してCSVデータを作成するためのInitする部分            *
    '*  戻値：true false                                                       *
    '***************************************************************************
    '固定長から CSV出力 -> クラス化　Start---------------------------
    Private Function initFixInfo() As Boolean

        ' First reads the file-wide settings from the fixed-length definition (record length,
        ' newline mode, identifier start byte and identifier byte count) into fields used by the
        ' later steps. It then fills dtRecInfo with one row per record type and dtRecDetail with
        ' the items of each used record type.
        Try
            Dim dr As DataRow() = Nothing
            Dim drFix As DataRow = Nothing
            Dim arrRecInfo As New ArrayList
            Dim arrDetail As New ArrayList
            '固定長ファイル用のDsの作成
            SetFixDsInfo()
            '基本レコード長を取得
            recLength = FixXml.getFixBasicRecordLength
            '改行コード
            recCRLF = FixXml.getFixBasicCrlf
            '識別子開始Byte
            recIdentStart = FixXml.getFixBasicIdentStartByte
            '識別子Byte数
            recIdentByte = FixXml.getFixBasicIdentByte

            FixXml.getRecordInfoDrAry(dr)

            Dim intRecNo As Integer
            Dim strRecIdent As String
            ' First pass: one dtRecInfo row per record definition. The REC_NO values are also
            ' collected in arrRecInfo to drive the second pass.
            For i As Integer = 0 To dr.Length - 1
                Dim drRec As DataRow = dtRecInfo.NewRow
                'レコードインデックスを取得
                intRecNo = FixXml.getRecordInfoNo(dr(i))
                arrRecInfo.Add(intRecNo)
                drRec("REC_NO") = intRecNo
                drRec(c_IDENT) = FixXml.getRecordInfoIdent(dr(i))
                drRec(c_NAME) = FixXml.getRecordInfoName(dr(i))
                drRec(c_USED) = FixXml.getRecordInfoUserUsed(dr(i))
                drRec(c_LENGTH) = FixXml.getRecordInfoLength(dr(i))
                dtRecInfo.Rows.Add(drRec)
            Next

            dtRecInfo.AcceptChanges()

            dr = Nothing

            '各レコードに所属するレコード情報を取得

            Dim intRecNo2 As Integer
            Dim strRecName As String
            Dim intRecUsed As Integer
            ' Second pass: each REC_NO is looked up again in dtRecInfo. dr(0) always exists
            ' because every number in arrRecInfo was added as a row in the first pass.
            For ii As Integer = 0 To arrRecInfo.Count - 1
                intRecNo = GetIntegerItem(arrRecInfo(ii))
                dr = dtRecInfo.Select("REC_NO=" & intRecNo)
                Dim drRecInfo As DataRow = dr(0)
                strRecIdent = drRecInfo(c_IDENT)
                intRecUsed = GetIntegerItem(drRecInfo(c_USED))
                dr = Nothing

                '利用される場合のみセットする
                If intRecUsed = 1 Then
                    ' Record types whose used flag is not 1 contribute no detail rows at all, so
                    ' none of their items reach the conversion.
                    FixXml.getRecordDetailSetCsvNoList(arrDetail, intRecNo)
                    For kk As Integer = 0 To arrDetail.Count - 1
                        intRecNo2 = GetIntegerItem(arrDetail(kk))
                        FixXml.getColumnDataRow(drFix, intRecNo2)
                        strRecName = FixXml.getItemName(drFix)
                        Dim intUserUse As Integer
                        Dim intMust As Integer
                        intUserUse = FixXml.getUserUsed(drFix)
                        intMust = FixXml.getItemMust(drFix)

                        ' The mandatory flag can only be raised, never cleared. For example, an
                        ' item marked 0 in the layout whose name appears in mustArray is stored
                        ' with must = 1, while an item already marked 1 stays 1.
                        If intMust = 0 Then
                            If mustArray.Contains(strRecName) Then
                                intMust = 1
                            End If
                        End If

                        '利用の場合のみ
                        If intUserUse = 1 Then

                            FixXml.getRecordDetailDr(drRecInfo, arrDetail(kk))

                            Dim intRecDetailAttribute As Integer
                            Dim intRecDetailLength As Integer
                            Dim intRecDetailStart As Integer
                            Dim intRecDetailFewLength As Integer


                            intRecDetailAttribute = FixXml.getRecordDetailColumnAttribute(drRecInfo)
                            intRecDetailLength = FixXml.getRecordDetailColumnLength(drRecInfo)
                            intRecDetailStart = FixXml.getRecordDetailColumnStart(drRecInfo)
                            intRecDetailFewLength = FixXml.getRecordDetailFewLength(drRecInfo)


                            ' Each row is keyed by the record's REC_NO and the item's CSV number,
                            ' and stores the attribute, start, length and few-length values read
                            ' from the definition. Only items with the user-used flag set to 1 are
                            ' stored.
                            Dim drRecDetail As DataRow = dtRecDetail.NewRow
                            drRecDetail("REC_NO") = intRecNo
                            drRecDetail(c_CSVNO) = intRecNo2
                            drRecDetail(c_NAME) = strRecName
                            drRecDetail(c_MUST) = intMust
                            drRecDetail(c_ATTRIBUTE) = intRecDetailAttribute
                            drRecDetail(c_START) = intRecDetailStart
                            drRecDetail(c_LENGTH) = intRecDetailLength
                            drRecDetail(c_FEW_LENGTH) = intRecDetailFewLength
                            dtRecDetail.Rows.Add(drRecDetail)
                        End If
                    Next
                    dtRecDetail.AcceptChanges()
                End If
            Next
            arrRecInfo = Nothing
            arrDetail = Nothing
        Catch ex As Exception
            Throw New Exception(ex.Message & vbCrLf & ex.StackTrace)
        End Try
    End Function
    '***************************************************************************
    '*  機能：固定長を変換してCSVデータを作成するためのInitする部分            *
    '*  戻値：true false                                                       *
    '***************************************************************************
    Private Function initCSVInfo() As Boolean
        ' Builds dtCsvColInfo from the CSV definition. It uses the user file when that file exists
        ' and otherwise the default file, so the converted CSV follows the user's column
        ' selection.
        Try
            Dim drCsv As DataRow = Nothing
            Dim arrCsv As New ArrayList
            Dim intCsvNo As Integer
            Dim strColName As String

            SetCSVDsInfo()

            If XmlUserFile <> Nothing Then
                If System.IO.File.Exists(XmlUserFile) = False Then
                    'CSV用
                    CsvXml = New clsInputXml(XmlDefaultFile)
                Else
                    CsvXml = New clsInputXml(XmlUserFile)
                End If
            End If

            CsvXml.initInputXml()

            Dim dsColInfoMust As New DataSet
            ' A copy of the CSV definition is used to fill csvInfoHash with the information that
            ' each record uses.
            dsColInfoMust = CsvXml.MyDs.Copy

            'ハッシュテーブルに各レコードの持つ情報をセット
            GetUseCSVRecordInfo(dsColInfoMust, csvInfoHash)

            ' Only numbers returned by getUserSetCsvNo are considered, and of those only items
            ' with the user-used flag set to 1 become rows, each keeping its CSV number for later
            ' ordering.
            arrCsv = CsvXml.getUserSetCsvNo

            For i As Integer = 0 To arrCsv.Count - 1
                intCsvNo = GetIntegerItem(arrCsv(i))
                CsvXml.getColumnDataRow(drCsv, arrCsv(i))
                strColName = CsvXml.getItemName(drCsv)
                If CsvXml.getUserUsed(drCsv) = 1 Then
                    Dim dtRowCsvCol As DataRow = dtCsvColInfo.NewRow
                    dtRowCsvCol(c_CSVNO) = intCsvNo
                    dtRowCsvCol(c_NAME) = strColName
                    dtCsvColInfo.Rows.Add(dtRowCsvCol)
                End If
            Next

            dtCsvColInfo.AcceptChanges()

            CsvXml = Nothing
            arrCsv = Nothing
            dsColInfoMust = Nothing
        Catch ex As Exception
            Throw New Exception(ex.Message & vbCrLf & ex.StackTrace)
        End Try
    End Function
    '***************************************************************************
    '*  機能：固定長用のテーブルに必要なカラムをセットする                     *
    '*  戻値：なし                                                             *
    '***************************************************************************
    Private Sub SetFixDsInfo()
        ' Defines the columns of the two layout tables. It relies on initProc having created fresh
        ' tables, because adding a column name twice throws.
        Try
            dtRecInfo.Columns.Add("REC_NO", GetType(System.Int32))
            dtRecInfo.Columns.Add(c_IDENT, GetType(System.String))
            dtRecInfo.Columns.Add(c_NAME, GetType(System.String))
            dtRecInfo.Columns.Add(c_USED, GetType(System.Int32))
            dtRecInfo.Columns.Add(c_LENGTH, GetType(System.Int32))

            dtRecDetail.Columns.Add("REC_NO", GetType(System.Int32))
            dtRecDetail.Columns.Add(c_CSVNO, GetType(System.Int32))
            dtRecDetail.Columns.Add(c_NAME, GetType(System.String))
            dtRecDetail.Columns.Add(c_MUST, GetType(System.Int32))
            dtRecDetail.Columns.Add(c_ATTRIBUTE, GetType(System.Int32))
            dtRecDetail.Columns.Add(c_LENGTH, GetType(System.Int32))
            dtRecDetail.Columns.Add(c_START, GetType(System.Int32))
            dtRecDetail.Columns.Add(c_FEW_LENGTH, GetType(System.Int32))
        Catch ex As Exception
            Throw New Exception(ex.Message & vbCrLf & ex.StackTrace)
        End Try
    End Sub
    '***************************************************************************
    '*  機能：固定長を変換してCSVにする空DSを作成                             *
    '*  戻値：                                                       *
    '***************************************************************************
    Private Sub SetCSVDsInfo()

        ' Gives dtCsvColInfo its two columns, the CSV number and the item name, before initCSVInfo
        ' fills it.
        Try
            dtCsvColInfo.Columns.Add(c_CSVNO, GetType(System.Int32))
            dtCsvColInfo.Columns.Add(c_NAME, GetType(System.String))
        Catch ex As Exception
            Throw New Exception(ex.Message & vbCrLf & ex.StackTrace)
        End Try
    End Sub

    '***************************************************************************
    '*  機能：固定長からCSVに変換する準備                       *
    '*  戻値：                                                       *
    '***************************************************************************
    Private Sub SetConvertDs()

        ' Adds one table to dsConvertFix for each record type, named by its identifier and taken
        ' in REC_NO order. Each table's string columns are the record's used items, in CSV-number
        ' order. A repeated identifier, or a repeated item name within one record, makes
        ' Tables.Add or Columns.Add throw.
        Try
            '固定長ファイルから読み込みDSへのコラム
            Dim drFix As DataRow()
            drFix = dtRecInfo.Select("", "REC_NO")

            For i As Integer = 0 To drFix.Length - 1
                Dim dtr As DataRow = drFix(i)
                Dim intRecNo As Integer = dtr.Item("REC_NO")
                Dim strIdent As String = dtr.Item(c_IDENT)
                dsConvertFix.Tables.Add(strIdent)

                Dim drDetail As DataRow()
                drDetail = dtRecDetail.Select("REC_NO=" & intRecNo, c_CSVNO)

                For ii As Integer = 0 To drDetail.Length - 1
                    Dim strRecName As String = drDetail(ii).Item(c_NAME)
                    dsConvertFix.Tables(strIdent).Columns.Add(strRecName, GetType(System.String))
                Next
            Next
        Catch ex As Exception
            Throw New Exception(ex.Message & vbCrLf & ex.StackTrace)
        End Try
    End Sub

    Private Sub SetCompCSVDt()

        Try
            'CSVファイルの列番号情報
            Dim drFix As DataRow()
            ' The empty filter selects every row, sorted by CSV number, so dtCompCSV's columns
            ' follow the order of the CSV file.
            drFix = dtCsvColInfo.Select("", c_CSVNO)

            For i As Integer = 0 To drFix.Length - 1
                Dim strRecName As String = drFix(i).Item(c_NAME)
                dtCompCSV.Columns.Add(strRecName, GetType(System.String))

            Next
        Catch ex As Exception
            Throw New Exception(ex.Message & vbCrLf & ex.StackTrace)
        End Try
    End Sub
    '***************************************************************************
    '*  機能：ＦＩＸの入力ファイルをCSVの構造を持つDSに入れる                  *
    '*  戻値：true or false                                                    *
    '***************************************************************************
    Private Function FixFileToCSVDs() As Boolean

        ' Reads the whole input file into one string and splits it into records in FixDataAryLst.
        ' It checks the total length against the record length from the definition and returns
        ' False with ERR_MSG set on a mismatch or when no records are found.
        Try
            Dim crlf As String
            Dim dataRec As String
            Dim lineCnt As Integer = 0
            Dim strArray() As String = Nothing
            cmf = New clsCommonFunc
            Dim sr As StreamReader

            sr = New StreamReader(strInputFile, System.Text.Encoding.GetEncoding(ENCODE))
            dataRec = sr.ReadToEnd
            sr.Close()


            '改行区分がＣＲＬＦの場合
            crlf = recCRLF.ToUpper
            ' With a newline mode, CRLF and LF are both replaced by CR, so every record ends in
            ' exactly one CR and takes recLength + 1. For example, with recLength 128 and three
            ' CRLF lines, the text becomes 3 × 129 = 387 and 387 Mod 129 = 0. If the final newline
            ' is missing, the length is 386 and the check fails.
            If crlf = "CRLF" OrElse crlf = "CR" OrElse crlf = "LF" Then
                'When設定　上位レベルでからcrlf取得出来ない時の対策
                'A set when it leaves from a high rank level and it cannot acquire crlf


                If recCRLF.ToUpper = "CRLF" Then
                    dataRec = dataRec.Replace(vbCrLf, vbCr)

                ElseIf recCRLF.ToUpper = "LF" Then
                    dataRec = dataRec.Replace(vbLf, vbCr)
                End If


                If cmf.LenB(dataRec) Mod (recLength + 1) > 0 Then
                    ERR_MSG = "入力されたファイルのバイト数は基本レコード長と一致しません"
                    Return False
                End If
                'レコードをFixDataArylstに入れる
                strArray = dataRec.Split(New Char() {ControlChars.Cr})
                FixDataAryLst = New ArrayList(strArray)
            Else
                ' Without a newline mode, records follow each other directly, so the length must
                ' be an exact multiple of recLength. For example, with recLength 100 and a length
                ' of 300, MidB takes records starting at positions 1, 101 and 201, using 1-based
                ' positions.
                If cmf.LenB(dataRec) Mod recLength > 0 Then
                    ERR_MSG = "入力されたファイルのバイト数は基本レコード長と一致しません"
                    Return False
                End If
                'CRが無いファイルはレコード長があっている前提
                Do While lineCnt * recLength < cmf.LenB(dataRec)
                    '改行なし、レコード長が一定の単一ファイル：固定長読込み

                    FixDataAryLst.Add(cmf.MidB(dataRec, lineCnt * recLength + 1, recLength))
                    lineCnt = lineCnt + 1

                Loop
            End If

            ' The full file text is released once the records have been copied out.
            dataRec = Nothing
            If FixDataAryLst.Count = 0 Then
                ERR_MSG = "入力されたファイルは０レコードファイルです"
                Return False
            End If

            ' strArray is assigned only on the newline path, so CreateConvertDt receives Nothing
            ' for files that have no newline mode.
            If CreateConvertDt(strArray) = False Then
                Return False
            End If
            Return True
        Catch ex As Exception
            Throw New Exception(ex.Message & vbCrLf & ex.StackTrace)
        End Try
    End Function

#End Region

End Class
