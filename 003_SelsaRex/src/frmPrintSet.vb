' Lists the reports defined in the system configuration XML and opens a print dialog for the
' chosen one, filled with generated sample rows. OnLoad sets up the screen through the screen
' control class, then setList reads the REPORT table into the list box and two hashtables keyed by
' report name. Button1 and a double-click on the list run the same steps: check the selection,
' read the report's settings XML through clsPrintXml, build the XSD, report and GN setting paths,
' make a two-row DataSet from the XSD, and show the IT2PrintCtl dialog. Both handlers rely on the
' hashtables that setList builds; if setList fails, the form closes.
Imports System.ComponentModel

Public Class frmPrintSet

#Region " ローカル変数 "
    '共有情報クラス変数
    Private info As IT2ShareInfo.clsShareInfo
    'DBEngineクラス
    Private DBEctl As IT2DBEngine.clsDBEngineCtl
    '画面制御クラス
    Private scr As IT2ScreenCtl.clsScreenCtl

    Private Const DISPLAY_ID As String = "DISP_PrintSet"
    ''' <summary>
    ''' Not a constant because OnLoad replaces it with the screen title, which then serves as the
    ''' caption of later message boxes.
    ''' </summary>
    Private DISPLAY_NAME As String = "PrintSet"
    Private Const c_REPORT As String = "REPORT"
    Private Const c_REPORT_NAME As String = "REPORT_NAME"
    Private Const c_REPORT_ID As String = "REPORT_ID"
    Private Const c_REPORT_SET_FILE As String = "REPORT_SET_FILE"

    'レポートハッシュテーブル
    Private reportIDHash As Hashtable
    ''' <summary>
    ''' Maps each report name to its REPORT_SET_FILE value; it shares its keys with reportIDHash, so
    ''' the key check on reportIDHash is what guards the lookup here.
    ''' </summary>
    Private reportXmlHash As Hashtable

    Private sysconfDrAry() As DataRow

    ''' <summary>
    ''' Replaced on every print request, so it holds the settings of the last report opened.
    ''' </summary>
    Private PrintXml As clsPrintXml
#End Region

    ''' <summary>
    ''' The shared info object is kept and supplies the directories, the DB engine and history
    ''' logging for the whole form.
    ''' </summary>
    Public Sub New(ByRef paraInfo As IT2ShareInfo.clsShareInfo)

        MyBase.New()

        '
        'この呼び出しは Windows フォーム デザイナで必要です。
        '
        InitializeComponent()

        info = paraInfo

    End Sub

    ''' <summary>
    ''' Any toolbar button closes the form; closing is logged in OnClosing.
    ''' </summary>
    Private Sub ToolBar1_ButtonClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles ToolBar1.ButtonClick

        Me.Close()

    End Sub


    ''' <summary>
    ''' Records the screen end in the process history with level 0, the same level OnLoad uses for
    ''' the start.
    ''' </summary>
    Protected Overrides Sub OnClosing(ByVal e As System.ComponentModel.CancelEventArgs)

        info.setProcHistory("プリンタ設定", "画面終了", 0)

    End Sub

    Protected Overrides Sub OnClosed(ByVal e As System.EventArgs)

        MyBase.Dispose()

    End Sub

    ''' <summary>
    ''' Its body is identical to listReport_DoubleClick, so a change here must be repeated there.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click

        Try
            Dim reportXmlPath As String
            Dim printXsdPath As String
            Dim printRptPath As String
            Dim printGNSetXmlPath As String
            Dim reportID As String
            Dim PrintData As DataSet = New DataSet

            If listReport.SelectedIndex < 0 Then
                MsgBox("帳票が選択されていません", MsgBoxStyle.Exclamation, Me.Text)
                Exit Sub
            End If
            ' The key is the displayed REPORT_NAME text; setList fails on duplicate names, so each
            ' key is unique.
            If reportIDHash.Contains(listReport.SelectedItem.ToString) = False Then
                MsgBox("プリンタ設定画面の画面遷移に失敗しました" & vbNewLine & "選択した帳票が設定されていません", MsgBoxStyle.Exclamation, Me.Text)
                Exit Sub
            End If

            reportXmlPath = System.IO.Path.Combine(info.DIR_CHAIN_XML, CType(reportXmlHash(listReport.SelectedItem.ToString), String))

            PrintXml = New clsPrintXml

            If PrintXml.initReadXml(reportXmlPath) = False Then
                MsgBox("プリンタ設定画面の情報取得に失敗しました" & vbNewLine & PrintXml.ERR_MSG, MsgBoxStyle.Exclamation, DISPLAY_NAME)
                Exit Sub
            End If
            printXsdPath = System.IO.Path.Combine(info.DIR_CHAIN_XSD, PrintXml.getXSDFileName())
            printRptPath = System.IO.Path.Combine(info.DIR_CHAIN_RPT, PrintXml.getRptFileName)
            printGNSetXmlPath = System.IO.Path.Combine(info.DIR_CHAIN_XML, PrintXml.getGNSetFileName)

            reportID = PrintXml.getReportID

            ' Only the report file is checked here; a missing XSD surfaces later as the
            ' CreateDummyData error message.
            If System.IO.File.Exists(printRptPath) = False Then
                MsgBox("対象のレポートファイルが見つかりません。" & vbNewLine & "file=" & printRptPath, MsgBoxStyle.Exclamation)
                Exit Sub
            End If

            ' Asks for 2 sample rows; CreateDummyData shows its own message on failure, so this
            ' only exits.
            If CreateDummyData(printXsdPath, PrintData, 2) = False Then
                Exit Sub
            End If

            ' The form stays disabled with a wait cursor until the dialog closes; the normal and
            ' PrepareReport-failure paths restore both, while the Catch disposes the form instead.
            Me.Enabled = False
            Me.Cursor = System.Windows.Forms.Cursors.WaitCursor

            Dim printFrm As IT2PrintCtl.clsPrint = New IT2PrintCtl.clsPrint(PrintData, printRptPath, printGNSetXmlPath, reportID)

            '認証機能ON対応
            If printFrm.PrepareReport(True) = False Then
                Me.Enabled = True
                Me.Cursor = System.Windows.Forms.Cursors.Default
                Exit Sub
            End If

            ' ShowDialog blocks until the print dialog closes; only then is it disposed and a
            ' collection forced to release the report objects.
            printFrm.ShowDialog()
            printFrm.Dispose()
            printFrm = Nothing
            GC.Collect()

            Me.Cursor = System.Windows.Forms.Cursors.Default
            Me.Enabled = True

        Catch ex As Exception
            MsgBox("プリンタ設定画面の画面遷移に失敗しました" & vbNewLine & ex.Message & vbNewLine & ex.StackTrace, MsgBoxStyle.Exclamation, DISPLAY_NAME)
            MyBase.Dispose()
        End Try

    End Sub
    Private Sub listReport_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles listReport.DoubleClick

        Try
            Dim reportXmlPath As String
            Dim printXsdPath As String
            Dim printRptPath As String
            Dim printGNSetXmlPath As String
            Dim reportID As String
            Dim PrintData As DataSet = New DataSet

            If listReport.SelectedIndex < 0 Then
                MsgBox("帳票が選択されていません", MsgBoxStyle.Exclamation, Me.Text)
                Exit Sub
            End If
            If reportIDHash.Contains(listReport.SelectedItem.ToString) = False Then
                MsgBox("プリンタ設定画面の画面遷移に失敗しました" & vbNewLine & "選択した帳票が設定されていません", MsgBoxStyle.Exclamation, Me.Text)
                Exit Sub
            End If

            reportXmlPath = System.IO.Path.Combine(info.DIR_CHAIN_XML, CType(reportXmlHash(listReport.SelectedItem.ToString), String))

            PrintXml = New clsPrintXml

            If PrintXml.initReadXml(reportXmlPath) = False Then
                MsgBox("プリンタ設定画面の情報取得に失敗しました" & vbNewLine & PrintXml.ERR_MSG, MsgBoxStyle.Exclamation, DISPLAY_NAME)
                Exit Sub
            End If
            printXsdPath = System.IO.Path.Combine(info.DIR_CHAIN_XSD, PrintXml.getXSDFileName())
            printRptPath = System.IO.Path.Combine(info.DIR_CHAIN_RPT, PrintXml.getRptFileName)
            printGNSetXmlPath = System.IO.Path.Combine(info.DIR_CHAIN_XML, PrintXml.getGNSetFileName)

            reportID = PrintXml.getReportID

            If System.IO.File.Exists(printRptPath) = False Then
                MsgBox("対象のレポートファイルが見つかりません。" & vbNewLine & "file=" & printRptPath, MsgBoxStyle.Exclamation)
                Exit Sub
            End If

            If CreateDummyData(printXsdPath, PrintData, 2) = False Then
                Exit Sub
            End If

            Me.Enabled = False
            Me.Cursor = System.Windows.Forms.Cursors.WaitCursor

            Dim printFrm As IT2PrintCtl.clsPrint = New IT2PrintCtl.clsPrint(PrintData, printRptPath, printGNSetXmlPath, reportID)

            '認証機能ON対応
            If printFrm.PrepareReport(True) = False Then
                Me.Enabled = True
                Me.Cursor = System.Windows.Forms.Cursors.Default
                Exit Sub
            End If

            printFrm.ShowDialog()
            printFrm.Dispose()
            printFrm = Nothing
            GC.Collect()

            Me.Cursor = System.Windows.Forms.Cursors.Default
            Me.Enabled = True

        Catch ex As Exception
            MsgBox("プリンタ設定画面の画面遷移に失敗しました" & vbNewLine & ex.Message & vbNewLine & ex.StackTrace, MsgBoxStyle.Exclamation, DISPLAY_NAME)
            MyBase.Dispose()
        End Try

    End Sub

    Protected Overrides Sub OnLoad(ByVal e As System.EventArgs)

        Try

            ' The screen control needs the DB engine, chain code and user code; initScreen then
            ' reads DISP_PrintSet.xml from the chain XML directory.
            scr = New IT2ScreenCtl.clsScreenCtl(info.DBECTL, info.CHAIN_CODE, info.USER_CODE)
            scr.initScreen(System.IO.Path.Combine(info.DIR_CHAIN_XML, DISPLAY_ID & ".xml"))
            'OEM対応
            If info.SYSTEM_OEM_FLG = 1 Then
                scr.setOEMPropertyS(Me.Icon, Me.BackgroundImage, Me.Panel1)
                Me.ToolBar1.ImageList = Me.oemImageList
                Me.ToolBarButton1.ImageIndex = 0
            End If

            Me.Text = scr.getMyTitle()
            DISPLAY_NAME = Me.Text

            scr.setSimpleObjectProperty(Me.lblTitle)
            scr.setSimpleObjectProperty(Me.Button1)

            info.setProcHistory("プリンタ設定", "画面開始", 0)
            ' setList reports its own errors, so only the close is needed here.
            If Not setList() Then
                ' Close is posted with BeginInvoke, so it runs from the message loop after OnLoad
                ' has returned rather than during load.
                Me.BeginInvoke(New System.Windows.Forms.MethodInvoker(AddressOf Me.Close))
                Exit Sub
            End If

        Catch ex As Exception
            MsgBox("画面の作成に失敗しました" & vbNewLine & ex.Message & vbNewLine & ex.StackTrace, MsgBoxStyle.Exclamation, DISPLAY_NAME)
            ' Failures are logged with level 9, unlike the level 0 used for normal start and end
            ' entries.
            info.setProcHistory("プリンタ設定画面", ex.Message & ex.StackTrace, 9)
            Me.BeginInvoke(New System.Windows.Forms.MethodInvoker(AddressOf Me.Close))
            Exit Sub
        End Try
    End Sub
    ''' <summary>
    ''' レポートリストを設定する
    ''' </summary>
    Private Function setList() As Boolean

        Try
            Dim ds As DataSet = New DataSet
            Dim index As Integer

            ' Both tables are created anew on each call, so a reload does not hit duplicate keys
            ' from earlier entries.
            reportIDHash = New Hashtable
            reportXmlHash = New Hashtable

            ds.ReadXml(System.IO.Path.Combine(info.DIR_CHAIN_XML, info.SYSCONF_FILE))

            ' An empty filter selects every row, and an empty table gives an empty array, so the
            ' list stays empty. A missing REPORT table throws instead and ends in the Catch.
            sysconfDrAry = ds.Tables(c_REPORT).Select("")
            If IsNothing(sysconfDrAry) Then
                MsgBox("帳票定義XMLの読込みに失敗しました", MsgBoxStyle.Exclamation, Me.Text)
                Return False
            End If

            listReport.Items.Clear()

            For index = 0 To sysconfDrAry.Length - 1
                listReport.Items.Add(sysconfDrAry(index).Item(c_REPORT_NAME))
                ' Hashtable.Add throws on a repeated report name, which sends setList to the Catch
                ' and makes it return False.
                reportIDHash.Add(sysconfDrAry(index).Item(c_REPORT_NAME), sysconfDrAry(index).Item(c_REPORT_ID))
                reportXmlHash.Add(sysconfDrAry(index).Item(c_REPORT_NAME), sysconfDrAry(index).Item(c_REPORT_SET_FILE))
            Next index

            Me.Refresh()

            Return True

        Catch ex As Exception
            MsgBox("画面の作成に失敗しました" & vbNewLine & ex.Message & vbNewLine & ex.StackTrace, MsgBoxStyle.Exclamation, DISPLAY_NAME)
            Return False
        End Try

    End Function
    ''' <summary>
    ''' データセット作成
    ''' </summary>
    ''' <param name="strXsdPath">XSDファイルパス</param>
    ''' <param name="tmpDs">データセット</param>
    ''' <param name="intMakeDataCount">作成行数</param>
    ''' <returns>bool型</returns>
    Private Function CreateDummyData(ByVal strXsdPath As String, ByRef tmpDs As DataSet, ByVal intMakeDataCount As Integer) As Boolean

        Try
            ' tmpDs is ByRef, so the new DataSet built from the XSD replaces the caller's
            ' PrintData.
            tmpDs = New DataSet
            tmpDs.ReadXmlSchema(strXsdPath)

            ' Only the first table from the schema gets rows; any other tables stay empty.
            Dim tmpDt As DataTable = tmpDs.Tables(0)
            Dim tmpDr As DataRow
            Dim intRowCount As Integer
            Dim intColCount As Integer

            Dim intMaxColumns As Integer = tmpDt.Columns.Count

            ' With intMakeDataCount 2, rows 1 and 2 are made; a string column gets "1" or "2"
            ' followed by the X padding, showing the row number and a long width.
            For intRowCount = 1 To intMakeDataCount
                tmpDr = tmpDt.NewRow()
                For intColCount = 0 To intMaxColumns - 1
                    If tmpDt.Columns(intColCount).DataType Is System.Type.GetType("System.String") Then
                        tmpDr(intColCount) = intRowCount.ToString & "XXXXXXXXXXXXXXXXXXXXXX"
                    ElseIf tmpDt.Columns(intColCount).DataType Is System.Type.GetType("System.DateTime") Then
                        ' The DateTime column is given a string, which DataRow converts on
                        ' assignment.
                        tmpDr(intColCount) = "2001/01/01 01:01:01"
                    ElseIf tmpDt.Columns(intColCount).DataType Is System.Type.GetType("System.Boolean") Then
                        tmpDr(intColCount) = True
                    ElseIf tmpDt.Columns(intColCount).DataType Is System.Type.GetType("System.Int32") Then
                        tmpDr(intColCount) = 999999999
                    Else
                        ' Every other column type gets this value; a type too narrow to hold it
                        ' makes the assignment throw, and the Catch returns False.
                        tmpDr(intColCount) = 9999999999.999
                    End If
                Next
                tmpDt.Rows.Add(tmpDr)
            Next
            ' Marks the generated rows as unchanged before the DataSet goes to the print dialog.
            tmpDt.AcceptChanges()

        Catch ex As Exception

            MsgBox("データ作成に失敗しました" & vbNewLine & ex.Message & vbNewLine & ex.StackTrace, MsgBoxStyle.Exclamation)
            Return False

        End Try

        Return True

    End Function
End Class
