' Serves as a base form for printing reports: the user picks one of five report radio buttons,
' fills up to five filter rows, and prints or previews from the toolbar. InitDisplay must run
' first because it creates scr from the screen XML named by DISPLAY_ID, and the other methods read
' layout, extra values and filter keys through scr. Checking a report radio stores its ID, type
' and status column, and setWhereComboBox rebuilds the filter rows only when the type changes. A
' toolbar click runs outPint, which turns the visible filter controls into a where table, loads
' ParentDs through clsPrintOutProc, converts it to the typed report data set and prints or
' previews it. Most steps are Overridable, so a derived form can replace one stage and keep the
' sequence.
Imports IT2ShareInfo.clsShareInfo
Imports IT2ScreenCtl.clsScreenCtl
Imports IT2CommonLib
Imports IT2PrintCtl.clsPrintCtl
Imports IT2DBEngine.clsDBEngine
Imports System.ComponentModel

Public Class FrmBasePrintOut

    '共通情報
    Public Info As IT2ShareInfo.clsShareInfo
    '表示制御関連情報
    Public scr As IT2ScreenCtl.clsScreenCtl
    '現在表示中画面ID
    Public DISPLAY_ID As String = "DISP_PRT_DEFAULT"
    '現在表示中画面名称
    Public DISPLAY_NAME As String = "PRT_DEFAULT"
    ''' <summary>
    ''' Set from the checked radio's "_ID" extra value on every radio change; outPint passes it
    ''' upper-cased to initPrint to pick the report definition.
    ''' </summary>
    Public SelectReportID As String
    ''' <summary>
    ''' Report type of the checked radio. It keys the filter layout and every where condition, and
    ''' ReportChange compares against it to decide whether the filter rows must be rebuilt.
    ''' </summary>
    Public SelectReportType As String
    ''' <summary>
    ''' Holds the checked radio's "_STATUS" extra value, refreshed on every radio change even when
    ''' the report type stays the same.
    ''' </summary>
    Public SelectReportStatusColumn As String
    ''' <summary>
    ''' Suffixes appended to a report radio's Name to form the extra-value keys read through scr,
    ''' e.g. "rdoRpt2" &amp; c_TYPE gives the key "rdoRpt2_TYPE".
    ''' </summary>
    Public Const c_ID As String = "_ID"
    Public Const c_TYPE As String = "_TYPE"
    Public Const c_STATUS As String = "_STATUS"
    ''' <summary>
    ''' Name of the currently checked report radio. ReportChange builds all its keys from it, so it
    ''' has to be set before ReportChange runs.
    ''' </summary>
    Private strSelectRadioName As String
    '   メインデータセット
    Public Const c_PARENT_SQL As String = "DATASET_SQL" 'メインデータセットのSQL
    Public c_REPORT_ID As String = "REPORT_ID"
    ''' <summary>
    ''' Filled by clsPrintOutProc.getDBdata in makePrintDataSet (passed by reference). outPint
    ''' checks its first table for rows and makeXsdDs converts it into the typed data set.
    ''' </summary>
    Public ParentDs As DataSet

#Region " Windows フォーム デザイナでサポートされているコード "

    ''' <summary>
    ''' Leaves Info unset, so Info must be assigned before InitDisplay, which reads its DB control,
    ''' codes and XML folder.
    ''' </summary>
    Public Sub New()
        MyBase.New()

        'この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()

    End Sub
    ''' <summary>
    ''' Stores the shared info and the screen ID. DISPLAY_ID selects the screen-definition file
    ''' InitDisplay loads, so it must match that file's name without the ".xml" extension.
    ''' </summary>
    Public Sub New(ByRef paraInfo As IT2ShareInfo.clsShareInfo, _
                   ByVal paraDispID As String)
        MyBase.New()

        'この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()
        Info = paraInfo
        DISPLAY_ID = paraDispID

    End Sub

#End Region

#Region "OnLoad処理"
    ''' <summary>
    ''' Only calls the base; InitDisplay is not started from here, so the screen setup runs only
    ''' when InitDisplay is called.
    ''' </summary>
    Protected Overrides Sub OnLoad(ByVal e As System.EventArgs)
        MyBase.OnLoad(e)
    End Sub
#End Region


