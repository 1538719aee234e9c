' Lets the user pick a received CSV file from the CamtData subfolder of the work directory, listed
' by the timestamp in its name, and copy it to a chosen output folder. On load, screen control
' binds the controls, comboDataSet fills the date list from file names, and the output folder is
' restored from the per-user settings XML. btnOutPut_Click turns the selected display string back
' into a file name, copies the file with overwrite, and records history. When the form closes, the
' folder is written back to the XML only if an output was attempted, as tracked by DataOutFlg.
Imports System.IO
Imports System.Drawing
Imports System.ComponentModel
Imports IT2CommonLib.clsCommonFnc
Imports IT2CommonLib.ComDefine
Imports IT2DBEngine.SQLClass
Imports IT2DBEngine.SQLClass.typDatabaseParameter

''' <summary>
''' CAMTデータファイル出力
''' </summary>
Public Class FrmV7CamtDataOutput
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Comes from the constructor and must be set before Load, which uses it for directories, user
    ''' code and history.
    ''' </summary>
    Dim info As IT2ShareInfo.clsShareInfo
    Dim scr As IT2ScreenCtl.clsScreenCtl
    Public GnXml As IT2CommonLib.clsGeneralXml
    ''' <summary>
    ''' Resolved under info.DIR_CHAIN_XML, and shared by the read on load and the write on close.
    ''' </summary>
    Public GnSetFile As String = "GN_DATA_OUTPUT_DISPSET.xml"
    Const DISPLAY_ID = "DISP_INOUTFrmV7CamtDataOutput"
    Dim DISPLAY_NAME As String = "FrmV7CamtDataOutput"
    '*********************************************************************************
    '   XML情報（セーブファイルタグネーム）宣言
    '*********************************************************************************
    Public Const c_OUT_FILE As String = "OUT_FILE"  '出力先フォルダ
    ''' <summary>
    ''' Set before the copy runs, so a failed copy still causes the folder to be saved on close.
    ''' </summary>
    Public DataOutFlg As Boolean = False            'データファイル出力された場合TRUE
    ''' <summary>
    ''' Key under which the output folder is stored in the settings XML, and the data ID in the
    ''' output history.
    ''' </summary>
    Const DataID As String = "CAM"                  'データID

#Region "コンストラクタ"
    ''' <summary>
    ''' Only stores the shared info; all setup that depends on it waits for Load.
    ''' </summary>
    Public Sub New(ByVal parainfo As IT2ShareInfo.clsShareInfo)
        '   この呼び出しはデザイナーで必要です。
        InitializeComponent()
        '   InitializeComponent() 呼び出しの後で初期化を追加します。
        info = parainfo
    End Sub
#End Region

#Region "Load"
    Private Sub FrmV7CamtDataOutput_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            '画面遷移
            scr = New IT2ScreenCtl.clsScreenCtl(info.DBECTL, info.CHAIN_CODE, info.USER_CODE)
            ' The screen definition file is named after DISPLAY_ID, inside the chain XML folder.
            scr.initScreen(System.IO.Path.Combine(info.DIR_CHAIN_XML, DISPLAY_ID & ".xml"))
            Me.Text = scr.getMyTitle() '画面Tittle取得
            DISPLAY_NAME = Me.Text

            'シンプルバインド
            scr.setSimpleObjectProperty(Me.cboRecDate)
            scr.setSimpleObjectProperty(Me.txtOutputPath)
            scr.setSimpleObjectProperty(Me.lblMsg)
            scr.setSimpleObjectProperty(Me.lblRecDate)
            scr.setSimpleObjectProperty(Me.lblOutPutFilePath)
            scr.setSimpleObjectProperty(Me.grpWhere)
            scr.setSimpleObjectProperty(Me.btnOutPut)

            '受信日時コンボボックスセット
            comboDataSet()

            '設定値XML
            GnXml = New IT2CommonLib.clsGeneralXml(System.IO.Path.Combine(info.DIR_CHAIN_XML, GnSetFile))
            ' GnXml must exist before getSetFileInfo reads from it, and setSetFileInfo on close
            ' writes through this same instance.
            GnXml.initWriteXml()
            getSetFileInfo()

            ' Reached only if every step above succeeded; any exception skips this history entry,
            ' but the form still opens.
            info.setProcHistory(Me.Text, Me.Text & "画面開始", 0)
        Catch ex As Exception
            MsgBox("画面展開時エラー" & vbCrLf & ex.Message, MsgBoxStyle.Critical, Me.Text)
        End Try
    End Sub
#End Region

#Region "ツールバーボタン"
    Private Sub ToolBar1_ButtonClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles ToolBar1.ButtonClick
        Try
            ' The clicked button is never checked, so every toolbar button closes the form.
            Me.Close()
        Catch ex As Exception
            MsgBox(ex.Message.ToString & vbCrLf & ex.StackTrace.ToString, MsgBoxStyle.Critical, Me.Text)
        End Try
    End Sub
