' Reads a packing data file chosen on the form, either as CSV or as fixed-length records, and runs
' it through a chain of import steps into the database. A button click runs PackingInpuProc, which
' checks the path, starts a progress display chosen by marker files, calls PackingInputFile and,
' on success, offers the shipping send screen. PackingInputFile resets the shared tables in
' initProc and turns fixed-length input into a CSV in the work folder. It then loads, checks, maps
' and writes the data and merges the summary quantities, calling ReturnNoSipFix when that last
' stage fails. Errors come back either as False with ERR_MSG text or as rewrapped exceptions.
Imports System.Math
Imports Microsoft.VisualBasic
Imports System.Data.SqlClient
Imports System.IO
Imports System.Text
Imports IT2CommonLib

Partial Public Class FrmV7PickPackingDataInput : Inherits IT2InOutCtl.FrmV7InputBase

#Region "主変数"

    Protected calc As New ClsFuncCalculation
    Public INPUT_ROW As String = "INPUT_ROW_NO"

    Public ParentInsertFlg As Boolean = True

    Protected RelationUsedFlg As Boolean = False

#Region "出荷確定荷主用"
    Protected NEW_PMNO As Decimal = 100000000000000000000D
    Protected NEW_PMNO_DB As Decimal = Decimal.Zero

    Protected LoopPackManageNo As Decimal = Decimal.Zero
#End Region

#End Region

#Region "画面コンストラクタ設定"
    ''' <summary>
    ''' Sets DataID to "PAC". PackingInpuProc passes that ID to PackingInputFile, where it picks the
    ''' input definition row in ConvertFIXToCSV, and it also gates the updateRootCD_soltezo call.
    ''' </summary>
    Public Sub New(ByRef paraInfo As IT2ShareInfo.clsShareInfo)
        MyBase.New(paraInfo)

        ' この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()

        '画面表示タイトル設定
        DISPLAY_ID = "DISP_INOUTPackingDataInput"
        DISPLAY_NAME = "frmPackingDataInput"

        DataID = "PAC"

    End Sub
#End Region