#Region "初期処理"

    ''' -------------------------------------------------
    ''' <summary>
    '''     のDEFAULT初期処理を行います。
    ''' </summary>
    ''' <param>なし</param>
    ''' <returns>なし</returns>
    ''' <remarks>
    ''' </remarks>
    ''' -------------------------------------------------
    Public Overridable Sub InitDisplay()
        ' Builds scr from the shared DB control and the chain and user codes, then applies the XML
        ' at DIR_CHAIN_XML\<DISPLAY_ID>.xml, e.g. "...\DISP_PRT_DEFAULT.xml" for the default ID.
        ' Every later step depends on scr existing.
        Try
            '画面制御情報の初期化
            scr = New IT2ScreenCtl.clsScreenCtl(Info.DBECTL, Info.CHAIN_CODE, Info.USER_CODE)
            'タイトルバー、ツールバー、ファンクションキーの設定
            scr.initScreen(System.IO.Path.Combine(Info.DIR_CHAIN_XML, DISPLAY_ID & ".xml"))

            ' When SYSTEM_OEM_FLG is 1, the icon and background are replaced through scr, and the
            ' exit button switches to oemImageList and shows its first image.
            If Info.SYSTEM_OEM_FLG = 1 Then
                'OEM環境の場合
                'タイトルバーアイコン・ウィンドウ背景の変更を行う.
                scr.setOEMPropertyS(Me.Icon, Me.BackgroundImage, ctl_Gamen)
                ctlToolBar_Exit.ImageList = oemImageList
                tbbExit.ImageIndex = 0
            End If
            'フォーム名をウィンドウタイトルに設定
            Me.Text = scr.getMyTitle()

            '現在表示中画面名称を保存する
            DISPLAY_NAME = Me.Text

            ' The title read from scr is now in DISPLAY_NAME, which every later message box and
            ' history entry uses as its caption or screen name.
            setRptRadioButton()
            setDataRadioButton()
            ' This must follow the radio setup above. Setting Checked raises
            ' rdoRpt_CheckedChanged, which loads the filter layout of the first report the screen
            ' definition shows (rdoRpt1 unless it is hidden). The designer leaves the radios
            ' unchecked, so the event always fires here.
            Dim rdoFirst As RadioButton = If(New RadioButton() {rdoRpt1, rdoRpt2, rdoRpt3, rdoRpt4, rdoRpt5}.FirstOrDefault(Function(r) r.Visible), rdoRpt1)
            rdoFirst.Checked = True
            ' The start entry is written only after the first report and its filter rows are in
            ' place. If any step above throws, the catch writes an error entry instead.
            Info.setProcHistory(DISPLAY_NAME, "画面開始", 0)

        Catch ex As Exception
            MsgBox("画面の作成に失敗しました" & vbCrLf _
                & ex.Message & vbCrLf _
                & ex.StackTrace, MsgBoxStyle.Exclamation, DISPLAY_NAME)
            ' Uses a fixed screen name rather than DISPLAY_NAME, so the error entry reads the same
            ' whether or not the title was loaded before the failure. Dispose then leaves the
            ' caller holding a disposed form.
            Info.setProcHistory("各種帳票出力", "処理エラー", 9)
            Me.Dispose()
        End Try
    End Sub

#End Region

#Region "setRptRadioButton　Rptラジオボタン初期設定"

    ''' -------------------------------------------------
    ''' <summary>
    '''     Rptラジオボタンの初期設定をする
    ''' </summary>
    ''' <param>なし</param>
    ''' <returns>なし</returns>
    ''' <remarks>
    ''' </remarks>
    ''' -------------------------------------------------
    Public Overridable Sub setRptRadioButton()
        ' Applies the screen-definition properties to each report radio without a report-type key.
        ' InitDisplay then reads the resulting Visible values to choose the first radio to check.
        ' Errors are shown here and not rethrown, so InitDisplay carries on.
        Try
            'Rptラジオボタン初期設定
            scr.setSimpleObjectProperty(rdoRpt1)
            scr.setSimpleObjectProperty(rdoRpt2)
            scr.setSimpleObjectProperty(rdoRpt3)
            scr.setSimpleObjectProperty(rdoRpt4)
            scr.setSimpleObjectProperty(rdoRpt5)

        Catch ex As Exception
            MsgBox("画面の作成に失敗しました" & vbCrLf _
                & ex.Message & vbCrLf _
                & ex.StackTrace, MsgBoxStyle.Exclamation, DISPLAY_NAME)
        End Try
    End Sub

#End Region