#End Region

#Region "出力処理実行ボタン押下"
    Private Sub btnOutPut_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOutPut.Click
        Try
            Dim FileName As String = String.Empty
            Dim CopyFilePath As String = String.Empty
            Dim DstFilePath As String = String.Empty
            Dim hist As IT2History.clsRegistHistory = info.HISTORY_OBJECT
            ' With no selection, SelectedItem is Nothing, which VB compares as equal to an empty
            ' string, so an empty list is caught here too.
            If cboRecDate.SelectedItem = String.Empty Then
                MsgBox("受信日時が選択されていません。", MsgBoxStyle.Exclamation, Me.Text)
                Exit Sub
            End If

            If txtOutputPath.Text.Trim() = String.Empty Then
                MsgBox("出力フォルダが指定されていません。", MsgBoxStyle.Exclamation, Me.Text)
                Exit Sub
            End If

            ' The trimmed path checked here is the same value used for the destination below.
            If Not System.IO.Directory.Exists(txtOutputPath.Text.Trim()) Then
                MsgBox("指定された出力フォルダは存在しません。", MsgBoxStyle.Exclamation, Me.Text)
                Exit Sub
            End If

            ' This undoes the display format built in comboDataSet, so both must change together.
            ' For example, "2014/10/08 11:11:18.123" becomes "20141008111118123.csv". The listing
            ' lists only .csv files, and the copy always expects a .csv source.
            FileName = CType(cboRecDate.SelectedItem, String)
            FileName = Replace(FileName, "/", "")
            FileName = Replace(FileName, ":", "")
            FileName = Replace(FileName, ".", "")
            FileName = Replace(FileName, " ", "")
            FileName &= ".csv"

            ' Rebuilt from the same folder that comboDataSet scans, so the source exists unless
            ' the file was removed after the list was filled.
            CopyFilePath = System.IO.Path.Combine(System.IO.Path.Combine(info.DIR_WK, "CamtData"), FileName)
            DstFilePath = System.IO.Path.Combine(txtOutputPath.Text.Trim(), FileName)

            ' Copy overwrites anyway; this prompt is the only chance to keep an existing
            ' destination file.
            If System.IO.File.Exists(DstFilePath) Then
                If MsgBox("既に対象ファイルが存在しています。" & vbCrLf & "上書きしますか？", MsgBoxStyle.Question + MsgBoxStyle.YesNo, Me.Text) = MsgBoxResult.No Then
                    Exit Sub
                End If
            End If
            'ファイル出力処理開始
            Me.DataOutFlg = True
            info.setProcHistory(Me.Text, "データファイル出力処理開始", 0)
            ' The inner catch adds both paths to the message and rethrows to the outer catch,
            ' which shows it, so the success history below is skipped on failure.
            Try
                System.IO.File.Copy(CopyFilePath, DstFilePath, True)
            Catch mye As Exception
                Throw New Exception("ファイルコピー処理にてエラー" & vbCrLf & _
                                    "コピー元ファイル場所：" & CopyFilePath & vbCrLf & _
                                    "コピー先ファイル場所：" & DstFilePath & vbCrLf & _
                                    mye.Message)
            End Try
            ' Written only after a successful copy, keyed by DataID and the destination path.
            hist.registInOutHistoryNotDBE(1, 1, DataID, 0, DstFilePath, "正常", 0)
            info.setProcHistory(Me.Text, "データファイル出力処理終了", 0)
            MsgBox("ファイル出力が完了しました。", MsgBoxStyle.Information, Me.Text)
        Catch ex As Exception
            MsgBox("出力処理にてエラー発生" & vbCrLf & ex.Message, MsgBoxStyle.Critical, Me.Text)
        End Try
    End Sub
#End Region

#Region "出力先フォルダ参照"
    Private Sub LinkLabel1_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel1.LinkClicked
        Try
            ' Using disposes the dialog; on cancel the text box keeps its current value.
            Using dialog As New FolderBrowserDialog()
                dialog.Description = "出力フォルダを指定してください。"

                If dialog.ShowDialog() = DialogResult.OK Then
                    txtOutputPath.Text = dialog.SelectedPath
                End If
            End Using
        Catch ex As Exception
            MsgBox("出力フォルダ選択ダイアログエラー" & vbCrLf & ex.Message, MsgBoxStyle.Critical, Me.Text)
        End Try
    End Sub
#End Region

