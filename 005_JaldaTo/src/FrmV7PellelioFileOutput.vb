' Exports extracted data as numbered pairs of a data file and an empty trigger file. OutPutProc
' builds a clsOutputProc and loads the layout for DataID. It then reserves the next free ODD/TRG
' pair through setOutFilePath and asks for confirmation when no condition is set. Next it starts a
' progress display, extracts OutDs, writes it as CSV to the data path and only then creates the
' trigger. Every exit tears the progress display down. Finally clears OutDs and Out and re-enables
' the form.
Imports System.IO
Imports IT2CommonLib
Imports IT2InOutCtl
Imports IT2ShareInfo
Imports GrapeCity.Win.MultiRow
Imports CyveVex

Public Class FrmV7PellelioFileOutput
    Inherits IT2InOutCtl.FrmV7OutputBase

#Region "初期化・FORM"
    ''' <summary>
    ''' SaaSFlag 0 selects the standard display ID and DataID "DAI". Any other value selects the
    ''' SaaS display ID and "DSS". DISPLAY_NAME is the same in both cases, and DataID later chooses
    ''' the layout in initOutputProc.
    ''' </summary>
    Public Sub New(ByRef paraInfo As clsShareInfo, Optional ByVal SaaSFlag As Integer = 0)
        MyBase.New(paraInfo)

        '***FORM項目の初期化
        ' この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()

        If SaaSFlag = 0 Then
            DISPLAY_ID = "DISP_INOUTPellelioFileOutput"
            DISPLAY_NAME = "FrmV7PellelioFileOutput"
            DataID = "DAI"
        Else
            DISPLAY_ID = "DISP_INOUTPellelioFileOutputSaaS"
            DISPLAY_NAME = "FrmV7PellelioFileOutput"
            DataID = "DSS"
        End If
    End Sub

    ''' <summary>
    ''' コントロール描画完了時処理
    ''' </summary>
    Protected Overrides Sub OnLoad(ByVal e As System.EventArgs)
        MyBase.OnLoad(e)

        '***表示形態初期設定
        Me.Display()
    End Sub


#End Region

#Region "ボタン　実行処理"
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Me.OutPutProc()
    End Sub

#End Region