#Region "setDataRadioButton　条件ラジオボタン初期設定"

    ''' -------------------------------------------------
    ''' <summary>
    '''     条件ラジオボタンの初期設定をする
    ''' </summary>
    ''' <param>なし</param>
    ''' <returns>なし</returns>
    ''' <remarks>
    ''' </remarks>
    ''' -------------------------------------------------
    Public Overridable Sub setDataRadioButton()
        ' Gives the three data radios their base properties. setWhereComboBox applies their
        ' properties again, keyed by report type, each time the type changes.
        Try

            'Where条件ラジオボタン
            scr.setSimpleObjectProperty(rdoNew)
            scr.setSimpleObjectProperty(rdoRe)
            scr.setSimpleObjectProperty(rdoAll)

        Catch ex As Exception
            MsgBox("画面の作成に失敗しました" & vbCrLf _
                & ex.Message & vbCrLf _
                & ex.StackTrace, MsgBoxStyle.Exclamation, DISPLAY_NAME)
        End Try
    End Sub

#End Region

#Region "setWhereコントロール制御　イベント"
    ''' <summary>
    ''' Attaches or detaches the handlers that copy a lower-bound combo's text into its empty
    ''' upper-bound partner. Calls must alternate: two True calls in a row would attach each handler
    ''' twice. RemoveHandler on a handler that is not attached does nothing, so the first False call
    ''' in setWhereComboBox is harmless.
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

    Private Sub cboWhere1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        cboWhere1select2cbowhere2()
    End Sub
    ''' <summary>
    ''' Prefills the upper bound with the chosen lower bound only while the upper bound is blank.
    ''' Picking "100" in cboWhere1 with cboWhere2 empty sets cboWhere2 to "100"; if cboWhere2
    ''' already holds "200", it is kept. The pairs 3/4, 5/6, 7/8 and 9/10 below follow the same
    ''' rule.
    ''' </summary>
    Public Overridable Sub cboWhere1select2cbowhere2()
        If cboWhere2.Text = "" Then
            cboWhere2.Text = cboWhere1.Text
        End If
    End Sub

    Private Sub cboWhere3_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        cboWhere3select2cbowhere4()
    End Sub
    Public Overridable Sub cboWhere3select2cbowhere4()
        If cboWhere4.Text = "" Then
            cboWhere4.Text = cboWhere3.Text
        End If
    End Sub
    Private Sub cboWhere5_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        cboWhere5select2cbowhere6()
    End Sub
    Public Overridable Sub cboWhere5select2cbowhere6()
        If cboWhere6.Text = "" Then
            cboWhere6.Text = cboWhere5.Text
        End If
    End Sub
    Private Sub cboWhere7_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        cboWhere7select2cbowhere8()
    End Sub
    Public Overridable Sub cboWhere7select2cbowhere8()
        If cboWhere8.Text = "" Then
            cboWhere8.Text = cboWhere7.Text
        End If
    End Sub
    Private Sub cboWhere9_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        cboWhere9select2cbowhere10()
    End Sub
    Public Overridable Sub cboWhere9select2cbowhere10()
        If cboWhere10.Text = "" Then
            cboWhere10.Text = cboWhere9.Text
        End If
    End Sub

#End Region

#Region "radioChanged　画面表示関連の初期処理"