#Region "コンボボックスセット"
    ''' <summary>
    ''' Rebuilds the list each call; a missing folder leaves it empty because the items are cleared
    ''' first.
    ''' </summary>
    Private Sub comboDataSet()
        Try
            Dim dirCamt As String = System.IO.Path.Combine(info.DIR_WK, "CamtData")
            Dim CheckData As New DataSet
            Dim StrDate As String = String.Empty
            Dim StrRecDate As String = String.Empty
            Dim RecDateDr As DataRow = Nothing

            cboRecDate.Items.Clear()
            cboRecDate.Text = String.Empty
            If Not System.IO.Directory.Exists(dirCamt) Then
                Exit Sub
            End If

            'ソート用
            CheckData.Tables.Add()
            ' Single-column table used only to sort the collected strings.
            CheckData.Tables(0).Columns.Add("VALUE", GetType(String))

            For Each Chkfile As String In System.IO.Directory.GetFiles(dirCamt)
                StrDate = System.IO.Path.GetFileNameWithoutExtension(Chkfile)
                ' Accepts only 17-character names with a .csv extension in any letter case, for
                ' example "20141008111118123.csv".
                If StrDate.Length = 17 AndAlso String.Compare(System.IO.Path.GetExtension(Chkfile), ".csv", True) = 0 Then
                    ' Inserts separators by position: "20141008111118123" becomes "2014/10/08
                    ' 11:11:18.123".
                    StrRecDate = Mid(StrDate, 1, 4) & "/" & Mid(StrDate, 5, 2) & "/" & Mid(StrDate, 7, 2) & " " & _
                                 Mid(StrDate, 9, 2) & ":" & Mid(StrDate, 11, 2) & ":" & Mid(StrDate, 13, 2) & "." & _
                                 Mid(StrDate, 15, 3)
                    Dim tmpDate As Date = Date.MinValue
                    ' Drops names whose digits do not form a real date, such as month 13; parsing
                    ' follows the current culture.
                    If DateTime.TryParse(StrRecDate, tmpDate) Then
                        RecDateDr = CheckData.Tables(0).NewRow()
                        RecDateDr("VALUE") = StrRecDate
                        CheckData.Tables(0).Rows.Add(RecDateDr)
                    End If
                End If
            Next

            '受信日時コンボボックス
            For Each dr As DataRow In CheckData.Tables(0).Select("", "VALUE DESC")
                ' Every value has the same zero-padded layout, so the descending string sort is
                ' also newest-first by time.
                cboRecDate.Items.Add(dr("VALUE"))
            Next
        Catch ex As Exception
            ' Rethrown with a prefix so that Load's catch reports it.
            Throw New Exception("コンボボックス作成に失敗しました。" & vbCrLf & ex.Message)
        End Try
    End Sub
#End Region

#Region "設定値ファイルへの書き込み"
    ''' <summary>
    ''' XMLファイル設定
    ''' </summary>
    Private Sub setSetFileInfo()
        Try
            '出力先フォルダ書込
            GnXml.setEditValue(info.USER_CODE, DataID, c_OUT_FILE, txtOutputPath.Text)
            GnXml.xmlFileMake()
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' XMLファイルセット
    ''' </summary>
    Private Sub getSetFileInfo()
        Try
            Dim FilePath As String = String.Empty
            ' An empty value means nothing was saved yet and clears the box; read errors are
            ' ignored and leave the text unchanged.
            FilePath = GnXml.getValue(info.USER_CODE, DataID, c_OUT_FILE)
            If FilePath = String.Empty Then
                txtOutputPath.Text = ""
            Else
                txtOutputPath.Text = FilePath
            End If
        Catch ex As Exception
        End Try
    End Sub
#End Region

#Region "OnClosing"
    Protected Overrides Sub OnClosing(ByVal e As System.ComponentModel.CancelEventArgs)
        Try
            ' Saves the folder only when an output was attempted, so a folder that was just
            ' browsed but never used is not remembered.
            If DataOutFlg Then
                setSetFileInfo()
            End If
            info.setProcHistory(Me.Text, Me.Text & "画面終了", 0)
        Catch ex As Exception
        End Try
    End Sub
#End Region

#Region "プロセスコマンドキー"
    Protected Overrides Function ProcessCmdKey(ByRef msg As System.Windows.Forms.Message, ByVal keyData As System.Windows.Forms.Keys) As Boolean
        Try
            ' KeyPreview is off while the key is handled, and Finally sets it back on, even on the
            ' early Return paths.
            Me.KeyPreview = False
            Select Case keyData
                Case Keys.F4
                    ' F4 and F10 are consumed with no action, so neither the controls nor the base
                    ' class receive them.
                    Return True
                Case Keys.F10
                    Return True
                Case Keys.F12
                    ' F12 behaves like the toolbar button, and closing still passes through
                    ' OnClosing.
                    Me.Close()
                    Return True
                Case Else
                    Return MyBase.ProcessCmdKey(msg, keyData)
            End Select
        Catch ex As Exception
            MsgBox("画面処理に失敗しました" & vbCrLf & ex.Message & vbCrLf & ex.StackTrace, MsgBoxStyle.Critical, Me.Text)
        Finally
            Me.KeyPreview = True
        End Try
    End Function
#End Region

End Class
