' A form that exports the selected data to a numbered data file and then creates an empty trigger
' file with the same number beside it. OutPutProc drives the flow: it loads the output layout for
' DataID (chosen in the constructor), reserves a free file number through setOutFilePath, builds
' search conditions, shows a progress display, fetches OutDs, writes it as CSV, ends the display
' and creates the trigger. Every exit path ends the display, and the Finally block clears Out and
' OutDs and re-enables the form. setWhereComboBox picks a sort mode for each condition combo pair.
Imports System.IO
Imports IT2CommonLib.IT2EXHashTable
Imports IT2InOutCtl
Public Class FrmV7PickPellelioFileOutput
    Inherits IT2InOutCtl.FrmV7OutputBase

    '-----------------------------------------------------------------------------
    ' コンストラクタ
    '-----------------------------------------------------------------------------
    Public Sub New(ByRef paraInfo As IT2ShareInfo.clsShareInfo, Optional ByVal SaasFlag As Integer = 0)
        MyBase.New(paraInfo)
        ' この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()

        ' InitializeComponent() 呼び出しの後で初期化を追加します。
        DISPLAY_ID = "DISP_INOUTPickPellelioFileOutput"       ' 画面単位権限制限時の権限キー
        DISPLAY_NAME = "FrmV7PickPellelioFileOutput"       ' 画面単位権限制限時の権限キー

        ' DataID selects which output layout initOutputProc loads in OutPutProc; any non-zero
        ' SaasFlag gives "DSS", and OnLoad also retitles the form for that value.
        If SaasFlag = 0 Then
            Me.DataID = "DAS"
        Else
            Me.DataID = "DSS"
        End If

    End Sub

    '-----------------------------------------------------------------------------
    ' 出力初期処理
    '-----------------------------------------------------------------------------
    Protected Overrides Sub OnLoad(ByVal e As EventArgs)
        Me.Display()        ' 画面の表示
        Me.setWhereComboBox()
        ' Cleared after setWhereComboBox, so this condition starts empty even if filling the combo
        ' set a value.
        Me.cboWhere51.Text = String.Empty
        If Me.DataID = "DSS" Then
            Me.Text = "大車輪SaaS連携ファイル出力"
        End If
    End Sub

    ''' <summary>
    ''' The result argument keeps its default, and the return value is ignored; OutPutProc reports
    ''' outcomes itself through message boxes.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        OutPutProc()            ' 出力処理
    End Sub

    ''' <summary>
    ''' Finds a number NNNN for which neither the data file nor the trigger file exists in the data
    ''' directory and returns both paths ByRef. It returns False after showing a message if no
    ''' number is free or an error occurs. Creating the directories here means OutPutProc can write
    ''' into them without checking.
    ''' </summary>
    Private Function setOutFilePath(ByRef oddPath As String, ByRef trgPath As String) As Boolean
        Try

            Dim path_odd As String = Path.Combine(info.DIR_ROOT, Me.daiDir)
            Dim path_dshd As String = Path.Combine(info.DIR_ROOT, Me.daiDirShip)
            Dim chkOddPath As String
            Dim chkTrgPath As String
            Dim runFlg As Boolean = False

            ' Unless CHAIN_MODE is 17001, both directories get a CHAIN_CODE subfolder, so each
            ' chain's files are numbered separately.
            If Not info.CHAIN_MODE = 17001 Then             ' 単一用のパスにチェーンコードを追加
                path_odd = Path.Combine(path_odd, info.CHAIN_CODE)
                path_dshd = Path.Combine(path_dshd, info.CHAIN_CODE)
            End If

            If Not Directory.Exists(path_dshd) Then ' 大車輪出荷ディレクトリ
                Directory.CreateDirectory(path_dshd)
            End If

            ' A freshly created directory has no files, so number 0001 is returned without
            ' scanning.
            If Not Directory.Exists(path_odd) Then ' 大車輪 ルート
                Directory.CreateDirectory(path_odd)
                oddPath = Path.Combine(path_odd, "ODD.0001")
                trgPath = Path.Combine(path_odd, "TRG.0001")
                Return True
            End If

            Dim files() As String = Directory.GetFiles(path_odd, "ODD.*")
            Dim oddNum As String
            If files.Length > 0 Then
                System.Array.Sort(files)
                ' The last four characters of the highest sorted full path are taken as its
                ' number. A name whose suffix is not numeric falls back to "0001".
                oddNum = Strings.Right(files(files.Length - 1), 4)
                If Not IsNumeric(oddNum) Then oddNum = "0001"
            Else
                oddNum = "0001"
            End If

            Dim trgNum As String
            Dim trgFiles() As String = Directory.GetFiles(path_odd, "TRG.*")
            If trgFiles.Length > 0 Then
                System.Array.Sort(trgFiles)
                trgNum = Strings.Right(trgFiles(trgFiles.Length - 1), 4)
                If Not IsNumeric(trgNum) Then trgNum = "0001"
            Else
                trgNum = "0001"
            End If

            ' Both numbers are four-digit strings, so string comparison matches numeric order.
            ' Example: with ODD.0003 and TRG.0005 present, the search starts at 0005.
            If trgNum > oddNum Then
                oddNum = trgNum
            End If

            ' The search starts at the highest existing number, which is itself taken, and steps
            ' up. Example: starting at 0005, it checks 0005 (exists) and then 0006, which is free.
            For fileIndex As Integer = 0 To 9999

                ' numを超える場合
                If fileIndex + CInt(oddNum) > 9999 Then
                    '1から再検索
                    For index As Integer = 1 To 9999
                        ' When stepping would pass 9999, this inner scan takes the lowest free
                        ' number from 0001, reusing gaps. Example: if 9998 and 9999 are taken, it
                        ' lands on the first missing file from 0001 upward.
                        chkOddPath = Path.Combine(path_odd, String.Concat(ODD, CStr(index).PadLeft(4, "0"c)))
                        chkTrgPath = Path.Combine(path_odd, String.Concat(TRG, CStr(index).PadLeft(4, "0"c)))
                        '存在しないファイルが見つかった場合
                        If Not File.Exists(chkOddPath) AndAlso Not File.Exists(chkTrgPath) Then
                            oddPath = chkOddPath
                            trgPath = chkTrgPath
                            runFlg = True
                            Exit For
                        End If
                    Next
                    ' This leaves the outer search whether or not the wrap-around scan found a
                    ' free slot; runFlg tells the two cases apart.
                    Exit For

                End If

                chkOddPath = Path.Combine(path_odd, String.Concat(ODD, CStr(CInt(oddNum) + fileIndex).PadLeft(4, "0"c)))
                chkTrgPath = Path.Combine(path_odd, String.Concat(TRG, CStr(CInt(oddNum) + fileIndex).PadLeft(4, "0"c)))
                If Not File.Exists(chkOddPath) AndAlso Not File.Exists(chkTrgPath) Then
                    oddPath = chkOddPath
                    trgPath = chkTrgPath
                    runFlg = True
                    Exit For
                End If

            Next

            If Not runFlg Then ' データファイル/トリガータパスが設定されていない場合
                MsgBox("設定できるデータ/トリガータファイルパスが見つかりませんでした", MsgBoxStyle.Exclamation, Me.Text)
                Return False
            End If
            Return True

        Catch ex As Exception
            ' Any I/O failure, such as a directory that cannot be created, is reported here and
            ' treated as "no path", so OutPutProc stops before any data is fetched.
            MsgBox("データ/トリガータファイルパスの取得に失敗しました" & vbCrLf & ex.Message & vbCrLf & ex.StackTrace, MsgBoxStyle.Critical, Me.Text)
            Return False

        End Try

    End Function

    '-----------------------------------------------------------------------------
    ' 出力
    '-----------------------------------------------------------------------------
    Public Overrides Function OutPutProc(Optional ByRef result As Boolean = True) As Boolean
        Dim thd As clsThreadDisplay
        Dim srvDisp As Boolean = True
        Dim trgFile As String
        Dim oddFile As String
        Dim srvNewDisp As Boolean = True

        Try
            Me.DataOutFlg = True
            result = True
            Me.InputType = 1 'MyBase.QUERY_SELECT
            ' A new output processor is created on every run; the Finally block drops it.
            Me.Out = New clsOutputProc(info.CHAIN_CODE, info.USER_CODE, info.DIR_CHAIN_XML, info.HISTORY_OBJECT)

            If Not Me.Out.initOutputProc(Me.DataID, 1, Me.InputType) Then
                MsgBox("出力レイアウトの設定が行われていません", MsgBoxStyle.Exclamation, Me.Text)
                result = False
                Return False
            End If

            ' The file number is reserved before any data is fetched. On this early return, and
            ' when the user declines the no-condition prompt, result stays True even though
            ' nothing is written.
            If Not Me.setOutFilePath(oddFile, trgFile) Then
                Return False
            End If

            Dim ht As New IT2CommonLib.IT2EXHashTable

            If Me.grpWhere.Visible Then
                Me.makeSQLWhere(ht)             ' 検索条件の作成
                ' Empty conditions mean every row is exported, so the user must confirm; the
                ' condition check is skipped entirely when the condition group is hidden.
                If ht.Keys.Count = 0 Then       ' 条件が設定されなかったら
                    If MsgBox("出力条件が指定されていません。" & vbCrLf & "対象の全データが出力されますがよろしいですか？", _
                                MsgBoxStyle.Question Or MsgBoxStyle.YesNo, "出力条件検査") = MsgBoxResult.No Then
                        Return False
                    End If
                End If
            End If

            ' 実行中判別用
            Me.Enabled = False

            '表示を開始する
            If System.IO.File.Exists(info.DIR_XML & "NonDisplay.xml") Then
                ' Presence of these marker files in the XML directory turns off the display
                ' (NonDisplay) or switches it from the thread display to the external display
                ' program (NewDisplay).
                srvDisp = False
            End If
            If System.IO.File.Exists(info.DIR_XML & "\NewDisplay.xml") Then
                srvNewDisp = False
            End If

            If srvDisp = True Then
                '子フォルダあり・なし別で表示方法の変更
                If srvNewDisp = False Then
                    Try
                        ' The external display runs while the RunInOut file exists, and deleting
                        ' that file is how this path ends it. A launch failure is ignored so the
                        ' export still proceeds.
                        Me.createRunFile(info.DIR_WK & "\RunInOut")
                        System.Diagnostics.Process.Start(info.DIR_BIN_NEW & "\IT2newDisp.exe", "1")
                    Catch ex As Exception

                    End Try
                Else
                    thd = New clsThreadDisplay
                    thd.DisplayStartProc()
                End If
            End If

            ' 出力データの取得と設定
            Me.getOutData()

            ' With no rows, no data or trigger file is created, and the reserved number stays free
            ' for the next run; this still counts as success.
            If Me.OutDs.Tables(0).Rows.Count = 0 Then

                Try
                    '表示を終了する
                    If srvDisp = True Then
                        If srvNewDisp = False Then
                            File.Delete(info.DIR_WK & "\RunInOut")
                        Else
                            If Not IsNothing(thd) Then
                                thd.DisplayEndProc()
                            End If
                            ' Clearing thd after DisplayEndProc stops the Finally block from
                            ' ending the thread display a second time. The file delete there is
                            ' repeated harmlessly, because File.Delete does not throw for a
                            ' missing file and errors are swallowed.
                            thd = Nothing
                        End If
                    End If

                Catch ex As Exception

                End Try

                Me.Activate()

                MsgBox("該当データはありません", MsgBoxStyle.Information, Me.Text)
                Return True
            End If

            ' A write failure sets result to False and returns, so no trigger is written.
            If Me.Out.OutputDS2CSV(Me.OutDs, oddFile, False) = False Then

                Try
                    '表示を終了する
                    If srvDisp = True Then
                        If srvNewDisp = False Then
                            File.Delete(info.DIR_WK & "\RunInOut")
                        Else
                            If Not IsNothing(thd) Then
                                thd.DisplayEndProc()
                            End If
                            thd = Nothing
                        End If
                    End If

                Catch ex As Exception

                End Try

                Me.Activate()

                MsgBox("ファイル出力処理にてエラーが発生しました", MsgBoxStyle.Exclamation, Me.Text)
                result = False
                Return False

            End If

            Try
                '表示を終了する
                If srvDisp = True Then
                    If srvNewDisp = False Then
                        File.Delete(info.DIR_WK & "\RunInOut")
                    Else
                        If Not IsNothing(thd) Then
                            thd.DisplayEndProc()
                        End If
                        thd = Nothing
                    End If
                End If

            Catch ex As Exception

            End Try

            Me.Activate()
            ' DoEvents lets the reactivated form repaint before the trigger is written and the
            ' completion messages appear.
            Application.DoEvents()

            ' The trigger is created empty, and only when the data file exists. It must come
            ' after the data file so the external system never sees a trigger without its data.
            If File.Exists(oddFile) Then
                File.Create(trgFile).Close()
            End If

            ' 正常終了の場合にメッセージの表示
            If blnResultDisp Then
                MsgBox("ファイル出力が完了しました", MsgBoxStyle.Information, Me.Text)
            End If

            ' OverLoopCnt is only reported after a successful write; the file is still produced.
            If Me.OverLoopCnt Then
                MsgBox("繰返し回数を超えるデータが存在しました", MsgBoxStyle.Exclamation, Me.Text)
            End If

            Return True

        Catch ex As IT2InOutException        ' この関数の戻り値は、この例外インスタンスを取扱わないこと
            Try
                '表示を終了する
                If srvDisp = True Then
                    If srvNewDisp = False Then
                        File.Delete(info.DIR_WK & "\RunInOut")
                    Else
                        If Not IsNothing(thd) Then
                            thd.DisplayEndProc()
                        End If
                        thd = Nothing
                    End If
                End If

            Catch exc As Exception

            End Try

            Me.Activate()

            ' Both catch blocks end the display, report the error and set result to False. The
            ' Finally block then runs the same display cleanup again, which is why thd is cleared
            ' each time.
            MsgBox("ファイル出力処理に失敗しました" & vbCrLf & ex.Message, MsgBoxStyle.Critical, Me.Text)
            result = False
            Return False

        Catch ex As Exception        ' この関数の戻り値は、この例外インスタンスを取扱わないこと
            Try
                '表示を終了する
                If srvDisp = True Then
                    If srvNewDisp = False Then
                        File.Delete(info.DIR_WK & "\RunInOut")
                    Else
                        If Not IsNothing(thd) Then
                            thd.DisplayEndProc()
                        End If
                        thd = Nothing
                    End If
                End If

            Catch exc As Exception

            End Try

            Me.Activate()

            MsgBox("ファイル出力処理に失敗しました" & vbCrLf & ex.Message & vbCrLf & ex.StackTrace, MsgBoxStyle.Critical, Me.Text)
            result = False
            Return False
        Finally
            ' Clearing OutDs and Out and forcing GC.Collect releases the exported data set after
            ' each run; Enabled is restored here, so the form is usable again on every exit path.
            Me.OutDs = Nothing
            Me.Out = Nothing
            Me.Enabled = True
            Try
                '表示を終了する
                If srvDisp = True Then
                    If srvNewDisp = False Then
                        File.Delete(info.DIR_WK & "\RunInOut")
                    Else
                        If Not IsNothing(thd) Then
                            thd.DisplayEndProc()
                        End If
                        thd = Nothing
                    End If
                End If

            Catch ex As Exception

            End Try
            GC.Collect()
        End Try

    End Function

    ''' <summary>
    ''' Every condition combo pair gets sort mode 1 when the first combo of the pair has TextMode 2,
    ''' and mode 0 otherwise. cboWhere11 always gets mode 1.
    ''' </summary>
    Public Overrides Sub setWhereComboBox()
        MyBase.setWhereComboBox()
        Me.cboWhere11.MySorted(1) ' 出力区分

        If Me.cboWhere21.TextMode = 2 Then
            Me.cboWhere21.MySorted(1) ' 商品分類
            Me.cboWhere22.MySorted(1) ' 商品分類
        Else
            Me.cboWhere21.MySorted(0) ' 商品分類
            Me.cboWhere22.MySorted(0) ' 商品分類
        End If

        If Me.cboWhere31.TextMode = 2 Then
            Me.cboWhere31.MySorted(1) ' 仕入先（問徴）
            Me.cboWhere32.MySorted(1) ' 仕入先（問徴）
        Else
            Me.cboWhere31.MySorted(0) ' 仕入先（問徴）
            Me.cboWhere32.MySorted(0) ' 仕入先（問徴）
        End If

        If Me.cboWhere41.TextMode = 2 Then
            Me.cboWhere41.MySorted(1) ' 換算数入数
            Me.cboWhere42.MySorted(1) ' 換算数入数
        Else
            Me.cboWhere41.MySorted(0) ' 換算数入数
            Me.cboWhere42.MySorted(0) ' 換算数入数
        End If

        If Me.cboWhere51.TextMode = 2 Then
            Me.cboWhere51.MySorted(1) ' 出荷日
            Me.cboWhere52.MySorted(1) ' 出荷日
        Else
            Me.cboWhere51.MySorted(0) ' 出荷日
            Me.cboWhere52.MySorted(0) ' 出荷日
        End If
    End Sub


End Class