#Region "setWhereComboBox　条件コンボボックス初期設定"

    ''' -------------------------------------------------
    ''' <summary>
    '''     setWhereComboBox　条件コンボボックスの処理を行います。
    ''' </summary>
    ''' <param>strRadioName：選択中ラジオボタン名称(string)</param>
    ''' <returns>なし</returns>
    ''' <remarks>
    ''' </remarks>
    ''' -------------------------------------------------
    Public Overridable Sub setWhereComboBox(ByVal strRadioName As String)
        ' strRadioName receives SelectReportType from ReportChange. Every filter control's layout
        ' is therefore keyed by report type, and reports sharing a type share one layout.
        Try
            ' The handlers are detached first so that clearing and refilling the combo items below
            ' cannot run the copy-to-partner logic with stale text. They are attached again at the
            ' end of the try block.
            setcboWhereEvent(False)

            '条件コンボボックス初期化
            cboWhere1.Items.Clear()
            cboWhere2.Items.Clear()
            cboWhere3.Items.Clear()
            cboWhere4.Items.Clear()
            cboWhere5.Items.Clear()
            cboWhere6.Items.Clear()
            cboWhere7.Items.Clear()
            cboWhere8.Items.Clear()
            cboWhere9.Items.Clear()
            cboWhere10.Items.Clear()
            ' Text from the previous report type is cleared so it cannot flow into the next
            ' print's where conditions.
            txtWhere1.Text = ""
            txtWhere2.Text = ""
            txtWhere3.Text = ""
            txtWhere4.Text = ""
            txtWhere5.Text = ""
            txtWhere6.Text = ""
            txtWhere7.Text = ""
            txtWhere8.Text = ""
            txtWhere9.Text = ""
            txtWhere10.Text = ""

            ' Labels, combos, text boxes, the where group and the data radios take their
            ' properties for this report type. The Visible checks below and in makeSQLWhere read
            ' the state left by these calls.
            scr.setSimpleObjectProperty(lblWhere1.Name, strRadioName, lblWhere1)
            scr.setSimpleObjectProperty(lblWhere2.Name, strRadioName, lblWhere2)
            scr.setSimpleObjectProperty(lblWhere3.Name, strRadioName, lblWhere3)
            scr.setSimpleObjectProperty(lblWhere4.Name, strRadioName, lblWhere4)
            scr.setSimpleObjectProperty(lblWhere5.Name, strRadioName, lblWhere5)

            scr.setSimpleObjectProperty(cboWhere1.Name, strRadioName, cboWhere1)
            scr.setSimpleObjectProperty(cboWhere2.Name, strRadioName, cboWhere2)
            scr.setSimpleObjectProperty(cboWhere3.Name, strRadioName, cboWhere3)
            scr.setSimpleObjectProperty(cboWhere4.Name, strRadioName, cboWhere4)
            scr.setSimpleObjectProperty(cboWhere5.Name, strRadioName, cboWhere5)
            scr.setSimpleObjectProperty(cboWhere6.Name, strRadioName, cboWhere6)
            scr.setSimpleObjectProperty(cboWhere7.Name, strRadioName, cboWhere7)
            scr.setSimpleObjectProperty(cboWhere8.Name, strRadioName, cboWhere8)
            scr.setSimpleObjectProperty(cboWhere9.Name, strRadioName, cboWhere9)
            scr.setSimpleObjectProperty(cboWhere10.Name, strRadioName, cboWhere10)

            scr.setSimpleObjectProperty(txtWhere1.Name, strRadioName, txtWhere1)
            scr.setSimpleObjectProperty(txtWhere2.Name, strRadioName, txtWhere2)
            scr.setSimpleObjectProperty(txtWhere3.Name, strRadioName, txtWhere3)
            scr.setSimpleObjectProperty(txtWhere4.Name, strRadioName, txtWhere4)
            scr.setSimpleObjectProperty(txtWhere5.Name, strRadioName, txtWhere5)
            scr.setSimpleObjectProperty(txtWhere6.Name, strRadioName, txtWhere6)
            scr.setSimpleObjectProperty(txtWhere7.Name, strRadioName, txtWhere7)
            scr.setSimpleObjectProperty(txtWhere8.Name, strRadioName, txtWhere8)
            scr.setSimpleObjectProperty(txtWhere9.Name, strRadioName, txtWhere9)
            scr.setSimpleObjectProperty(txtWhere10.Name, strRadioName, txtWhere10)

            scr.setSimpleObjectProperty(grpWhere.Name, strRadioName, grpWhere)
            scr.setSimpleObjectProperty(rdoNew.Name, strRadioName, rdoNew)
            scr.setSimpleObjectProperty(rdoRe.Name, strRadioName, rdoRe)
            scr.setSimpleObjectProperty(rdoAll.Name, strRadioName, rdoAll)
            scr.setSimpleObjectProperty(grpData.Name, strRadioName, grpData)

            ' An "and" label is shown only for a row whose second control is visible, i.e. a row
            ' shown as a from–to range. A single-value row hides it.
            If cboWhere2.Visible = True Or txtWhere2.Visible = True Then
                lblAnd1.Visible = True
            Else
                lblAnd1.Visible = False
            End If
            If cboWhere4.Visible = True Or txtWhere4.Visible = True Then
                lblAnd2.Visible = True
            Else
                lblAnd2.Visible = False
            End If
            If cboWhere6.Visible = True Or txtWhere6.Visible = True Then
                lblAnd3.Visible = True
            Else
                lblAnd3.Visible = False
            End If
            If cboWhere8.Visible = True Or txtWhere8.Visible = True Then
                lblAnd4.Visible = True
            Else
                lblAnd4.Visible = False
            End If
            If cboWhere10.Visible = True Or txtWhere10.Visible = True Then
                lblAnd5.Visible = True
            Else
                lblAnd5.Visible = False
            End If

            ' Only the first combo of each pair loads its items from scr, and in MODE_NUMBER it is
            ' sorted with MySorted(1). When the second combo is visible, it receives a copy of the
            ' same items in the same order, so both bounds offer identical choices.
            If cboWhere1.Visible = True Then
                scr.setComboBoxItem(strRadioName, cboWhere1, Nothing)
                If cboWhere1.TextMode = TEXT_MODES.MODE_NUMBER Then
                    cboWhere1.MySorted(1)
                End If
                If cboWhere2.Visible = True Then
                    '　二つ目のコンボボックスにアイテムを転送する
                    For dtCnt As Integer = 0 To cboWhere1.Items.Count - 1
                        cboWhere2.Items.Add(cboWhere1.Items(dtCnt))
                    Next
                End If
            End If
            If cboWhere3.Visible = True Then
                scr.setComboBoxItem(strRadioName, cboWhere3, Nothing)
                If cboWhere3.TextMode = TEXT_MODES.MODE_NUMBER Then
                    cboWhere3.MySorted(1)
                End If
                If cboWhere4.Visible = True Then
                    '　二つ目のコンボボックスにアイテムを転送する
                    For dtCnt2 As Integer = 0 To cboWhere3.Items.Count - 1
                        cboWhere4.Items.Add(cboWhere3.Items(dtCnt2))
                    Next
                End If
            End If
            If cboWhere5.Visible = True Then
                scr.setComboBoxItem(strRadioName, cboWhere5, Nothing)
                If cboWhere5.TextMode = TEXT_MODES.MODE_NUMBER Then
                    cboWhere5.MySorted(1)
                End If
                If cboWhere6.Visible = True Then
                    '　二つ目のコンボボックスにアイテムを転送する
                    For dtCnt3 As Integer = 0 To cboWhere5.Items.Count - 1
                        cboWhere6.Items.Add(cboWhere5.Items(dtCnt3))
                    Next
                End If
            End If
            If cboWhere7.Visible = True Then
                scr.setComboBoxItem(strRadioName, cboWhere7, Nothing)
                If cboWhere7.TextMode = TEXT_MODES.MODE_NUMBER Then
                    cboWhere7.MySorted(1)
                End If
                If cboWhere8.Visible = True Then
                    '　二つ目のコンボボックスにアイテムを転送する
                    For dtCnt4 As Integer = 0 To cboWhere7.Items.Count - 1
                        cboWhere8.Items.Add(cboWhere7.Items(dtCnt4))
                    Next

                End If
            End If
            If cboWhere9.Visible = True Then
                If cboWhere9.TextMode = TEXT_MODES.MODE_NUMBER Then
                    cboWhere9.MySorted(1)
                End If
                scr.setComboBoxItem(strRadioName, cboWhere9, Nothing)
                If cboWhere10.Visible = True Then
                    '　二つ目のコンボボックスにアイテムを転送する
                    For dtCnt5 As Integer = 0 To cboWhere9.Items.Count - 1
                        cboWhere10.Items.Add(cboWhere9.Items(dtCnt5))
                    Next
                End If
            End If

            setcboWhereEvent(True)

        Catch ex As Exception
            MsgBox("画面の作成に失敗しました" & vbCrLf _
                & ex.Message & vbCrLf _
                & ex.StackTrace, MsgBoxStyle.Exclamation, DISPLAY_NAME)
        End Try
    End Sub

#End Region
#Region "各種帳票出力ラジオボタンCHANGEイベント"

    ''' -------------------------------------------------
    ''' <summary>
    '''     各種帳票出力ラジオボタンCHANGEイベント
    ''' </summary>
    ''' <param>なし</param>
    ''' <returns>なし</returns>
    ''' <remarks>
    ''' </remarks>
    ''' -------------------------------------------------
    Private Sub rdoRpt_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) _
        Handles rdoRpt1.CheckedChanged, rdoRpt2.CheckedChanged, rdoRpt3.CheckedChanged, rdoRpt4.CheckedChanged, rdoRpt5.CheckedChanged

        ' CheckedChanged fires both for the radio being cleared and for the one being checked.
        ' Only the checked one proceeds, so a single click runs ReportChange once.
        Try
            If (DirectCast(sender, RadioButton).Checked = True) Then
                ' Stored before ReportChange is called, because ReportChange derives all its
                ' extra-value keys from this name.
                strSelectRadioName = DirectCast(sender, RadioButton).Name
                Dim strTYPE As String = scr.getExtraValue(strSelectRadioName & c_TYPE)
                SelectReportID = scr.getExtraValue(strSelectRadioName & c_ID)
                SelectReportStatusColumn = scr.getExtraValue(strSelectRadioName & c_STATUS)
                ReportChange()
            End If

        Catch ex As Exception
            MsgBox("画面の作成に失敗しました" & vbCrLf _
                & ex.Message & vbCrLf _
                & ex.StackTrace, MsgBoxStyle.Exclamation, DISPLAY_NAME)
        End Try

    End Sub