#Region "出力ファイルパス　取得処理"
    ''' <summary>
    ''' Returns the paths of a pair through the ByRef parameters. Each path is a name built from ODD
    ''' or TRG plus a four-digit zero-padded number, and neither file of the pair exists yet. It
    ''' returns False after a message when no number is free or an exception occurs.
    ''' </summary>
    Private Function setOutFilePath(ByRef oddPath As String, ByRef trgPath As String) As Boolean
        Try
            Dim oddDir As String = Path.Combine(Me.info.DIR_ROOT, daiDir)
            Dim shipDir As String = Path.Combine(Me.info.DIR_ROOT, daiDirShip)
            ';デフォルト値Nullを設定
            Dim oddFileName As String
            Dim oddFilePath As String
            Dim trgFilePath As String

            Dim matchFlg As Boolean = False

            ' Each chain code gets its own subfolder unless the chain mode is 17001. The two
            ' listed chain codes still get a subfolder even in that mode.
            If Me.info.CHAIN_MODE <> 17001 OrElse Me.info.CHAIN_CODE = "7000000000002" _
                  OrElse Me.info.CHAIN_CODE = "7000000000003" Then
                oddDir = Path.Combine(oddDir, Me.info.CHAIN_CODE)
                shipDir = Path.Combine(shipDir, Me.info.CHAIN_CODE)
            End If

            If Not Directory.Exists(shipDir) Then
                Directory.CreateDirectory(shipDir)
            End If
            ' 出力フォルダがない場合は空のODD/TRG.0001
            If Not Directory.Exists(oddDir) Then
                Directory.CreateDirectory(oddDir)
                oddPath = Path.Combine(oddDir, "ODD.0001")
                trgPath = Path.Combine(oddDir, "TRG.0001")
                Return True
            End If

            ' Takes the highest existing number by sorting names as strings and reading the last
            ' four characters of the last one. Zero-padded suffixes make string order match
            ' numeric order. For example, ODD.0003 and ODD.0012 give "0012". A non-numeric suffix
            ' falls back to "0001".
            Dim basicOddList() As String = Directory.GetFiles(oddDir, "ODD.*")
            If basicOddList.Length > 0 Then
                Array.Sort(basicOddList)
                oddFileName = Strings.Right(basicOddList(basicOddList.Length - 1), 4)
                If Not IsNumeric(oddFileName) Then
                    oddFileName = "0001"
                End If
            Else
                oddFileName = "0001"
            End If

            ' Trigger files are scanned the same way, so an orphan trigger still pushes the start
            ' number up.
            Dim trgFileName_Kazu As String
            Dim basicTrgList() As String = Directory.GetFiles(oddDir, "TRG.*")
            If basicTrgList.Length > 0 Then
                Array.Sort(basicTrgList)
                trgFileName_Kazu = Strings.Right(basicTrgList(basicTrgList.Length - 1), 4)
                If Not IsNumeric(trgFileName_Kazu) Then
                    trgFileName_Kazu = "0001"
                End If
            Else
                trgFileName_Kazu = "0001"
            End If

            ' This compares strings, but with four-digit values it picks the larger number. For
            ' example, ODD "0012" and TRG "0015" start the search at 0015.
            If trgFileName_Kazu > oddFileName Then
                oddFileName = trgFileName_Kazu
            End If

            ' Probing starts at the highest number itself (i = 0). That number is reused if
            ' neither of its files exists, otherwise the search counts upward. For example, with a
            ' start of 0015 and ODD.0015 present, it checks 0016 next.
            Dim i As Integer
            For i = 0 To 9999
                ' When start plus i passes 9999, one scan restarts at 0001 and takes the first
                ' gap. The outer Exit For ends the search after that scan whether or not a gap was
                ' found.
                If i + CInt(oddFileName) > 9999 Then
                    Dim j As Integer
                    For j = 1 To 9999
                        oddFilePath = Path.Combine(oddDir, ODD & (j.ToString).PadLeft(4, "0"))
                        trgFilePath = Path.Combine(oddDir, TRG & (j.ToString).PadLeft(4, "0"))
                        If Not File.Exists(oddFilePath) AndAlso Not File.Exists(trgFilePath) Then
                            oddPath = oddFilePath
                            trgPath = trgFilePath
                            matchFlg = True
                            Exit For
                        End If
                    Next
                    Exit For
                Else
                    oddFilePath = Path.Combine(oddDir, ODD & (CInt(oddFileName) + i).ToString.PadLeft(4, "0"))
                    trgFilePath = Path.Combine(oddDir, TRG & (CInt(oddFileName) + i).ToString.PadLeft(4, "0"))
                    If Not File.Exists(oddFilePath) AndAlso Not File.Exists(trgFilePath) Then
                        oddPath = oddFilePath
                        trgPath = trgFilePath
                        matchFlg = True
                        Exit For
                    End If
                End If
            Next

            ' matchFlg stays False only when, for every number the scans checked, at least one
            ' file of the pair exists.
            If matchFlg = False Then
                ''ファイル名被りを回避できず
                MsgBox("設定できるデータ/トリガータファイルパスが見つかりませんでした", MsgBoxStyle.Exclamation, Me.Text)
                Return False
            End If
            Return True
        Catch ex As Exception
            MsgBox("データ/トリガータファイルパスの取得に失敗しました" & vbCrLf & ex.Message & vbCrLf & ex.StackTrace, MsgBoxStyle.Critical, Me.Text)
            Return False
        End Try
    End Function
#End Region

    ''' <summary>
    ''' Returns True on success, and also when nothing matched; in that case no file is written.
    ''' result becomes False on a layout failure, a CSV failure or an exception. A path failure or a
    ''' cancelled confirmation returns False but leaves result True.
    ''' </summary>
    Public Overrides Function OutPutProc(Optional ByRef result As Boolean = True) As Boolean
        Dim thdDisplay As clsThreadDisplay
        Dim strInputDemonPath As String
        Dim trgPath As String
        Dim delFlg0 As Boolean = True
        Dim delFlg1 As Boolean = True
        Try
            Me.DataOutFlg = True

            result = True
            InputType = 1
            '【出力処理Classの設定】出力処理に使用する処理を呼び出す。
            Me.Out = New clsOutputProc(Me.info.CHAIN_CODE, _
                                       Me.info.USER_CODE, _
                                       Me.info.DIR_CHAIN_XML, _
                                       Me.info.HISTORY_OBJECT)

            '■レイアウト情報を取得
            If Me.Out.initOutputProc(Me.DataID, 1, InputType) = False Then
                MsgBox("出力レイアウトの設定が行われていません", MsgBoxStyle.Exclamation, MyBase.Text)
                result = False
                Return False
            End If

            ' The pair is chosen before extraction, so a naming failure aborts before any query.
            ' Only folders may have been created at this point, no files.
            If Me.setOutFilePath(strInputDemonPath, trgPath) = False Then
                Return False
            End If


            '■対象データの抽出(+ファイル出力処理)
            Dim ht As New IT2CommonLib.IT2EXHashTable

            '出力条件の検査
            If grpWhere.Visible = True Then
                Me.makeSQLWhere(ht)
                If ht.Keys.Count = 0 Then
                    If MsgBox("出力条件が指定されていません。" & vbCrLf & "対象の全データが出力されますがよろしいですか？", MsgBoxStyle.Question + MsgBoxStyle.YesNo, "出力条件検査") = MsgBoxResult.No Then
                        Return False
                    End If
                End If
            End If
            ' The form stays disabled until Finally re-enables it, which happens on every return
            ' path.
            Me.Enabled = False

            ' NonDisplay.xml suppresses any progress display. Otherwise, if NewDisplay.xml exists,
            ' a RunInOut marker is created and IT2newDisp.exe is launched with argument "1". If it
            ' does not exist, an in-process clsThreadDisplay is used.
            If File.Exists(info.DIR_XML & "NonDisplay.xml") Then
                delFlg0 = False
            End If
            If File.Exists(info.DIR_XML & "\NewDisplay.xml") Then
                delFlg1 = False
            End If
            If delFlg0 = True Then
                If delFlg1 = False Then
                    Try
                        ' A failure to create the marker or launch the process is swallowed, so
                        ' the export goes on without a display.
                        Call Me.createRunFile(info.DIR_WK & "\RunInOut")
                        System.Diagnostics.Process.Start(info.DIR_BIN_NEW & "\IT2newDisp.exe", "1")
                    Catch ex As Exception
                    End Try
                Else
                    thdDisplay = New clsThreadDisplay
                    thdDisplay.DisplayStartProc()
                End If
            End If
            Call getOutData()

            ' With zero rows, the display is torn down before the message, so it does not cover
            ' the dialog, and no data or trigger file is created.
            If OutDs.Tables(0).Rows.Count = 0 Then '抽出件数0
                Try
                    If delFlg0 = True Then
                        If delFlg1 = False Then
                            File.Delete(info.DIR_WK & "\RunInOut")
                        Else
                            If Not IsNothing(thdDisplay) Then
                                thdDisplay.DisplayEndProc()
                            End If
                            thdDisplay = Nothing
                        End If
                    End If
                Catch ex As Exception
                End Try

                Me.Activate()

                MsgBox("該当データはありません", MsgBoxStyle.Information, Me.Text)
                Return True
            End If

            '■ファイル出力
            If Me.Out.OutputDS2CSV(OutDs, strInputDemonPath, False) = False Then                           ''Trueヘッダを付ける Falseヘッダを付けない
                Try
                    If delFlg0 = True Then
                        If delFlg1 = False Then
                            File.Delete(info.DIR_WK & "\RunInOut")
                        Else
                            If Not IsNothing(thdDisplay) Then
                                thdDisplay.DisplayEndProc()
                            End If
                            thdDisplay = Nothing
                        End If
                    End If
                Catch ex As Exception
                End Try
                Me.Activate()

                MsgBox("ファイル出力処理にてエラーが発生しました", MsgBoxStyle.Exclamation, Me.Text)
                result = False
                Return False
            End If

            ' This teardown repeats in every exit path and again in Finally. Repeating it is
            ' harmless: File.Delete does not throw for a missing file, and thdDisplay is set to
            ' Nothing after its first end.
            Try
                If delFlg0 = True Then
                    If delFlg1 = False Then
                        File.Delete(info.DIR_WK & "\RunInOut")
                    Else
                        If Not IsNothing(thdDisplay) Then
                            thdDisplay.DisplayEndProc()
                        End If
                        thdDisplay = Nothing
                    End If
                End If
            Catch ex As Exception
            End Try

            ' Brings the form back to the front after the progress display closes.
            Me.Activate()

            'windows7への対応
            Application.DoEvents()

            ' The completion message depends on blnResultDisp, but the trigger step below runs
            ' either way.
            If blnResultDisp = True Then
                MsgBox("ファイル出力が完了しました", MsgBoxStyle.Information, Me.Text)
            End If
            ' The trigger is created only after the data file exists, so it never appears
            ' before its data. It is empty and its handle is closed at once.
            If File.Exists(strInputDemonPath) Then File.Create(trgPath).Dispose()
            ' Checked after both files exist, so exceeding the repeat count only warns; the method
            ' still returns True.
            If Me.OverLoopCnt Then
                MsgBox("繰返し回数を超えるデータが存在しました", MsgBoxStyle.Exclamation, Me.Text)
            End If

            Return True
        Catch ex As IT2InOutException
            Try
                If delFlg0 = True Then
                    If delFlg1 = False Then
                        File.Delete(info.DIR_WK & "\RunInOut")
                    Else
                        If Not IsNothing(thdDisplay) Then
                            thdDisplay.DisplayEndProc()
                        End If
                        thdDisplay = Nothing
                    End If
                End If
            Catch ex1 As Exception
            End Try

            Me.Activate()
            MsgBox("ファイル出力処理に失敗しました" & vbCrLf & ex.Message, MsgBoxStyle.Critical, Me.Text)
            result = False
            Return False
        Catch ex As Exception
            Try
                If delFlg0 = True Then
                    If delFlg1 = False Then
                        File.Delete(info.DIR_WK & "\RunInOut")
                    Else
                        If Not IsNothing(thdDisplay) Then
                            thdDisplay.DisplayEndProc()
                        End If
                        thdDisplay = Nothing
                    End If
                End If
            Catch ex1 As Exception
            End Try

            Me.Activate()
            MsgBox("ファイル出力処理に失敗しました" & vbCrLf & ex.Message & vbCrLf & _
                                                                ex.StackTrace, MsgBoxStyle.Critical, Me.Text)
            result = False
            Return False
        Finally
            '■参照渡しCrearされているか注意する。使用したもの必ずクリア処理入れる
            OutDs = Nothing
            Out = Nothing
            Me.Enabled = True
            Try
                If delFlg0 = True Then
                    If delFlg1 = False Then
                        File.Delete(info.DIR_WK & "\RunInOut")
                    Else
                        If Not IsNothing(thdDisplay) Then
                            thdDisplay.DisplayEndProc()
                        End If
                        thdDisplay = Nothing
                    End If
                End If
            Catch ex As Exception
            End Try

            GC.Collect()
        End Try
    End Function

    ''' <summary>
    ''' Same pairing rule as the order output screen, without the chain-mode special case for
    ''' cboWhere12.
    ''' </summary>
    Public Overrides Sub setWhereComboBox()
        MyBase.setWhereComboBox()
        Me.cboWhere11.MySorted(1)
        If Me.cboWhere21.TextMode = 2 Then
            Me.cboWhere21.MySorted(1)

            Me.cboWhere22.MySorted(1)
        Else
            Me.cboWhere21.MySorted(0)

            Me.cboWhere22.MySorted(0)
        End If

        If Me.cboWhere31.TextMode = 2 Then
            Me.cboWhere31.MySorted(1)

            Me.cboWhere32.MySorted(1)
        Else
            Me.cboWhere31.MySorted(0)

            Me.cboWhere32.MySorted(0)
        End If

        If Me.cboWhere41.TextMode = 2 Then
            Me.cboWhere41.MySorted(1)

            Me.cboWhere42.MySorted(1)
        Else
            Me.cboWhere41.MySorted(0)

            Me.cboWhere42.MySorted(0)
        End If

        If Me.cboWhere51.TextMode = 2 Then
            Me.cboWhere51.MySorted(1)

            Me.cboWhere52.MySorted(1)
        Else
            Me.cboWhere51.MySorted(0)

            Me.cboWhere52.MySorted(0)
        End If

    End Sub

End Class