#Region "画面表示処理"

    ''' <summary>
    ''' Shows the screen through Display as soon as the form loads.
    ''' </summary>
    Protected Overrides Sub OnLoad(ByVal e As System.EventArgs)

        Call Display()

    End Sub

#End Region

#Region "共通イベント"

    ''' <summary>
    ''' The import runs synchronously on the UI thread, so the form stays busy until PackingInpuProc
    ''' returns.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click

        Call PackingInpuProc()

    End Sub

    ''' <summary>
    ''' ファイル入力処理
    ''' </summary>
    ''' <returns>判定結果Boolean</returns>
    ''' <remarks></remarks>
    Public Overridable Function PackingInpuProc() As Boolean

        'ショートカットキーの起動とマウス操作による起動時で振り分け
        NonDisp = True
        ' Both flags are reset to True on every run and then cleared only if their marker files
        ' exist, so an earlier run's state never carries over into StartProcDisp and EndProcDisp.
        NewDisp = True

        Try

            ' InputType is 1 for CSV and 2 for fixed-length. PackingInputFile converts only type
            ' 2. If no radio button is checked, the value from the previous run is kept.
            DataOutFlg = True

            If RdoCsv.Checked = True Then
                InputType = 1
            ElseIf RdoFix.Checked = True Then
                InputType = 2
            ElseIf RdoXml.Checked = True Then
                MsgBox("ＸＭＬファイルは処理できません", MsgBoxStyle.Exclamation, Me.Text)
                ' Ends with True after the message, without reading the file, so callers do not
                ' treat XML as a failed import.
                Return True
            End If

            '未入力チェック
            If txtInFile.Text = String.Empty Then
                MsgBox("入力ファイルパスが入力されていません", MsgBoxStyle.Exclamation, Me.Text)
                Return False
            End If

            '指定したファイル名がディレクトリとして存在する場合
            If Directory.Exists(txtInFile.Text) Then
                MsgBox("指定したファイル名はディレクトリとして存在します", MsgBoxStyle.Exclamation, Me.Text)
                Return False
            End If

            '指定したファイルが存在しない場合
            If File.Exists(txtInFile.Text) = False Then
                MsgBox("指定したファイルは存在しません", MsgBoxStyle.Exclamation, Me.Text)
                Return False
            End If

            Dim dirInfo As New System.IO.FileInfo(txtInFile.Text)
            '０バイトファイル
            If dirInfo.Length = 0 Then
                MsgBox("指定されたファイルは０バイトファイルです", MsgBoxStyle.Exclamation, Me.Text)
                Return False
            End If

            '画面無効化
            Me.Enabled = False

            '新動態起動フラグ設定(新動態を使用する場合に、非表示からのメッセージを出さない)
            '実行中ファイル存在チェック
            If File.Exists(info.DIR_XML & NonDisplayFile) = True Then
                'ファイル存在時、排他中
                NonDisp = False
            End If

            '実行中ファイル存在チェック
            If File.Exists(info.DIR_XML & NewDisplayFile) = True Then
                'ファイル存在時、排他中
                NewDisp = False
            End If

            '表示制御
            Call StartProcDisp()

            '共通処理(ファイル入力処理)へ
            If PackingInputFile(DataID, InputType, txtInFile.Text) = False Then

                '表示制御
                Call EndProcDisp()
                'エラーメッセージ
                If ERR_MSG <> String.Empty Then
                    MsgBox(ERR_MSG, MsgBoxStyle.Exclamation, scr.getMyTitle())
                End If
                Return False
            End If

            'ファイル入力成功の場合、RootCD設定
            If info.CHAIN_MODE = 17001 And DataID = "PAC" Then
                Call updateRootCD_soltezo()
            End If

            '表示制御
            Call EndProcDisp()

            'メッセージ
            Application.DoEvents()
            Me.Activate()
            If MsgBox(scr.getMyTitle() & "が正常に終了しました。" & _
                      vbCrLf & "送信画面を表示しますか？", _
                      MsgBoxStyle.YesNo + MsgBoxStyle.Information, scr.getMyTitle()) = MsgBoxResult.Yes Then
                '送信登録画面へ
                Dim NextFrm As New FrmV7ShipTrans(info)
                ' The next screen is modal and shares the same info object. The form is re-enabled
                ' right after it closes, which is before Finally runs.
                NextFrm.ShowDialog() : Me.Enabled = True
                NextFrm.Dispose()
            End If

            Return True

        Catch ex As IT2InOutCtl.IT2InOutException

            Call EndProcDisp()

            '終わったことを知らせる
            Application.DoEvents()
            Me.Activate()
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, Me.Text)
            Return False

        Catch ex As Exception

            Call EndProcDisp()

            '終わったことを知らせる
            Application.DoEvents()
            Me.Activate()
            MsgBox("ファイル入力処理にてエラーが発生しました" & vbCrLf & ex.Message & vbCrLf & ex.StackTrace, MsgBoxStyle.Critical, Me.Text)
            Return False

        Finally

            '画面有効化
            Me.Enabled = True

            '表示制御
            Call EndProcDisp()

        End Try

    End Function

#End Region

#Region "非表示｢起動終了処理"

    ''' <summary>
    ''' 起動処理
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub StartProcDisp()
        If NonDisp = True Then
            If NewDisp = False Then
                Try
                    Call createRunFile(info.DIR_WK & RunInOut)
                    System.Diagnostics.Process.Start(info.DIR_BIN_NEW & NewDispExe, "1")
                Catch ex As Exception
                    '何もしない
                End Try
            Else
                Disp = New IT2InOutCtl.clsThreadDisplay
                Disp.DisplayStartProc()
            End If

        End If

    End Sub

    ''' <summary>
    ''' 終了処理
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub EndProcDisp()
        Try
            If NonDisp = True Then
                If NewDisp = False Then
                    File.Delete(info.DIR_WK & RunInOut)
                Else
                    If IsNothing(Disp) = False Then
                        Disp.DisplayEndProc()
                    End If
                    ' Clearing Disp keeps a second call from ending the same display twice.
                    Disp = Nothing
                End If
            End If
        Catch ex As Exception
            'なにもしない
        End Try
    End Sub

    '実行中ファイル作成処理
    '引数　：ファイルパス
    '戻り値：
    Private Sub createRunFile(ByVal FilePath As String)
        Try
            Using fs As FileStream = File.Create(FilePath)
                fs.Close()
            End Using
        Catch ex As Exception

        End Try
    End Sub


#End Region

#Region "メインロジック"

    ''' <summary>
    ''' エラーメッセージを返します。
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property ERR_MSG() As String
        Get
            Return strErrMsg
        End Get
        Set(ByVal Value As String)
            strErrMsg = Value
        End Set
    End Property

    ''' <summary>
    ''' メインロジック
    ''' </summary>
    ''' <param name="DataID">データID</param>
    ''' <param name="InputType">入力フォーマット種別</param>
    ''' <param name="strFile">入力ファイルフルパス</param>
    ''' <returns>判定結果Boolean</returns>
    ''' <remarks></remarks>
    Public Function PackingInputFile(ByVal DataID As String, _
                                        ByVal InputType As Integer, _
                                        ByVal strFile As String) As Boolean

        Try

            ' These copies in shared fields are what the later steps read. The arguments are not
            ' passed on further.
            strDataID = DataID
            intInputType = InputType
            strInputFile = strFile

            '初期処理
            Call initProc()

            'FIX用変換処理(要CSV変換)
            If intInputType = 2 Then

                'FIX→CSV変換処理を行う。
                strInputFile = ConvertFIXToCSV()
                'FIX変換に失敗
                If strInputFile = String.Empty Then

                    ERR_MSG = "データ構成に不備があるため、入力処理は中止しました。" & vbCrLf & ERR_MSG

                    Return False
                End If

            End If

            'パッキングファイル取込み処理
            If InputFile2MemCsv() = False Then
                Return False

            End If

            'メモリ内データチェック
            If checkMemCsvInputData() = False Then
                Return False
            End If

            '設定ファイル取込処理
            If GetSettingsInfo() = False Then
                Return False
            End If

            '格納テーブル作成＆カラム・型追加
            Call CreateMemoryInfo()


            'パッキングファイル取込み処理制御
            If SetCSV2DataSet() = False Then
                Return False
            End If

            '取込チェック処理
            If PackingDataCheck() = False Then

                ' Prefixes only a non-empty message, so a check that failed silently stays silent
                ' in PackingInpuProc.
                If ERR_MSG <> String.Empty Then
                    ERR_MSG = "データ構成に不備があるため、入力処理は中止します。" & vbCrLf & ERR_MSG
                End If

                Return False
            End If

            'DB情報変換・設定、ロジック処理
            If DBMainProc() = False Then
                Return False
            End If

            'サマリーテーブル更新・マージ
            Try

                '明細分単位数量更新処理
                If Me.UpdateDetailLineSum() = False Then
                    '出荷確定済に戻す
                    Call ReturnNoSipFix()
                    Return False
                End If

                '集計表マージ処理(明細分単位数量→集計表へUpdate実行)
                Dim PMAistMerge As New batV7PickMerge(info)
                If PMAistMerge.PickMerge(fixDate) = False Then
                    '出荷確定済に戻す
                    Call ReturnNoSipFix()

                    ' A default text is set only when the merge left no message of its own, so its
                    ' own reason is kept.
                    If ERR_MSG = String.Empty Then
                        ERR_MSG = "集計表マージ処理に失敗しました"
                    End If

                    Return False

                End If

            Catch ex As Exception
                '出荷確定済に戻す
                Call ReturnNoSipFix()
                ERR_MSG = ex.Message & vbCrLf & ex.StackTrace & vbCrLf
                Return False
            End Try

            '終了処理
            Call ObjectDispose()

            Return True

        Catch ex As Exception
            Dim exthrow As Exception
            exthrow = New Exception(ex.Message & vbCrLf & ex.StackTrace)
            Throw exthrow
        End Try
    End Function

#Region "初期処理"

    ''' <summary>初期処理</summary>
    ''' <remarks></remarks>
    Private Sub initProc()

        Try
            'DBコントローラ
            DBEctl = info.DBECTL

            '履歴オブジェクト
            HistoryObj = CType(info.HISTORY_OBJECT, IT2History.clsRegistHistory)

            'チェーンコード、ユーザーコード
            strChainCode = info.CHAIN_CODE
            strUserCode = info.USER_CODE

            strXmlDir = info.DIR_CHAIN_XML
            strWKDir = info.DIR_WK

            'チェックファイル内容格納用データテーブル
            InputFileDt = New DataTable

            '入力ファイル内容(リスト)格納用リスト
            FixDataAryLst = New ArrayList

            '【更新処理用】
            '処理日付で読込
            DtOrderShipListWhereKeyInfo = New DataTable
            '明細番号で読込
            DtOrderShipDetailsWhereKeyInfo = New DataTable

            'パッキング、検品情報削除用
            '検品
            DtDelPackingDetailKey = New DataTable

            'パッキング
            DtDelPackingInfoKey = New DataTable

            '必須項目用テーブル
            DtMustInfo = New DataTable

            DtLoopKeyInfo = New DataTable
            DtHeaderItemInfo = New DataTable
            DtTradeNoInfo = New DataTable
            DtShipQuantInfo = New DataTable

            '【出荷確定データ格納用テーブル】情報格納用テーブル
            DtOrderUpdateInfo = New DataTable

            '実行列情報格納用テーブル
            DtCalcColInfo = New DataTable

            'データセット(メモリー上格納)関連の宣言
            DtMemLoopKeyInfo = New DataTable
            DtMemHeaderItemInfo = New DataTable
            DtMemTradeNoInfo = New DataTable
            DtMemOrderShipInfo = New DataTable
            DtMemCalcInfo = New DataTable
            DtMemPackingInfo = New DataTable

            DtMemStockOutInfo = New DataTable


            'FIX→CSV変換処理時用
            'XMLファイルの単票レコード順配列
            ARRAY_INPUTFILE_INDEX = New ArrayList
            '要素が明細の場合の詳細レコード順
            ARRAY_INPUTFILE_INDEX_CHILD = New ArrayList
            'レコード識別子
            ARRAY_INPUTFILE_REC_CODE = New ArrayList
            '明細コード
            ARRAY_INPUTFILE_CLAIM_CD = New ArrayList


            dtRecInfo = New DataTable
            dtRecDetail = New DataTable
            mustArray = New ArrayList

            csvInfoHash = New Hashtable
            dtCsvColInfo = New DataTable
            dsConvertFix = New DataSet

            dtCompCSV = New DataTable


            dtPackInfoCol = New DataTable           'パッキング情報項目取得用データテーブル
            dtPackDetailCol = New DataTable         'パッキング明細項目取得用データテーブル

            dsPackDetail = New DataSet              'パッキング明細取込用データセット
            dsPackInfo = New DataSet                'パッキング情報取込用データセット

            dtPackDetail = New DataTable            'パッキング明細データテーブル
            dtPackInfo = New DataTable              'パッキング情報用データテーブル

            'パッキング明細データの変更用
            htDelPackDetailSQL = New Hashtable

            'パッキング情報データの変更用
            htDelPackInfoSQL = New Hashtable

            '受信明細データの変更用
            htUpdOrderShipListSQL = New Hashtable

            'パッキング情報データの変更用
            htUpdOrderShipDetailSQL = New Hashtable


        Catch ex As Exception
            Dim exthrow As New Exception(ex.Message & vbCrLf & ex.StackTrace)
            Throw exthrow
        End Try

    End Sub

#End Region

#Region "FIX→CSV変換処理"
    ''' <summary>
    ''' Turns the fixed-length input into a CSV file in the work folder and returns that file's
    ''' path, or String.Empty on any checked failure. The record layout comes from the user
    ''' fixed-layout XML and the column list from the user CSV XML, falling back to the default
    ''' definition when a user file is missing.
    ''' </summary>
    Private Function ConvertFIXToCSV() As String

        Dim drIO As DataRow = Nothing

        Dim strCsvPath As String                    'CSV変換後のファイルパス

        Try

            'Fix変換用CSVファイル生成
            '名前
            strCsvPath = System.IO.Path.Combine(strWKDir, NEW_CSVFROMFIX_FILENAME)

            '既存ファイルあれば削除
            If File.Exists(strCsvPath) Then
                File.Delete(strCsvPath)
            End If

            '//////////////////////////////////////////////////////////////////
            'FIX→CSV変換用CSVファイル(WKに作成)作成
            'StreamWriter(Fix→CSV変換後の書き込み先)
            swFix = New StreamWriter(strCsvPath, True, System.Text.Encoding.GetEncoding(ENCODE))
            '//////////////////////////////////////////////////////////////////

            'FIXの定義ファイル(INPUTXML.MASTER.XML)を取得
            '定義ファイル名取得
            'clsInOutXmlオブジェクト生成
            IOxml = New IT2InOutCtl.clsInOutXml
            IOxml.initReadXml(strXmlDir)

            ' Looks up the input definition row for strDataID. The three file names used below
            ' come from this row.
            IOxml.getInOutDefineDr(drIO, strDataID, 1, 1)

            '// XMLのパスを取得
            XmlDefaultFile = IOxml.getDataDefFile(drIO)
            XmlDefaultFile = System.IO.Path.Combine(strXmlDir, XmlDefaultFile)

            'User_FIXED ファイル
            XmlUserFile = IOxml.getDataUsrFile(drIO)
            XmlUserFile = IO.Path.Combine(strXmlDir, XmlUserFile)

            XmlUserFixedFile = IOxml.getDataUsrFixFile(drIO)
            XmlUserFixedFile = IO.Path.Combine(strXmlDir, XmlUserFixedFile)

            'User_FIXED ファイルが存在しない時、デフォルトをUser_FIXED ファイルにコピー
            If XmlUserFixedFile <> String.Empty Then
                If File.Exists(XmlUserFixedFile) = False Then
                    System.IO.File.Copy(XmlDefaultFile, XmlUserFixedFile)
                End If
            End If

            '// XML解析オブジェクト
            FixXml = New IT2InOutCtl.clsInputXml(XmlUserFixedFile)
            FixXml.initInputXml()

            Dim paraCompDs As New DataSet
            paraCompDs = FixXml.MyDs.Copy

            mustArray.Clear()

            ' Names from the copied definition that GetOtherMustInfo returns. initFixInfo uses
            ' them to mark more columns as required.
            mustArray = GetOtherMustInfo(paraCompDs)

            'データ格納用Dataテーブル構築
            initFixInfo()

            'CSVデータ格納用Dataテーブル構築 
            initCSVInfo()

            If Me.FixFileToCSVDs = False Then
                Return String.Empty
            End If

            '終了処理
            swFix.Close()
            swFix.Dispose()
            swFix = Nothing

            FixXml = Nothing
            dsConvertFix = Nothing
            paraCompDs = Nothing


            Dim dirInfo As New IO.FileInfo(strCsvPath)

            '０バイトファイル
            If File.Exists(strCsvPath) = True Then
                If dirInfo.Length = 0 Then
                    'メッセージ
                    ERR_MSG = "レコード構成エラー。" & vbCrLf & "指定されたファイルのレコード構成が正しくありません。"
                    Return String.Empty
                End If
            End If
            Return strCsvPath

        Catch ex As Exception
            Dim exthrow As Exception
            exthrow = New Exception(ex.Message & vbCrLf & ex.StackTrace)
            Throw exthrow
        Finally
            ' Covers the early-return and exception paths, where the writer was not closed above.
            If swFix IsNot Nothing Then
                swFix.Close()
                swFix.Dispose()
                swFix = Nothing
            End If
        End Try


    End Function

#Region "データテーブル構築"
    ''' <summary>
    ''' Fills dtRecInfo with one row per RECORDINFO entry: number, identifier, name, used flag and
    ''' length. For each record whose used flag is 1, it then adds one dtRecDetail row per column
    ''' whose user-used flag is 1, with its CSV number, name, required flag, attribute, start
    ''' position and length. Callers ignore the Boolean result.
    ''' </summary>
    Private Function initFixInfo() As Boolean

        Dim drCollection() As DataRow = Nothing
        Dim dr As DataRow = Nothing

        Dim drTemp As DataRow = Nothing

        Try

            '定義切り出し

            'レコードNO
            Dim factRecNoAry As New ArrayList

            Dim factCvsNoAry As New ArrayList


            SetFixDsInfo()


            '// 基本部分取り出し
            'レコード長
            recLength = FixXml.getFixBasicRecordLength()
            recCRLF = FixXml.getFixBasicCrlf()
            recIdentStart = FixXml.getFixBasicIdentStartByte()
            recIdentByte = FixXml.getFixBasicIdentByte()

            ' RECORDINFO DataRowのArray取得
            FixXml.getRecordInfoDrAry(drCollection)

            ' RECORDINFOの件数分、dtRecInfoに登録
            For lopCounter As Integer = 0 To drCollection.Length - 1

                Dim workRowForInfo As DataRow
                workRowForInfo = dtRecInfo.NewRow

                '// レコードNO取り出し
                Dim factRecNo As Integer = FixXml.getRecordInfoNo(drCollection(lopCounter))
                factRecNoAry.Add(factRecNo)
                workRowForInfo("REC_NO") = factRecNo

                'レコード識別子
                '文字列として定義、保存
                workRowForInfo(c_IDENT) = FixXml.getRecordInfoIdent(drCollection(lopCounter))
                '' 項目名称
                workRowForInfo(c_NAME) = FixXml.getRecordInfoName(drCollection(lopCounter))

                'インポート・エクスポート対象使用
                workRowForInfo(c_USED) = FixXml.getRecordInfoUserUsed(drCollection(lopCounter))

                '' 項目長の設定
                workRowForInfo(c_LENGTH) = FixXml.getRecordInfoLength(drCollection(lopCounter))

                dtRecInfo.Rows.Add(workRowForInfo)

            Next

            dtRecInfo.AcceptChanges()

            drCollection = Nothing

            Dim intCount As Integer = 0
            For intCount = 0 To factRecNoAry.Count - 1

                Dim recNo As Integer = GetIntegerItem(factRecNoAry(intCount))

                ' レコードの対象判定
                drCollection = dtRecInfo.Select("REC_NO=" & recNo)

                ' A match always exists, because each number in factRecNoAry was added to
                ' dtRecInfo in the loop above.
                drTemp = drCollection(0)
                Dim recIdent As String = CStr(drTemp(c_IDENT))
                Dim userUsed As Integer = GetIntegerItem(drTemp(c_USED))
                drCollection = Nothing

                If userUsed = 1 Then

                    '確認対象のレコードの場合
                    '各項目nameでdtRecDetailに登録

                    'データ行数取り出し
                    FixXml.getRecordDetailSetCsvNoList(factCvsNoAry, recNo)


                    For lopCsvNo As Integer = 0 To factCvsNoAry.Count - 1


                        ' RECORDTYPEに定義されるCVSTAGNo、及び個別定義されている一般定義の列番号取り出し
                        ' 番号を元に、一般定義の定義[項目名]、[属性]を取り出す
                        Dim cvsDetailNo As Integer = GetIntegerItem(factCvsNoAry(lopCsvNo))

                        '番号を元に、該当する一般定義列のデータRowを取り出す
                        FixXml.getColumnDataRow(dr, cvsDetailNo)

                        Dim itemName As String = FixXml.getItemName(dr)
                        Dim userUsed2 As Integer = FixXml.getUserUsed(dr)
                        Dim itemMust As Integer = FixXml.getItemMust(dr)

                        ' A column not required in the fixed definition becomes required when its
                        ' name is in mustArray. For example, itemMust 0 with the name listed gives
                        ' 1. A column already marked 1 is left unchanged.
                        If itemMust = 0 Then
                            If mustArray.Contains(itemName) Then
                                '必須であったら1を立てる
                                itemMust = 1
                            End If
                        End If

                        ' Columns with a user-used flag other than 1 get no dtRecDetail row, so no
                        ' later step looks up their position.
                        If userUsed2 = 1 Then

                            FixXml.getRecordDetailDr(drTemp, CInt(factCvsNoAry(lopCsvNo)))

                            '項目属性
                            Dim factAttribute As Integer = FixXml.getRecordDetailColumnAttribute(drTemp)

                            ''項目長の設定
                            Dim factColumnLength As Integer = FixXml.getRecordDetailColumnLength(drTemp)

                            ''項目開始位置の設定
                            Dim factColumnStart As Integer = FixXml.getRecordDetailColumnStart(drTemp)

                            Dim workRow As DataRow
                            workRow = dtRecDetail.NewRow

                            workRow("REC_NO") = recNo

                            workRow(c_CSVNO) = cvsDetailNo
                            workRow(c_NAME) = itemName
                            workRow(c_MUST) = itemMust
                            workRow(c_ATTRIBUTE) = factAttribute
                            workRow(c_START) = factColumnStart
                            workRow(c_LENGTH) = factColumnLength

                            dtRecDetail.Rows.Add(workRow)

                        End If

                    Next

                    dtRecDetail.AcceptChanges()

                End If

            Next


            'aryListの削除
            factRecNoAry = Nothing
            factCvsNoAry = Nothing


        Catch ex As Exception
            Dim exthrow As Exception
            exthrow = New Exception(ex.Message & vbCrLf & ex.StackTrace)
            Throw exthrow
        End Try

    End Function

    ''' <summary>
    ''' Builds dtCsvColInfo, the list of CSV column numbers and names that the user CSV definition
    ''' marks as used. It also fills csvInfoHash through GetUseCSVRecordInfo. The default definition
    ''' is read only when the user file does not exist.
    ''' </summary>
    Private Function initCSVInfo() As Boolean

        Dim drTemp As DataRow = Nothing

        Dim workRow As DataRow

        Try

            '// 一般定義取り出し

            Dim factRecNoAry As New ArrayList
            Dim factCvsNoAry As New ArrayList

            'datatable 構築
            SetCSVDsInfo()

            If XmlUserFile <> String.Empty Then
                If File.Exists(XmlUserFile) = False Then
                    CsvXml = New IT2InOutCtl.clsInputXml(XmlDefaultFile)
                Else
                    CsvXml = New IT2InOutCtl.clsInputXml(XmlUserFile)
                End If
            End If

            'CSV基本定義読込

            CsvXml.initInputXml()


            Dim paraCompDs As New DataSet

            paraCompDs = CsvXml.MyDs.Copy
            GetUseCSVRecordInfo(paraCompDs, csvInfoHash)

            'ユーザー使用列のみ取得
            factCvsNoAry = CsvXml.getUserSetCsvNo()

            ' Only columns with a user-used flag of 1 become rows. The CSV number is kept so that
            ' later selects can order the columns.
            For lopCvs As Integer = 0 To factCvsNoAry.Count - 1

                Dim colNo As Integer = GetIntegerItem(factCvsNoAry(lopCvs))

                CsvXml.getColumnDataRow(drTemp, CInt(factCvsNoAry(lopCvs)))
                Dim itemName As String = CsvXml.getItemName(drTemp)
                Dim userUsed2 As Integer = CsvXml.getUserUsed(drTemp)

                If userUsed2 = 1 Then
                    workRow = dtCsvColInfo.NewRow
                    workRow(c_CSVNO) = colNo
                    workRow(c_NAME) = itemName
                    dtCsvColInfo.Rows.Add(workRow)
                End If
            Next

            dtCsvColInfo.AcceptChanges()

            'csvXmlの破棄
            CsvXml = Nothing

            'aryListの削除
            factRecNoAry = Nothing
            factCvsNoAry = Nothing

            paraCompDs = Nothing

        Catch ex As Exception
            Dim exthrow As Exception
            exthrow = New Exception(ex.Message & vbCrLf & ex.StackTrace)
            Throw exthrow
        End Try

    End Function

    ''' <summary>
    ''' Gives dtRecInfo and dtRecDetail their typed columns. It needs the fresh tables from
    ''' initProc, because adding these names again to the same table throws.
    ''' </summary>
    Private Sub SetFixDsInfo()
        Try
            '一般定義格納datatable (RECORDINFO）
            dtRecInfo.Columns.Add("REC_NO", GetType(Integer))
            dtRecInfo.Columns.Add(c_IDENT, GetType(String))
            dtRecInfo.Columns.Add(c_NAME, GetType(String))
            dtRecInfo.Columns.Add(c_USED, GetType(Integer))
            dtRecInfo.Columns.Add(c_LENGTH, GetType(Integer))

            '一般定義格納datatable (RECORDTYPE)
            dtRecDetail.Columns.Add("REC_NO", GetType(Integer))
            dtRecDetail.Columns.Add(c_CSVNO, GetType(Integer))
            dtRecDetail.Columns.Add(c_NAME, GetType(String))
            dtRecDetail.Columns.Add(c_MUST, GetType(Integer))
            dtRecDetail.Columns.Add(c_ATTRIBUTE, GetType(Integer))
            dtRecDetail.Columns.Add(c_LENGTH, GetType(Integer))
            dtRecDetail.Columns.Add(c_START, GetType(Integer))

        Catch ex As Exception
            Dim exthrow As New Exception(ex.Message & vbCrLf & ex.StackTrace)
            Throw exthrow
        End Try
    End Sub
    Private Sub SetCSVDsInfo()
        Try

            '一般定義格納datatable (RECORDTYPE)
            dtCsvColInfo.Columns.Add(c_CSVNO, GetType(Integer))
            dtCsvColInfo.Columns.Add(c_NAME, GetType(String))

        Catch ex As Exception
            Dim exthrow As New Exception(ex.Message & vbCrLf & ex.StackTrace)
            Throw exthrow
        End Try
    End Sub
    ''' <summary>
    ''' Creates one table in dsConvertFix for each record definition, in REC_NO order, named by the
    ''' record identifier. Its string columns follow dtRecDetail in CSV number order. A repeated
    ''' identifier or a repeated column name within one record throws DuplicateNameException.
    ''' </summary>
    Private Sub SetConvertDs()
        Dim recInfoRowCol() As DataRow = Nothing
        Dim recInfoRow As DataRow

        Try
            recInfoRowCol = dtRecInfo.Select("", "REC_NO")

            For intCount As Integer = 0 To recInfoRowCol.Length - 1

                recInfoRow = recInfoRowCol(intCount)

                Dim recNo As Integer = CInt(recInfoRow("REC_NO"))
                Dim recIdent As String = CStr(recInfoRow(c_IDENT))

                '各レコードをtableを生成
                dsConvertFix.Tables.Add(recIdent)

                Dim recDetailRowCol() As DataRow = Nothing
                ' Sorting by CSV number makes the column order of each record table match the
                ' order of the fixed-layout column list.
                recDetailRowCol = dtRecDetail.Select("REC_NO=" & recNo, c_CSVNO)


                For intCountCol As Integer = 0 To recDetailRowCol.Length - 1
                    Dim colname As String = CStr(recDetailRowCol(intCountCol)(c_NAME))
                    dsConvertFix.Tables(recIdent).Columns.Add(colname, GetType(String))

                Next

            Next

        Catch ex As Exception
            Dim exthrow As New Exception(ex.Message & vbCrLf & ex.StackTrace)
            Throw exthrow

        End Try

    End Sub
    ''' <summary>
    ''' Gives dtCompCSV one string column per used CSV column, in CSV number order, so its layout
    ''' follows dtCsvColInfo.
    ''' </summary>
    Private Sub SetCompCSVDt()
        Dim colCheckRowInfo() As DataRow = Nothing

        Try
            colCheckRowInfo = dtCsvColInfo.Select("", c_CSVNO)

            For intCount As Integer = 0 To colCheckRowInfo.Length - 1

                Dim itemname As String = CStr(colCheckRowInfo(intCount)(c_NAME))

                dtCompCSV.Columns.Add(itemname, GetType(String))
            Next

        Catch ex As Exception
            Dim exthrow As New Exception(ex.Message & vbCrLf & ex.StackTrace)
            Throw exthrow

        End Try

    End Sub


#End Region

#Region "FIX→CSV変換処理"
    ''' <summary>
    ''' Reads the whole input with the ENCODE encoding and splits it into records in FixDataAryLst.
    ''' When the layout names a terminator, every terminator is turned into CR, the total is checked
    ''' against recLength plus one, and the text is split on CR. Otherwise the text is cut into
    ''' recLength-sized pieces with no terminators. Then CreateConvertDt turns the records into
    ''' converted data.
    ''' </summary>
    Private Function FixFileToCSVDs() As Boolean
        Dim srFix As StreamReader                                                        '(入力ファイルの読み込みデータ格納用)
        Dim strFixInfo As String                                                            'データ1レコード格納用

        Dim intLopCount As Integer = 0
        Dim dataArray() As String = Nothing

        Try

            cmf = New IT2InOutCtl.clsCommonFunc

            srFix = New StreamReader(strInputFile, System.Text.Encoding.GetEncoding(ENCODE))
            strFixInfo = srFix.ReadToEnd()
            srFix.Close()

            Dim strRecCRLF As String = recCRLF.ToUpper
            Select Case strRecCRLF
                Case "CRLF", "CR", "LF"
                    ' Normalizing CRLF and LF to CR leaves exactly one terminator character per
                    ' record, so a single split character and a single length check serve all
                    ' three styles.
                    If recCRLF.ToUpper() = "CRLF" Then
                        strFixInfo = strFixInfo.Replace(vbCrLf, vbCr)
                    ElseIf recCRLF.ToUpper() = "LF" Then
                        strFixInfo = strFixInfo.Replace(vbLf, vbCr)
                    End If

                    'バイト数チェック()
                    If ((cmf.LenB(strFixInfo) Mod (recLength + 1)) > 0) Then
                        ERR_MSG = "入力されたファイルのバイト数は基本レコード長と一致しません"
                        Return False

                    End If

                    ' Because every record ends with CR, the split also gives one empty element
                    ' after the last CR, and that element is kept in FixDataAryLst.
                    dataArray = strFixInfo.Split(CType(vbCr, Char))
                    FixDataAryLst = New ArrayList(dataArray)

                ' Without terminators, records are cut by position alone, and dataArray stays
                ' Nothing for CreateConvertDt.
                Case Else

                    'バイト数チェック()
                    If ((cmf.LenB(strFixInfo) Mod recLength) > 0) Then
                        ERR_MSG = "入力されたファイルのバイト数は基本レコード長と一致しません"
                        Return False
                    End If

                    ' MidB positions start at 1. With recLength 100 and a text of 300, the loop
                    ' runs for counts 0, 1 and 2 and takes pieces starting at 1, 101 and 201.
                    Do While ((intLopCount * recLength) < cmf.LenB(strFixInfo))

                        FixDataAryLst.Add(cmf.MidB(strFixInfo, ((intLopCount * recLength) + 1), recLength))
                        intLopCount = intLopCount + 1

                    Loop

            End Select
            strFixInfo = Nothing

            '配列にデータがなかった場合
            If FixDataAryLst.Count = 0 Then
                ERR_MSG = "入力されたファイルは０レコードファイルです"
                Return False
            End If

            If Not Me.CreateConvertDt(dataArray) Then
                Return False
            End If

            Return True

        Catch ex As Exception
            Dim exThrow As New Exception(ex.Message & vbCrLf & ex.StackTrace)
            Throw exThrow
        End Try

    End Function

#End Region

#End Region

#End Region

End Class