#End Region


#End Region

#Region "印刷種別変更処理"
    ''' <summary>
    ''' Re-reads the ID, type and status column for strSelectRadioName, so SelectReportID always
    ''' follows the checked radio. The filter rows are rebuilt only when the type differs. Example:
    ''' moving between two reports of type A keeps the entered filters and changes only the report
    ''' printed; moving to a type B report clears and rebuilds them.
    ''' </summary>
    Public Overridable Sub ReportChange()
        Try
            Dim strTYPE As String = scr.getExtraValue(strSelectRadioName & c_TYPE)
            SelectReportID = scr.getExtraValue(strSelectRadioName & c_ID)
            SelectReportStatusColumn = scr.getExtraValue(strSelectRadioName & c_STATUS)
            If SelectReportType = strTYPE Then
                '印刷種別に変更なし
                Exit Sub
            Else

                SelectReportType = strTYPE

            End If
            setWhereComboBox(SelectReportType)
        Catch ex As Exception
            MsgBox("画面の作成に失敗しました" & vbCrLf _
                & ex.Message & vbCrLf _
                & ex.StackTrace, MsgBoxStyle.Exclamation, DISPLAY_NAME)
        End Try

    End Sub

#End Region

#Region "閉じるボタンクリック時処理"

    ''' -------------------------------------------------
    ''' <summary>
    '''     閉じるボタンクリック時処理を行います。
    ''' </summary>
    ''' <param>Sender：ボタン</param>
    ''' <param><EventArgs：イベント</param>
    ''' <returns>なし</returns>
    ''' <remarks>
    ''' </remarks>
    ''' -------------------------------------------------
    Private Sub ctlToolBar_Exit_ButtonClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles ctlToolBar_Exit.ButtonClick
        Me.Close()
    End Sub

