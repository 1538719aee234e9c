' Provides a report print-out screen whose layout, report choices and condition fields all come
' from a screen-definition XML read through `scr`. `InitDisplay` builds `scr` and the radio
' buttons, then checks the first visible report radio. That check runs `rdoRpt_CheckedChanged` and
' `ReportChange`, which call `setWhereComboBox` to rebuild the condition area for the report's
' type. Printing starts from the toolbar or F5/F6 and goes through `outPint`. `outPint` builds a
' where-hash from the visible condition controls, fills `ParentDs`, turns it into an XSD dataset
' and starts printing. `scr` exists only after `InitDisplay`, and
' `SelectReportID`/`SelectReportType` only after a report radio is checked, so printing depends on
' both having run.
Option Strict Off
Option Explicit On 

Public Class FrmV7BasePrintOut
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Supplies the DB control, chain and user codes, XML directory, OEM flag and history logging.
    ''' Only the second constructor sets it; after the parameterless one it stays Nothing until
    ''' something assigns it, and `InitDisplay` and `OnClosing` both dereference it.
    ''' </summary>
    Public Info As IT2ShareInfo.clsShareInfo
    ''' <summary>
    ''' Created in `InitDisplay`; every control-property, combo-item and where-condition call in
    ''' this form goes through this object.
    ''' </summary>
    Public scr As IT2ScreenCtl.clsScreenCtl
    ''' <summary>
    ''' Base name of the screen-definition file; with the default value `InitDisplay` reads
    ''' `DISP_PRT_DEFAULT.xml` from `Info.DIR_CHAIN_XML`.
    ''' </summary>
    Public DISPLAY_ID As String = "DISP_PRT_DEFAULT"
    ''' <summary>
    ''' Replaced by the screen title in `InitDisplay`; used as message-box caption and as the label
    ''' for start/end history entries.
    ''' </summary>
    Public DISPLAY_NAME As String = "PRT_DEFAULT"
    ''' <summary>
    ''' Set from the checked report radio's extra values; `outPint` upper-cases it to pick the print
    ''' definition.
    ''' </summary>
    Public SelectReportID As String
    ''' <summary>
    ''' Last report type whose conditions were built; `ReportChange` compares against it to decide
    ''' whether to rebuild, and `makeSQLWhere` passes it to `scr` as the section for every condition
    ''' control.
    ''' </summary>
    Public SelectReportType As String
    Public SelectReportStatusColumn As String
    ''' <summary>
    ''' Suffixes appended to a report radio's name to look up its extra values, e.g. radio `rdoRpt2`
    ''' reads keys `rdoRpt2_ID`, `rdoRpt2_TYPE` and `rdoRpt2_STATUS`.
    ''' </summary>
    Public Const c_ID As String = "_ID"
    Public Const c_TYPE As String = "_TYPE"
    Public Const c_STATUS As String = "_STATUS"
    ''' <summary>
    ''' Name of the most recently checked report radio, written by `rdoRpt_CheckedChanged` and read
    ''' by `ReportChange`.
    ''' </summary>
    Private strSelectRadioName As String
    Public Const c_PARENT_SQL As String = "DATASET_SQL"
    Public c_REPORT_ID As String = "REPORT_ID"
    ''' <summary>
    ''' Receives the fetched print data in `makePrintDataSet` and is then handed to `makeXsdDs`;
    ''' `outPint` reads `Tables(0)` in between, so the fetch must leave at least one table in it.
    ''' </summary>
    Public ParentDs As DataSet

    Public Sub New()
        MyBase.New()

        'この呼び出しは Windows フォーム デザイナーで必要です。
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' `paraDispID` replaces the default screen id, so the definition file becomes `paraDispID
    ''' &amp; ".xml"`.
    ''' </summary>
    Public Sub New(ByRef paraInfo As IT2ShareInfo.clsShareInfo, ByVal paraDispID As String)
        MyBase.New()

        'この呼び出しは Windows フォーム デザイナーで必要です。
        InitializeComponent()
        Info = paraInfo
        DISPLAY_ID = paraDispID
    End Sub

    Protected Overrides Sub OnLoad(ByVal e As System.EventArgs)

        MyBase.OnLoad(e)

    End Sub

    ''' <summary>
    ''' The order is required: `scr` must be created and `initScreen` loaded before any
    ''' `setSimpleObjectProperty` call, and the radios must be configured before one is checked. Any
    ''' failure shows a message, logs status 9 and disposes the form.
    ''' </summary>
    Public Overridable Sub InitDisplay()
        '画面初期表示

        Try

            'ログインユーザーとログイン組織コード、画面ＩＤから、画面情報を取得
            scr = New IT2ScreenCtl.clsScreenCtl(Info.DBECTL, Info.CHAIN_CODE, Info.USER_CODE)
            scr.initScreen(IO.Path.Combine(Info.DIR_CHAIN_XML, DISPLAY_ID & ".xml"))

            ' OEM flag 1 swaps the form icon and background and switches the exit button to image
            ' 0 of `oemImageList`.
            If Info.SYSTEM_OEM_FLG = 1 Then
                scr.setOEMPropertyS(Me.Icon, Me.BackgroundImage, ctl_Gamen)
                Me.ctlToolBar_Exit.ImageList = Me.oemImageList
                Me.tbbExit.ImageIndex = 0
            End If

            ' The title comes from the screen definition; messages raised before this copy still
            ' use the default `DISPLAY_NAME`.
            Me.Text = scr.getMyTitle
            Me.DISPLAY_NAME = Me.Text

            '帳票ラジオボタン
            setRptRadioButton()

            'データラジオボタン
            setDataRadioButton()

            ' The designer leaves every report radio unchecked, so this assignment raises
            ' CheckedChanged and loads the first shown report's conditions (report 1, or the first
            ' one the screen definition shows when it hides report 1). scr and the radio
            ' definitions must already be set up at this point.
            Dim rdoFirst As RadioButton = If(New RadioButton() {Me.rdoRpt1, Me.rdoRpt2, Me.rdoRpt3, Me.rdoRpt4, Me.rdoRpt5}.FirstOrDefault(Function(r) r.Visible), Me.rdoRpt1)
            rdoFirst.Checked = True

            ' Start is logged with status 0 only after the whole setup, including loading the
            ' first report's conditions, has run.
            Info.setProcHistory(Me.DISPLAY_NAME, "画面開始", 0)

        Catch ex As Exception
            MsgBox("画面の作成に失敗しました" & vbCrLf & ex.Message & vbCrLf & ex.StackTrace, MsgBoxStyle.Exclamation, Me.DISPLAY_NAME)
            Info.setProcHistory("各種帳票出力", "処理エラー", 9)
            ' The form is disposed here, so it must not be shown afterwards.
            Me.Dispose()
            Exit Sub
        End Try
    End Sub

    ''' <summary>
    ''' Applies the screen definition, keyed by control alone, to the five report radios. Errors are
    ''' shown and swallowed, so `InitDisplay` carries on.
    ''' </summary>
    Public Overridable Sub setRptRadioButton()
        Try
            Me.scr.setSimpleObjectProperty(Me.rdoRpt1)
            Me.scr.setSimpleObjectProperty(Me.rdoRpt2)
            Me.scr.setSimpleObjectProperty(Me.rdoRpt3)
            Me.scr.setSimpleObjectProperty(Me.rdoRpt4)
            Me.scr.setSimpleObjectProperty(Me.rdoRpt5)

        Catch ex As Exception
            MsgBox("画面の作成に失敗しました" & vbCrLf & ex.Message & vbCrLf & ex.StackTrace, MsgBoxStyle.Exclamation, Me.DISPLAY_NAME)
        End Try
    End Sub

    ''' <summary>
    ''' Same as the report radios, for the three data-range radios; `setWhereComboBox` later
    ''' re-applies them per report type.
    ''' </summary>
    Public Overridable Sub setDataRadioButton()
        Try
            Me.scr.setSimpleObjectProperty(Me.rdoNew)
            Me.scr.setSimpleObjectProperty(Me.rdoRe)
            Me.scr.setSimpleObjectProperty(Me.rdoAll)
        Catch ex As Exception
            MsgBox("画面の作成に失敗しました" & vbCrLf & ex.Message & vbCrLf & ex.StackTrace, MsgBoxStyle.Exclamation, Me.DISPLAY_NAME)
        End Try
    End Sub

    ''' <summary>
    ''' Attaches or detaches copy handlers for the odd "from" combos only; each copies its text into
    ''' the following even "to" combo. Calls must alternate: two `True` calls in a row register each
    ''' handler twice. The handlers have no `Handles` clause, so copying is active only after the
    ''' first successful `setWhereComboBox`.
    ''' </summary>
    Public Overridable Sub setcboWhereEvent(ByVal EventFlg As Boolean)
        If EventFlg Then
            AddHandler Me.cboWhere1.SelectedIndexChanged, AddressOf Me.cboWhere1_SelectedIndexChanged
            AddHandler Me.cboWhere3.SelectedIndexChanged, AddressOf Me.cboWhere3_SelectedIndexChanged
            AddHandler Me.cboWhere5.SelectedIndexChanged, AddressOf Me.cboWhere5_SelectedIndexChanged
            AddHandler Me.cboWhere7.SelectedIndexChanged, AddressOf Me.cboWhere7_SelectedIndexChanged
            AddHandler Me.cboWhere9.SelectedIndexChanged, AddressOf Me.cboWhere9_SelectedIndexChanged
        Else
            RemoveHandler Me.cboWhere1.SelectedIndexChanged, AddressOf Me.cboWhere1_SelectedIndexChanged
            RemoveHandler Me.cboWhere3.SelectedIndexChanged, AddressOf Me.cboWhere3_SelectedIndexChanged
            RemoveHandler Me.cboWhere5.SelectedIndexChanged, AddressOf Me.cboWhere5_SelectedIndexChanged
            RemoveHandler Me.cboWhere7.SelectedIndexChanged, AddressOf Me.cboWhere7_SelectedIndexChanged
            RemoveHandler Me.cboWhere9.SelectedIndexChanged, AddressOf Me.cboWhere9_SelectedIndexChanged
        End If
    End Sub
    Private Sub cboWhere1_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        cboWhere1select2cbowhere2()
    End Sub
    ''' <summary>
    ''' Fills the "to" value only when it is blank. E.g. picking "A" in `cboWhere1` with `cboWhere2`
    ''' empty sets `cboWhere2` to "A"; if `cboWhere2` already shows "C" it stays "C". Pairs 3/4,
    ''' 5/6, 7/8 and 9/10 follow the same rule.
    ''' </summary>
    Public Overridable Sub cboWhere1select2cbowhere2()
        If Me.cboWhere2.Text = "" Then
            Me.cboWhere2.Text = Me.cboWhere1.Text
        End If
    End Sub
    Private Sub cboWhere3_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        cboWhere3select2cbowhere4()
    End Sub
    Public Overridable Sub cboWhere3select2cbowhere4()
        If Me.cboWhere4.Text = "" Then
            Me.cboWhere4.Text = Me.cboWhere3.Text
        End If
    End Sub
    Private Sub cboWhere5_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        cboWhere5select2cbowhere6()
    End Sub
    Public Overridable Sub cboWhere5select2cbowhere6()
        If Me.cboWhere6.Text = "" Then
            Me.cboWhere6.Text = Me.cboWhere5.Text
        End If
    End Sub
    Private Sub cboWhere7_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        cboWhere7select2cbowhere8()
    End Sub
    Public Overridable Sub cboWhere7select2cbowhere8()
        If Me.cboWhere8.Text = "" Then
            Me.cboWhere8.Text = Me.cboWhere7.Text
        End If
    End Sub
    Private Sub cboWhere9_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        cboWhere9select2cbowhere10()
    End Sub
    Public Overridable Sub cboWhere9select2cbowhere10()
        If Me.cboWhere10.Text = "" Then
            Me.cboWhere10.Text = Me.cboWhere9.Text
        End If
    End Sub

    ''' <summary>
    ''' The argument is the report type from `ReportChange`, not a radio name; it selects which
    ''' section of the screen definition each control reads. Handlers are detached first so clearing
    ''' and refilling items does not run the copy logic, and they are re-attached at the end.
    ''' </summary>
    Public Overridable Sub setWhereComboBox(ByVal strRadioName As String)
        Try
            Me.setcboWhereEvent(False)

            ' Only combo item lists and text-box text are cleared here; the definition calls below
            ' then set each control's properties for the new type.
            Me.cboWhere1.Items.Clear()
            Me.cboWhere2.Items.Clear()
            Me.cboWhere3.Items.Clear()
            Me.cboWhere4.Items.Clear()
            Me.cboWhere5.Items.Clear()
            Me.cboWhere6.Items.Clear()
            Me.cboWhere7.Items.Clear()
            Me.cboWhere8.Items.Clear()
            Me.cboWhere9.Items.Clear()
            Me.cboWhere10.Items.Clear()
            Me.txtWhere1.Text = ""
            Me.txtWhere2.Text = ""
            Me.txtWhere3.Text = ""
            Me.txtWhere4.Text = ""
            Me.txtWhere5.Text = ""
            Me.txtWhere6.Text = ""
            Me.txtWhere7.Text = ""
            Me.txtWhere8.Text = ""
            Me.txtWhere9.Text = ""
            Me.txtWhere10.Text = ""

            '画面定義にて項目の属性をセット
            '●ラベル
            Me.scr.setSimpleObjectProperty(Me.lblWhere1.Name, strRadioName, Me.lblWhere1)
            Me.scr.setSimpleObjectProperty(Me.lblWhere2.Name, strRadioName, Me.lblWhere2)
            Me.scr.setSimpleObjectProperty(Me.lblWhere3.Name, strRadioName, Me.lblWhere3)
            Me.scr.setSimpleObjectProperty(Me.lblWhere4.Name, strRadioName, Me.lblWhere4)
            Me.scr.setSimpleObjectProperty(Me.lblWhere5.Name, strRadioName, Me.lblWhere5)
            '●コンボボックス
            Me.scr.setSimpleObjectProperty(Me.cboWhere1.Name, strRadioName, Me.cboWhere1)
            Me.scr.setSimpleObjectProperty(Me.cboWhere2.Name, strRadioName, Me.cboWhere2)
            Me.scr.setSimpleObjectProperty(Me.cboWhere3.Name, strRadioName, Me.cboWhere3)
            Me.scr.setSimpleObjectProperty(Me.cboWhere4.Name, strRadioName, Me.cboWhere4)
            Me.scr.setSimpleObjectProperty(Me.cboWhere5.Name, strRadioName, Me.cboWhere5)
            Me.scr.setSimpleObjectProperty(Me.cboWhere6.Name, strRadioName, Me.cboWhere6)
            Me.scr.setSimpleObjectProperty(Me.cboWhere7.Name, strRadioName, Me.cboWhere7)
            Me.scr.setSimpleObjectProperty(Me.cboWhere8.Name, strRadioName, Me.cboWhere8)
            Me.scr.setSimpleObjectProperty(Me.cboWhere9.Name, strRadioName, Me.cboWhere9)
            Me.scr.setSimpleObjectProperty(Me.cboWhere10.Name, strRadioName, Me.cboWhere10)
            '●テキストボックス
            Me.scr.setSimpleObjectProperty(Me.txtWhere1.Name, strRadioName, Me.txtWhere1)
            Me.scr.setSimpleObjectProperty(Me.txtWhere2.Name, strRadioName, Me.txtWhere2)
            Me.scr.setSimpleObjectProperty(Me.txtWhere3.Name, strRadioName, Me.txtWhere3)
            Me.scr.setSimpleObjectProperty(Me.txtWhere4.Name, strRadioName, Me.txtWhere4)
            Me.scr.setSimpleObjectProperty(Me.txtWhere5.Name, strRadioName, Me.txtWhere5)
            Me.scr.setSimpleObjectProperty(Me.txtWhere6.Name, strRadioName, Me.txtWhere6)
            Me.scr.setSimpleObjectProperty(Me.txtWhere7.Name, strRadioName, Me.txtWhere7)
            Me.scr.setSimpleObjectProperty(Me.txtWhere8.Name, strRadioName, Me.txtWhere8)
            Me.scr.setSimpleObjectProperty(Me.txtWhere9.Name, strRadioName, Me.txtWhere9)
            Me.scr.setSimpleObjectProperty(Me.txtWhere10.Name, strRadioName, Me.txtWhere10)
            '●表示可能ならラベル、テキストボックスウの表示を許可
            Me.scr.setSimpleObjectProperty(Me.grpWhere.Name, strRadioName, Me.grpWhere)

            '●データグループ
            Me.scr.setSimpleObjectProperty(Me.rdoNew.Name, strRadioName, Me.rdoNew)
            Me.scr.setSimpleObjectProperty(Me.rdoRe.Name, strRadioName, Me.rdoRe)
            Me.scr.setSimpleObjectProperty(Me.rdoAll.Name, strRadioName, Me.rdoAll)
            Me.scr.setSimpleObjectProperty(Me.grpData.Name, strRadioName, Me.grpData)

            '●区切り文字の表示
            If Me.cboWhere2.Visible = True Or Me.txtWhere2.Visible = True Then
                Me.lblAnd1.Visible = True
            Else
                Me.lblAnd1.Visible = False
            End If
            If Me.cboWhere4.Visible = True Or Me.txtWhere4.Visible = True Then
                Me.lblAnd2.Visible = True
            Else
                Me.lblAnd2.Visible = False
            End If
            If Me.cboWhere6.Visible = True Or Me.txtWhere6.Visible = True Then
                Me.lblAnd3.Visible = True
            Else
                Me.lblAnd3.Visible = False
            End If
            If Me.cboWhere8.Visible = True Or Me.txtWhere8.Visible = True Then
                Me.lblAnd4.Visible = True
            Else
                Me.lblAnd4.Visible = False
            End If
            If Me.cboWhere10.Visible = True Or Me.txtWhere10.Visible = True Then
                Me.lblAnd5.Visible = True
            Else
                Me.lblAnd5.Visible = False
            End If

            ' Items are loaded only for the odd combo. `TextMode` 2 sorts them ascending, and then
            ' they are copied one by one into the even combo, so both ends of a range offer the
            ' same, already sorted, list. An odd combo with zero items leaves its partner empty
            ' too.
            If Me.cboWhere1.Visible = True Then
                Me.scr.setComboBoxItem(strRadioName, Me.cboWhere1, Nothing)
                If Me.cboWhere1.TextMode = 2 Then
                    '項目を昇順にする
                    Me.cboWhere1.MySorted(1)
                End If
                'コンボボックス連動
                If Me.cboWhere2.Visible = True Then
                    Dim int As Integer
                    For int = 0 To Me.cboWhere1.Items.Count - 1
                        Me.cboWhere2.Items.Add(Me.cboWhere1.Items(int))
                    Next int
                End If
            End If
            If Me.cboWhere3.Visible = True Then
                Me.scr.setComboBoxItem(strRadioName, Me.cboWhere3, Nothing)
                If Me.cboWhere3.TextMode = 2 Then
                    '項目を昇順にする
                    Me.cboWhere3.MySorted(1)
                End If
                'コンボボックス連動
                If Me.cboWhere4.Visible = True Then
                    Dim int As Integer
                    For int = 0 To Me.cboWhere3.Items.Count - 1
                        Me.cboWhere4.Items.Add(Me.cboWhere3.Items(int))
                    Next int
                End If
            End If
            If Me.cboWhere5.Visible = True Then
                Me.scr.setComboBoxItem(strRadioName, Me.cboWhere5, Nothing)
                If Me.cboWhere5.TextMode = 2 Then
                    '項目を昇順にする
                    Me.cboWhere5.MySorted(1)
                End If
                'コンボボックス連動
                If Me.cboWhere6.Visible = True Then
                    Dim int As Integer
                    For int = 0 To Me.cboWhere5.Items.Count - 1
                        Me.cboWhere6.Items.Add(Me.cboWhere5.Items(int))
                    Next int
                End If
            End If
            If Me.cboWhere7.Visible = True Then
                Me.scr.setComboBoxItem(strRadioName, Me.cboWhere7, Nothing)
                If Me.cboWhere7.TextMode = 2 Then
                    '項目を昇順にする
                    Me.cboWhere7.MySorted(1)
                End If
                'コンボボックス連動
                If Me.cboWhere8.Visible = True Then
                    Dim int As Integer
                    For int = 0 To Me.cboWhere7.Items.Count - 1
                        Me.cboWhere8.Items.Add(Me.cboWhere7.Items(int))
                    Next int
                End If

            End If
            If Me.cboWhere9.Visible = True Then
                Me.scr.setComboBoxItem(strRadioName, Me.cboWhere9, Nothing)
                If Me.cboWhere9.TextMode = 2 Then
                    '項目を昇順にする
                    Me.cboWhere9.MySorted(1)
                End If
                'コンボボックス連動
                If Me.cboWhere10.Visible = True Then
                    Dim int As Integer
                    For int = 0 To Me.cboWhere9.Items.Count - 1
                        Me.cboWhere10.Items.Add(Me.cboWhere9.Items(int))
                    Next int
                End If
            End If

            ' Reached only on the success path; if an exception occurs above, the copy handlers
            ' stay detached until the next successful call.
            Me.setcboWhereEvent(True)

        Catch ex As Exception
            MsgBox("画面の作成に失敗しました" & vbCrLf & ex.Message & vbCrLf & ex.StackTrace, MsgBoxStyle.Exclamation, Me.DISPLAY_NAME)
        End Try
    End Sub

    ''' <summary>
    ''' Runs for both the radio losing its check and the one gaining it. The losing one exits at
    ''' once, so only the newly selected radio updates the selection fields and calls
    ''' `ReportChange`.
    ''' </summary>
    Private Sub rdoRpt_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) _
                Handles rdoRpt1.CheckedChanged, _
                    rdoRpt2.CheckedChanged, _
                    rdoRpt3.CheckedChanged, _
                    rdoRpt4.CheckedChanged, _
                    rdoRpt5.CheckedChanged
        Try
            If DirectCast(sender, System.Windows.Forms.RadioButton).Checked = False Then Exit Sub
            strSelectRadioName = DirectCast(sender, System.Windows.Forms.RadioButton).Name

            '帳票ラジオボタン
            Dim strExtraInfo As String
            strExtraInfo = Me.scr.getExtraValue(strSelectRadioName & c_TYPE)
            Me.SelectReportID = Me.scr.getExtraValue(strSelectRadioName & c_ID)
            Me.SelectReportStatusColumn = Me.scr.getExtraValue(strSelectRadioName & c_STATUS)

            Me.ReportChange()
        Catch ex As Exception
            MsgBox("画面の作成に失敗しました" & vbCrLf & ex.Message & vbCrLf & ex.StackTrace, MsgBoxStyle.Exclamation, Me.DISPLAY_NAME)
        End Try
    End Sub

    ''' <summary>
    ''' Re-reads the selected radio's extra values, then rebuilds the condition area only if the
    ''' type differs from the last one built. E.g. moving between two radios both of type "A"
    ''' updates `SelectReportID` and the status column but keeps the entered conditions; moving to
    ''' type "B" clears and rebuilds them.
    ''' </summary>
    Public Overridable Sub ReportChange()
        '選択したラジオボタンによって表示内容を変更
        Dim strReportType As String
        Dim strExtraInfo As String

        Try
            '帳票ラジオボタン
            strExtraInfo = Me.scr.getExtraValue(strSelectRadioName & c_TYPE)
            Me.SelectReportID = Me.scr.getExtraValue(strSelectRadioName & c_ID)
            Me.SelectReportStatusColumn = Me.scr.getExtraValue(strSelectRadioName & c_STATUS)

            strReportType = strExtraInfo

            '帳票選択フォームが変わった場合
            If Me.SelectReportType = strReportType Then
                Exit Sub
            End If
            Me.SelectReportType = strReportType                 'フォームの変更記憶
            Me.setWhereComboBox(Me.SelectReportType)
        Catch ex As Exception
            MsgBox("画面の作成に失敗しました" & vbCrLf & ex.Message & vbCrLf & ex.StackTrace, MsgBoxStyle.Exclamation, Me.DISPLAY_NAME)
        End Try
    End Sub


    ''' <summary>
    ''' Just closes; logging and cleanup happen in `OnClosing`.
    ''' </summary>
    Private Sub ctlToolBar_Exit_ButtonClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles ctlToolBar_Exit.ButtonClick
        Me.Close()
    End Sub

    ''' <summary>
    ''' Logs the end, switches off the leave-event handling of all twenty condition controls, then
    ''' disposes the form. `MyBase.OnClosing` is not called, so `Closing` event handlers are not
    ''' raised from here.
    ''' </summary>
    Protected Overrides Sub OnClosing(ByVal e As System.ComponentModel.CancelEventArgs)
        '終了
        Info.setProcHistory(Me.DISPLAY_NAME, "画面終了", 0)

        Me.txtWhere1.setLeaveEvent(False)
        Me.txtWhere2.setLeaveEvent(False)
        Me.txtWhere3.setLeaveEvent(False)
        Me.txtWhere4.setLeaveEvent(False)
        Me.txtWhere5.setLeaveEvent(False)
        Me.txtWhere6.setLeaveEvent(False)
        Me.txtWhere7.setLeaveEvent(False)
        Me.txtWhere8.setLeaveEvent(False)
        Me.txtWhere9.setLeaveEvent(False)
        Me.txtWhere10.setLeaveEvent(False)
        Me.cboWhere1.setLeaveEvent(False)
        Me.cboWhere2.setLeaveEvent(False)
        Me.cboWhere3.setLeaveEvent(False)
        Me.cboWhere4.setLeaveEvent(False)
        Me.cboWhere5.setLeaveEvent(False)
        Me.cboWhere6.setLeaveEvent(False)
        Me.cboWhere7.setLeaveEvent(False)
        Me.cboWhere8.setLeaveEvent(False)
        Me.cboWhere9.setLeaveEvent(False)
        Me.cboWhere10.setLeaveEvent(False)

        Me.Dispose()
    End Sub

    ''' <summary>
    ''' The pressed button's index is the print mode: button 0 calls `outPint(0)`, button 1 calls
    ''' `outPint(1)`. For any other index the data is still fetched in `outPint`, but no print call
    ''' matches. The form is disabled meanwhile so no second print can start.
    ''' </summary>
    Private Sub ctlToolBar_ButtonClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles ctlToolBar.ButtonClick
        Try
            Me.Enabled = False
            Me.outPint(Me.ctlToolBar.Buttons.IndexOf(e.Button))
            Me.Enabled = True
        Catch ex As Exception
            MsgBox("印刷処理に失敗しました" & vbCrLf & ex.Message & vbCrLf & ex.StackTrace, MsgBoxStyle.Exclamation, Me.DISPLAY_NAME)
        End Try
    End Sub

    ''' <summary>
    ''' Pipeline: load the print definition, fetch data with the where conditions, stop on zero
    ''' rows, convert to the XSD dataset, print. Each helper shows its own message and returns
    ''' False, so this method just stops. Mode 0 and mode 1 differ only in the first `startPrintOut`
    ''' flag; F5 and F6 send the same two modes.
    ''' </summary>
    Public Overridable Sub outPint(ByVal intType As Integer)
        Try
            Dim printProc As New clsPrintOutProc(Me.Info)
            ' `SelectReportID` is Nothing until a report radio has been checked; `ToUpper` then
            ' throws, and the exception ends in the message below.
            If printProc.initPrint(Me.SelectReportID.ToUpper) = False Then
                MsgBox("印刷処理に失敗しました" & vbCrLf & printProc.ERR_MSG)
                Exit Sub
            End If

            '簡易DSの作成
            If Me.makePrintDataSet(printProc) = False Then
                Exit Sub
            End If

            ' No rows is reported as information, not as a failure, and nothing is printed.
            If Me.ParentDs.Tables(0).Rows.Count = 0 Then
                MsgBox("該当データは存在しません", MsgBoxStyle.Information, Me.Text)
                Exit Sub
            End If

            'XSDDSからXSD,DSの作成
            If Me.makeXsdDs(printProc) = False Then
                Exit Sub
            End If

            '印刷の開始
            Select Case intType
                Case 0
                    printProc.startPrintOut(False, True)
                Case 1
                    printProc.startPrintOut(True, True)
            End Select
            ' The print object is dropped and a collection is forced after each print.
            printProc = Nothing
            GC.Collect()

        Catch ex As Exception
            MsgBox("印刷処理に失敗しました" & vbCrLf & ex.Message & vbCrLf & ex.StackTrace, MsgBoxStyle.Exclamation, Me.DISPLAY_NAME)
        End Try
    End Sub

    ''' <summary>
    ''' Builds the where-hash and then lets `printProc.getDBdata` fill `ParentDs` from it. False
    ''' means a message has already been shown.
    ''' </summary>
    Public Overridable Function makePrintDataSet(ByRef printProc As clsPrintOutProc) As Boolean
        Try
            '****************************************************
            '簡易データセットの作成
            Dim WHash As New IT2CommonLib.IT2EXHashTable
            If Me.makeSQLWhere(WHash) = False Then
                Return False
            End If

            '印刷データの取得 printProc.getDBdata()にdsを渡し、取得結果をdsにセットする
            If printProc.getDBdata(Me.ParentDs, True, True, WHash) = False Then
                'データが取得できない場合
                MsgBox("印刷処理に失敗しました" & vbCrLf & printProc.ERR_MSG)
                Return False
            End If
            Return True
        Catch ex As Exception
            MsgBox("印刷処理に失敗しました" & vbCrLf & ex.Message & vbCrLf & ex.StackTrace, MsgBoxStyle.Exclamation, Me.DISPLAY_NAME)
            Return False
        End Try
    End Function
    Public Overridable Function makeXsdDs(ByRef printProc As clsPrintOutProc) As Boolean
        '****************************************************
        '印刷Ｘｓｄデータセットの作成
        Try
            If printProc.setXsdDsFromSimgleDs(Me.ParentDs) = False Then
                MsgBox("印刷処理に失敗しました" & vbCrLf & printProc.ERR_MSG)
                Return False
            End If
            Return True
        Catch ex As Exception
            MsgBox("印刷処理に失敗しました" & vbCrLf & ex.Message & vbCrLf & ex.StackTrace, MsgBoxStyle.Exclamation, Me.DISPLAY_NAME)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Each of the five pairs (1/2, 3/4, 5/6, 7/8, 9/10) adds at most one condition. Within a pair
    ''' the first visible match wins: text-box range, single text box, combo range, single combo.
    ''' E.g. `txtWhere3` visible and `txtWhere4` hidden gives a single text condition for slot 3
    ''' even if `cboWhere3`/`cboWhere4` are visible. A pair with nothing visible adds nothing.
    ''' </summary>
    Public Overridable Function makeSQLWhere(ByRef WHash As IT2CommonLib.IT2EXHashTable) As Boolean
        '****************************************************
        'SQLのWhere文作成
        '****************************************************
        Try
            WHash = New IT2CommonLib.IT2EXHashTable
            If Me.txtWhere1.Visible = True And Me.txtWhere2.Visible = True Then
                Me.scr.setDBWhereHashWithTextBoxFromTo(Me.txtWhere1, Me.SelectReportType, Me.txtWhere2, Me.SelectReportType, WHash)
            ElseIf Me.txtWhere1.Visible = True And Me.txtWhere2.Visible = False Then
                Me.scr.setDBWhereHashWithTextBox(Me.txtWhere1, Me.SelectReportType, WHash, "")
            ElseIf Me.cboWhere1.Visible = True And Me.cboWhere2.Visible = True Then
                Me.scr.setDBWhereHashWithComboBoxFromTo(Me.cboWhere1, Me.SelectReportType, Me.cboWhere2, Me.SelectReportType, WHash)
            ElseIf Me.cboWhere1.Visible = True And Me.cboWhere2.Visible = False Then
                Me.scr.setDBWhereHashWithComboBox(Me.cboWhere1, Me.SelectReportType, WHash, "")
            End If

            If Me.txtWhere3.Visible = True And Me.txtWhere4.Visible = True Then
                Me.scr.setDBWhereHashWithTextBoxFromTo(Me.txtWhere3, Me.SelectReportType, Me.txtWhere4, Me.SelectReportType, WHash)
            ElseIf Me.txtWhere3.Visible = True And Me.txtWhere4.Visible = False Then
                Me.scr.setDBWhereHashWithTextBox(Me.txtWhere3, Me.SelectReportType, WHash, "")
            ElseIf Me.cboWhere3.Visible = True And Me.cboWhere4.Visible = True Then
                Me.scr.setDBWhereHashWithComboBoxFromTo(Me.cboWhere3, Me.SelectReportType, Me.cboWhere4, Me.SelectReportType, WHash)
            ElseIf Me.cboWhere3.Visible = True And Me.cboWhere4.Visible = False Then
                Me.scr.setDBWhereHashWithComboBox(Me.cboWhere3, Me.SelectReportType, WHash, "")
            End If
            If Me.txtWhere5.Visible = True And Me.txtWhere6.Visible = True Then
                Me.scr.setDBWhereHashWithTextBoxFromTo(Me.txtWhere5, Me.SelectReportType, Me.txtWhere6, Me.SelectReportType, WHash)
            ElseIf Me.txtWhere5.Visible = True And Me.txtWhere6.Visible = False Then
                Me.scr.setDBWhereHashWithTextBox(Me.txtWhere5, Me.SelectReportType, WHash, "")
            ElseIf Me.cboWhere5.Visible = True And Me.cboWhere6.Visible = True Then
                Me.scr.setDBWhereHashWithComboBoxFromTo(Me.cboWhere5, Me.SelectReportType, Me.cboWhere6, Me.SelectReportType, WHash)
            ElseIf Me.cboWhere5.Visible = True And Me.cboWhere6.Visible = False Then
                Me.scr.setDBWhereHashWithComboBox(Me.cboWhere5, Me.SelectReportType, WHash, "")
            End If
            If Me.txtWhere7.Visible = True And Me.txtWhere8.Visible = True Then
                Me.scr.setDBWhereHashWithTextBoxFromTo(Me.txtWhere7, Me.SelectReportType, Me.txtWhere8, Me.SelectReportType, WHash)
            ElseIf Me.txtWhere7.Visible = True And Me.txtWhere8.Visible = False Then
                Me.scr.setDBWhereHashWithTextBox(Me.txtWhere7, Me.SelectReportType, WHash, "")
            ElseIf Me.cboWhere7.Visible = True And Me.cboWhere8.Visible = True Then
                Me.scr.setDBWhereHashWithComboBoxFromTo(Me.cboWhere7, Me.SelectReportType, Me.cboWhere8, Me.SelectReportType, WHash)
            ElseIf Me.cboWhere7.Visible = True And Me.cboWhere8.Visible = False Then
                Me.scr.setDBWhereHashWithComboBox(Me.cboWhere7, Me.SelectReportType, WHash, "")
            End If
            If Me.txtWhere9.Visible = True And Me.txtWhere10.Visible = True Then
                Me.scr.setDBWhereHashWithTextBoxFromTo(Me.txtWhere9, Me.SelectReportType, Me.txtWhere10, Me.SelectReportType, WHash)
            ElseIf Me.txtWhere9.Visible = True And Me.txtWhere10.Visible = False Then
                Me.scr.setDBWhereHashWithTextBox(Me.txtWhere9, Me.SelectReportType, WHash, "")
            ElseIf Me.cboWhere9.Visible = True And Me.cboWhere10.Visible = True Then
                Me.scr.setDBWhereHashWithComboBoxFromTo(Me.cboWhere9, Me.SelectReportType, Me.cboWhere10, Me.SelectReportType, WHash)
            ElseIf Me.cboWhere9.Visible = True And Me.cboWhere10.Visible = False Then
                Me.scr.setDBWhereHashWithComboBox(Me.cboWhere9, Me.SelectReportType, WHash, "")
            End If

            Return True
        Catch ex As Exception
            MsgBox("印刷処理に失敗しました" & vbCrLf & ex.Message & vbCrLf & ex.StackTrace, MsgBoxStyle.Exclamation, Me.DISPLAY_NAME)
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Returns False for "false" in any letter case or an empty string, and True otherwise; e.g.
    ''' "False" gives False and "0" gives True. Nothing makes `ToUpper` throw, and the catch also
    ''' returns False.
    ''' </summary>
    Private Function checkScrColumn(ByVal strValue As String) As Boolean
        Try
            If strValue.ToUpper = "FALSE" Then
                checkScrColumn = False
                Exit Function
            End If
            If strValue = String.Empty Then
                checkScrColumn = False
                Exit Function
            End If
            checkScrColumn = True
        Catch ex As Exception
            checkScrColumn = False
        End Try
    End Function

    ''' <summary>
    ''' `KeyPreview` is off while a key is handled and set back to True in `Finally` on every path.
    ''' F4 and F10 are consumed without action. F5 and F6 run `outPint(0)` and `outPint(1)` with the
    ''' form disabled, and F12 closes. If an exception reaches the catch, the function returns the
    ''' default False, so the key counts as not processed.
    ''' </summary>
    Protected Overrides Function ProcessCmdKey(ByRef msg As System.Windows.Forms.Message, ByVal keyData As System.Windows.Forms.Keys) As Boolean
        '新フォームに対応
        Try

            Me.KeyPreview = False

            Select Case keyData
                Case System.Windows.Forms.Keys.F4
                    Return True
                Case System.Windows.Forms.Keys.F5      '印刷ボタン　。。。F5押下
                    Me.Enabled = False
                    Me.outPint(0)
                    Me.Enabled = True
                    Return True
                Case System.Windows.Forms.Keys.F6
                    Me.Enabled = False
                    Me.outPint(1)
                    Me.Enabled = True
                    Return True
                Case System.Windows.Forms.Keys.F10
                    Return True
                Case System.Windows.Forms.Keys.F12     '閉じる。。。F12押下
                    Close()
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


End Class