#End Region

#Region "FORM CLOSING TIME PROC"

    ''' <summary>
    ''' Writes the end-of-screen history, calls setLeaveEvent(False) on the ten filter text boxes
    ''' and the ten filter combos, and then disposes the form.
    ''' </summary>
    Protected Overrides Sub OnClosing(ByVal e As System.ComponentModel.CancelEventArgs)

        ' DISPLAY_NAME holds the title set in InitDisplay, or "PRT_DEFAULT" if InitDisplay never
        ' reached that point.
        Info.setProcHistory(DISPLAY_NAME, "画面終了", 0)

        txtWhere1.setLeaveEvent(False)
        txtWhere2.setLeaveEvent(False)
        txtWhere3.setLeaveEvent(False)
        txtWhere4.setLeaveEvent(False)
        txtWhere5.setLeaveEvent(False)
        txtWhere6.setLeaveEvent(False)
        txtWhere7.setLeaveEvent(False)
        txtWhere8.setLeaveEvent(False)
        txtWhere9.setLeaveEvent(False)
        txtWhere10.setLeaveEvent(False)

        cboWhere1.setLeaveEvent(False)
        cboWhere2.setLeaveEvent(False)
        cboWhere3.setLeaveEvent(False)
        cboWhere4.setLeaveEvent(False)
        cboWhere5.setLeaveEvent(False)
        cboWhere6.setLeaveEvent(False)
        cboWhere7.setLeaveEvent(False)
        cboWhere8.setLeaveEvent(False)
        cboWhere9.setLeaveEvent(False)
        cboWhere10.setLeaveEvent(False)

        Me.Dispose()

    End Sub
#End Region

#Region "印刷処理"
    ''' <summary>
    ''' The form is disabled while outPint runs so that a second toolbar click cannot start another
    ''' print. outPint catches its own exceptions and its early exits return normally, so the
    ''' re-enable line is reached after them too. The clicked button's index becomes the print type.
    ''' </summary>
    Private Sub ctlToolBar_ButtonClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles ctlToolBar.ButtonClick
        Try
            Me.Enabled = False
            outPint(ctlToolBar.Buttons.IndexOf(e.Button))
            Me.Enabled = True

        Catch ex As Exception
            MsgBox("印刷処理に失敗しました" & vbCrLf _
                       & ex.Message & vbCrLf _
                       & ex.StackTrace, MsgBoxStyle.Exclamation, DISPLAY_NAME)
        End Try

    End Sub

#End Region

#Region "印刷処理　ツールバークリック時処理"

    ''' -------------------------------------------------
    ''' <summary>
    '''     印刷処理　ツールバークリック時処理を行います。
    ''' </summary>
    ''' <param>intType：印刷タイプ</param>
    ''' <returns>なし</returns>
    ''' <remarks>必要に応じてOverride
    ''' </remarks>
    ''' -------------------------------------------------
    Public Overridable Sub outPint(ByVal intType As Integer)
        '印刷タイプ０＝印刷 １＝プレビュー

        Try
            'データをデータベースから取得しXSDタイプのデータセットを作成する
            Dim prtProc As New clsPrintOutProc(Info)
            'PrintProc出力プロセス使用の宣言
            If Not prtProc.initPrint(SelectReportID.ToUpper) Then
                ' initPrint receives SelectReportID upper-cased, e.g. "abc" becomes "ABC". On
                ' failure the processor's ERR_MSG is shown and no query runs. If SelectReportID is
                ' Nothing, ToUpper throws and the catch below reports it.
                MsgBox("印刷処理に失敗しました" & vbCrLf _
                & prtProc.ERR_MSG)
                Exit Sub
            End If

            ' Each step after initPrint runs only if the one before it succeeded. Every failing
            ' path has already shown its own message, so these exits stay silent.
            If Not makePrintDataSet(prtProc) Then
                '処理中止（データベース検索エラー発生 等）
                Exit Sub
            End If

            ' Tables(0) requires getDBdata to have produced at least one table. Zero rows ends
            ' with an information box instead of an empty report.
            If ParentDs.Tables(0).Rows.Count = 0 Then
                MsgBox("該当データは存在しません", MsgBoxStyle.Information, Me.Text)
                Exit Sub
            End If

            If Not makeXsdDs(prtProc) Then
                '処理中止（データセット作成エラー発生 等）
                Exit Sub
            End If

            ' Index 0 calls startPrintOut(False, True) to print and index 1 calls
            ' startPrintOut(True, True) to preview. Any other index queries and builds the data
            ' but outputs nothing.
            Select Case intType
                Case 0
                    prtProc.startPrintOut(False, True)
                Case 1
                    prtProc.startPrintOut(True, True)
            End Select
            ' Releases the processor and forces a collection after output. These lines are skipped
            ' on every early exit and when an exception occurs.
            prtProc = Nothing
            GC.Collect()

        Catch ex As Exception
            MsgBox("印刷処理に失敗しました" & vbCrLf _
                       & ex.Message & vbCrLf _
                       & ex.StackTrace, MsgBoxStyle.Exclamation, DISPLAY_NAME)
        End Try
    End Sub

#End Region

#Region "PrintProcによるデータセット作成処理"
    ''' -------------------------------------------------
    ''' <summary>
    '''     PrintProcによるデータセット作成処理を行います。
    ''' </summary>
    ''' <param>なし</param>
    ''' <returns>Bool：TRUE=成功、FALSE=失敗</returns>
    ''' <remarks>
    ''' </remarks>
    ''' -------------------------------------------------
    Public Overridable Function makePrintDataSet(ByRef printProc As clsPrintOutProc) As Boolean
        ' Builds the where table through makeSQLWhere, then lets getDBdata fill ParentDs with it.
        ' If makeSQLWhere returns False, this returns without a second message, because
        ' makeSQLWhere has already shown one.
        Try
            'データセットを取得
            Dim WHash As New IT2EXHashTable
            ' makeSQLWhere receives WHash by reference and replaces it with its own new table, so
            ' the instance created just above is discarded.
            If Not makeSQLWhere(WHash) Then
                Return False
            End If
            If Not printProc.getDBdata(ParentDs, True, True, WHash) Then
                MsgBox("印刷処理に失敗しました" & vbCrLf _
                & printProc.ERR_MSG)
                Return False
            End If
            Return True

        Catch ex As Exception
            MsgBox("印刷処理に失敗しました" & vbCrLf _
                       & ex.Message & vbCrLf _
                       & ex.StackTrace, MsgBoxStyle.Exclamation, DISPLAY_NAME)
            Return False
        End Try

    End Function

    Public Overridable Function makeXsdDs(ByRef printProc As clsPrintOutProc) As Boolean

        ' Hands the plain ParentDs to setXsdDsFromSimgleDs, which must succeed before
        ' startPrintOut. On failure the processor's ERR_MSG is shown and False stops outPint.
        Try
            If Not printProc.setXsdDsFromSimgleDs(ParentDs) Then
                MsgBox("印刷処理に失敗しました" & vbCrLf _
                & printProc.ERR_MSG)
                Return False
            End If

            Return True

        Catch ex As Exception
            MsgBox("印刷処理に失敗しました" & vbCrLf _
                       & ex.Message & vbCrLf _
                       & ex.StackTrace, MsgBoxStyle.Exclamation, DISPLAY_NAME)
            Return False
        End Try
    End Function

    Public Overridable Function makeSQLWhere(ByRef WHash As IT2EXHashTable) As Boolean
        ' Each of the five rows adds at most one condition, tried in this order: text-box range,
        ' single text box, combo range, single combo. Text boxes win over combos, and a row whose
        ' first text box and first combo are both hidden adds nothing. Example: txtWhere3 and
        ' txtWhere4 visible give a from–to condition, while only cboWhere3 visible gives a
        ' single-value condition. Every condition is keyed by SelectReportType.
        Try
            WHash = New IT2EXHashTable
            ' Only the Visible state picks the branch. A visible text box with empty text still
            ' takes its branch, and scr decides how the empty value is treated.
            If txtWhere1.Visible = True And txtWhere2.Visible = True Then
                scr.setDBWhereHashWithTextBoxFromTo(txtWhere1, SelectReportType, txtWhere2, SelectReportType, WHash)
            ElseIf txtWhere1.Visible = True And txtWhere2.Visible = False Then
                scr.setDBWhereHashWithTextBox(txtWhere1, SelectReportType, WHash, "")
            ElseIf cboWhere1.Visible = True And cboWhere2.Visible = True Then
                scr.setDBWhereHashWithComboBoxFromTo(cboWhere1, SelectReportType, cboWhere2, SelectReportType, WHash)
            ElseIf cboWhere1.Visible = True And cboWhere2.Visible = False Then
                scr.setDBWhereHashWithComboBox(cboWhere1, SelectReportType, WHash, "")
            End If

            If txtWhere3.Visible = True And txtWhere4.Visible = True Then
                scr.setDBWhereHashWithTextBoxFromTo(txtWhere3, SelectReportType, txtWhere4, SelectReportType, WHash)
            ElseIf txtWhere3.Visible = True And txtWhere4.Visible = False Then
                scr.setDBWhereHashWithTextBox(txtWhere3, SelectReportType, WHash, "")
            ElseIf cboWhere3.Visible = True And cboWhere4.Visible = True Then
                scr.setDBWhereHashWithComboBoxFromTo(cboWhere3, SelectReportType, cboWhere4, SelectReportType, WHash)
            ElseIf cboWhere3.Visible = True And cboWhere4.Visible = False Then
                scr.setDBWhereHashWithComboBox(cboWhere3, SelectReportType, WHash, "")
            End If

            If txtWhere5.Visible = True And txtWhere6.Visible = True Then
                scr.setDBWhereHashWithTextBoxFromTo(txtWhere5, SelectReportType, txtWhere6, SelectReportType, WHash)
            ElseIf txtWhere5.Visible = True And txtWhere6.Visible = False Then
                scr.setDBWhereHashWithTextBox(txtWhere5, SelectReportType, WHash, "")
            ElseIf cboWhere5.Visible = True And cboWhere6.Visible = True Then
                scr.setDBWhereHashWithComboBoxFromTo(cboWhere5, SelectReportType, cboWhere6, SelectReportType, WHash)
            ElseIf cboWhere5.Visible = True And cboWhere6.Visible = False Then
                scr.setDBWhereHashWithComboBox(cboWhere5, SelectReportType, WHash, "")
            End If

            If txtWhere7.Visible = True And txtWhere8.Visible = True Then
                scr.setDBWhereHashWithTextBoxFromTo(txtWhere7, SelectReportType, txtWhere8, SelectReportType, WHash)
            ElseIf txtWhere7.Visible = True And txtWhere8.Visible = False Then
                scr.setDBWhereHashWithTextBox(txtWhere7, SelectReportType, WHash, "")
            ElseIf cboWhere7.Visible = True And cboWhere8.Visible = True Then
                scr.setDBWhereHashWithComboBoxFromTo(cboWhere7, SelectReportType, cboWhere8, SelectReportType, WHash)
            ElseIf cboWhere7.Visible = True And cboWhere8.Visible = False Then
                scr.setDBWhereHashWithComboBox(cboWhere7, SelectReportType, WHash, "")
            End If

            If txtWhere9.Visible = True And txtWhere10.Visible = True Then
                scr.setDBWhereHashWithTextBoxFromTo(txtWhere9, SelectReportType, txtWhere10, SelectReportType, WHash)
            ElseIf txtWhere9.Visible = True And txtWhere10.Visible = False Then
                scr.setDBWhereHashWithTextBox(txtWhere9, SelectReportType, WHash, "")
            ElseIf cboWhere9.Visible = True And cboWhere10.Visible = True Then
                scr.setDBWhereHashWithComboBoxFromTo(cboWhere9, SelectReportType, cboWhere10, SelectReportType, WHash)
            ElseIf cboWhere9.Visible = True And cboWhere10.Visible = False Then
                scr.setDBWhereHashWithComboBox(cboWhere9, SelectReportType, WHash, "")
            End If
            ' Returns True even when no row added a condition, so an empty table reaches
            ' getDBdata.
            Return True
        Catch ex As Exception
            MsgBox("印刷処理に失敗しました" & vbCrLf _
                       & ex.Message & vbCrLf _
                       & ex.StackTrace, MsgBoxStyle.Exclamation, DISPLAY_NAME)
            Return False
        End Try

    End Function

#End Region
#Region "checkScrColumn 画面項目有無のチェック処理"

    ''' -------------------------------------------------
    ''' <summary>
    '''     画面項目有無のチェック処理を行います。
    ''' </summary>
    ''' <param>strValue:チェック値</param>
    ''' <returns>Boolean TRUE=データあり FALSE=データ無し</returns>
    ''' <remarks>
    ''' </remarks>
    ''' -------------------------------------------------
    Private Function checkScrColumn(ByVal strValue As String) As Boolean
        ' Treats "false" in any letter case and the empty string as no data. A Nothing value makes
        ' ToUpper throw, and the catch turns that into False. Examples: "FALSE" gives False, ""
        ' gives False, "0" gives True.
        Try
            If strValue.ToUpper = "FALSE" Then
                Return False
            End If
            If strValue = String.Empty Then
                Return False
            End If
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

#End Region
End Class
