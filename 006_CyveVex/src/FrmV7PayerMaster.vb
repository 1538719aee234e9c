' Maintains payer master records in a general XML file; each record is keyed by a payer code and a
' payer GLN, and holds a name, a kana value and up to six claim days. The form has two states,
' held in PANEL_CTL. In KEY the user picks a code and a GLN in two linked combo boxes. New, Update
' or Delete (toolbar, or F2, F3 and F8) then moves the form to DATA, but only after
' LP_DataReadProc checks the keys against the file. In DATA, Save (F4) runs an insert, update or
' delete according to FLG_MODE, writes the file, reloads the combos and returns to KEY; Cancel
' (F9) returns to KEY without writing. When one combo changes it fills the other, with handlers
' detached during the fill, and the claim-day boxes share one baseline value used to reject
' out-of-range input.
Imports System
Imports System.IO
Imports System.ComponentModel
Imports IT2ShareInfo
Imports IT2ScreenCtl
Imports IT2CommonLib
Imports IT2InOutCtl
Imports IT2DBEngine

Imports System.Windows.Forms
Imports System.Drawing

Public Class FrmV7PayerMaster : Inherits Form

#Region "メンバー"

    ''' <summary>
    ''' Shared session object passed in by the caller; OnLoad reads its database control, chain
    ''' code, user code and XML folder from it, and every history entry goes through it.
    ''' </summary>
    Private Info As clsShareInfo
    ''' <summary>
    ''' Screen helper built in OnLoad. OnClosed sets it to Nothing, and the combo fill and rebuild
    ''' routines exit early when it is Nothing.
    ''' </summary>
    Private scr As clsScreenCtl
    ''' <summary>
    ''' Payer data file opened in OnLoad; all reads, the combo key rows, and every insert, delete
    ''' and file write go through this one instance.
    ''' </summary>
    Private gnXml As clsGeneralXml
    ''' <summary>
    ''' Either "KEY" (key combos editable, data panel locked) or "DATA" (the reverse);
    ''' LP_SetDisplayStatus turns it into control states and LP_DataCheckProc uses it to choose
    ''' which containers to check.
    ''' </summary>
    Private PANEL_CTL As String = String.Empty
    ''' <summary>
    ''' "NEW", "UPDATE", "DELETE" or empty; it is set when leaving KEY and read by Save to choose
    ''' the write, by LP_DataReadProc to choose between a duplicate check and a load, and by
    ''' LP_SetDisplayStatus.
    ''' </summary>
    Private FLG_MODE As String = String.Empty
    ''' <summary>
    ''' One baseline serves all six claim-day boxes; SetValueForCheck reseeds it from whichever box
    ''' gains focus or is clicked, and ClaimTxtBx_Check advances it to each accepted value.
    ''' </summary>
    Private strBGText As String = String.Empty '前回txtが持っていた値（初期値は要素のない文字列）
    ''' <summary>
    ''' Base names of the payer data XML and the screen definition XML, both resolved under
    ''' Info.DIR_CHAIN_XML.
    ''' </summary>
    Private Const GN_ID As String = "GN_PayerManage"
    Private Const DISPLAY_ID As String = "DISP_FrmV7PayerMaster"
    ''' <summary>
    ''' Replaced by the title read through scr during OnLoad.
    ''' </summary>
    Private DISPLAY_NAME As String = "FrmV7PayerMaster"

    ''' <summary>
    ''' Column names read from the key rows. VALUE holds the combo entry; in the GLN_KEY rows, KEY2
    ''' holds the code paired with a GLN and KEY3 the GLN paired with a code.
    ''' </summary>
    Private Const KEY2 As String = "KEY2"
    Private Const KEY3 As String = "KEY3"
    Private Const VALUE As String = "VALUE"
    ''' <summary>
    ''' Field names stored per record; each is written, read and deleted under the pair (payer code,
    ''' payer GLN), so the five are always handled together to keep a record whole.
    ''' </summary>
    Private Const PAYER_CD As String = "PAYER_CD"
    Private Const PAYER_GLN As String = "PAYER_GLN"
    Private Const PAYER_NAME As String = "PAYER_NAME"
    Private Const PAYER_KANA As String = "PAYER_KANA"
    Private Const CLAIM_DAY As String = "CLAIM_DAY"

#End Region

#Region "起動処理/終了処理"

    ''' <summary>
    ''' 画面を初期化する
    ''' </summary>
    Public Sub New()

        MyBase.New()

        '
        ' この呼び出しは、Windows フォーム デザイナで必要です。
        '
        InitializeComponent()

    End Sub

    ''' <summary>
    ''' パラメータ付画面を初期化する
    ''' </summary>
    ''' <param name="prmInfo">共有変数</param>
    Public Sub New(ByRef prmInfo As clsShareInfo)

        MyBase.New()

        '
        ' この呼び出しは、Windows フォーム デザイナで必要です。
        '
        InitializeComponent()

        ' Only this constructor sets Info, and OnLoad dereferences it at once.
        Info = prmInfo
    End Sub


    Protected Overrides Sub OnLoad(ByVal e As EventArgs)
        Try
            Me.Refresh()

            ' The form always opens in KEY state.
            PANEL_CTL = "KEY"

            'スクリーンコントロールクラスの初期化
            scr = New clsScreenCtl(Info.DBECTL, Info.CHAIN_CODE, Info.USER_CODE)
            ' Loads the screen definition; the title and the CD_KEY and GLN_KEY names used to
            ' fetch combo rows are read through scr after this.
            scr.initScreen(Path.Combine(Info.DIR_CHAIN_XML, DISPLAY_ID & ".xml"))
            Me.Text = scr.getMyTitle
            DISPLAY_NAME = Me.Text

            scr.setSimpleObjectProperty(cmbPayerCd)
            scr.setSimpleObjectProperty(cmbPayerGLN)
            scr.setSimpleObjectProperty(txtPayerName)
            scr.setSimpleObjectProperty(txtPayerKANA)
            scr.setSimpleObjectProperty(txtClaimDay1)
            scr.setSimpleObjectProperty(txtClaimDay2)
            scr.setSimpleObjectProperty(txtClaimDay3)
            scr.setSimpleObjectProperty(txtClaimDay4)
            scr.setSimpleObjectProperty(txtClaimDay5)
            scr.setSimpleObjectProperty(txtClaimDay6)
            scr.setSimpleObjectProperty(lblPayerCd)
            scr.setSimpleObjectProperty(lblPayerGLN)
            scr.setSimpleObjectProperty(lblPayerName)
            scr.setSimpleObjectProperty(lblPayerKANA)
            scr.setSimpleObjectProperty(lblPayerSet)
            scr.setSimpleObjectProperty(lblClaimDaySet)
            scr.setSimpleObjectProperty(lblTip)
            scr.setSimpleObjectProperty(lblClaimDay1)
            scr.setSimpleObjectProperty(lblClaimDay2)
            scr.setSimpleObjectProperty(lblClaimDay3)
            scr.setSimpleObjectProperty(lblClaimDay4)
            scr.setSimpleObjectProperty(lblClaimDay5)
            scr.setSimpleObjectProperty(lblClaimDay6)

            ' If the payer file cannot be opened for writing, the exception goes to the catch,
            ' which reports it and disposes the form.
            gnXml = New clsGeneralXml(Path.Combine(Info.DIR_CHAIN_XML, GN_ID & ".xml"))

            If Not gnXml.initWriteXml Then
                Throw New Exception("支払法人情報ファイルの読み込みに失敗しました")
            End If

            ' Fields are cleared first, then both combos are filled, then KEY control states are
            ' applied. The selection handlers are attached only after the fill, so loading items
            ' does not start the partner-combo rebuild.
            LP_InitForm()

            SetPayerCdCmbBox()
            SetPayerGLNCmbBox()
            LP_SetDisplayStatus()

            setComboHandle(True)

            ' The start entry is logged only after every step above has succeeded.
            Info.setProcHistory("支払法人マスタ", "画面開始", 0)

        Catch ex As Exception
            ' Any failure during load shows the message with its stack trace, logs an error entry
            ' and disposes the form.
            MsgBox("画面の作成に失敗しました" & vbCrLf & ex.Message & vbCrLf & ex.StackTrace, MsgBoxStyle.Critical, Me.Text)
            Info.setProcHistory("支払法人マスタ", "画面作成エラー", 9)
            Dispose()
        End Try

    End Sub

    Protected Overrides Sub OnClosing(ByVal e As CancelEventArgs)
        Try
            ' The data panel is enabled only in DATA state with NEW or UPDATE, so closing prompts
            ' only while a record is being entered or edited; in DELETE or KEY the form closes
            ' without asking.
            If ctlDataPanel.Enabled Then
                If MsgBox("編集中です。編集中の情報を破棄してもよろしいですか？", MsgBoxStyle.Question + MsgBoxStyle.YesNo, Me.Text) = MsgBoxResult.No Then
                    e.Cancel = True
                    Exit Sub
                End If
            End If

            Info.setProcHistory("支払法人マスタ", "画面終了", 0)
        Catch ex As Exception
            MsgBox("履歴の書き込みに失敗しました" & vbCrLf & ex.Message & vbCrLf & ex.StackTrace, MsgBoxStyle.Critical, Me.Text)
        End Try
    End Sub

    Protected Overrides Sub OnClosed(ByVal e As EventArgs)
        Try
            ' With scr cleared, combo events raised during teardown stop at the early exit in the
            ' combo routines.
            scr = Nothing
        Catch ex As Exception
            MsgBox("画面の終了に失敗しました" & vbCrLf & ex.Message & vbCrLf & ex.StackTrace, MsgBoxStyle.Critical, Me.Text)
        End Try
    End Sub

    Protected Sub ctlToolBar_ButtonClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles ctlToolBar.ButtonClick, ctlToolBar_Exit.ButtonClick
        Try
            ' Both toolbars share this handler; the sender's control name tells which one raised
            ' the click.
            Select Case CType(sender, Control).Name
                Case "ctlToolBar_Exit"
                    Me.Close()
                Case "ctlToolBar"
                    ' The button's position in ctlToolBar is the action code for LP_ControlEvent
                    ' (0 cancel, 1 new, 2 update, 3 delete, 4 save), so reordering the buttons
                    ' changes which action runs.
                    LP_ControlEvent(ctlToolBar.Buttons.IndexOf(e.Button))
            End Select
        Catch ex As Exception
            MsgBox("画面処理でエラーが発生しました。", MsgBoxStyle.Critical, Me.Text)
        End Try
    End Sub

    ''' <summary>
    ''' Central action dispatcher used by the toolbar and the function keys. New, Update and Delete
    ''' validate the key combos, set FLG_MODE, and move to DATA only if LP_DataReadProc accepts the
    ''' keys. Save writes according to FLG_MODE and returns to KEY; Cancel returns to KEY without
    ''' writing. Control states are refreshed at the end of every path that does not exit early.
    ''' </summary>
    Private Sub LP_ControlEvent(ByVal para As Integer)
        Try
            Dim errMsg As String = String.Empty

            Select Case para
                Case Is = 0     '取消
                    ' Dropping the mode and clearing every field discards anything typed in the
                    ' data panel.
                    FLG_MODE = String.Empty
                    PANEL_CTL = "KEY"
                    LP_InitForm()

                Case Is = 1     '新規

                    ' This runs in KEY state, so only the key panel's required inputs are checked
                    ' here.
                    If Not LP_DataCheckProc() Then Exit Sub

                    FLG_MODE = "NEW"

                    If LP_DataReadProc(errMsg) Then
                        PANEL_CTL = "DATA"
                    Else
                        MsgBox(errMsg, MsgBoxStyle.Information, Me.Text)
                    End If
                Case Is = 2     '変更

                    If Not LP_DataCheckProc() Then Exit Sub

                    FLG_MODE = "UPDATE"

                    If LP_DataReadProc(errMsg) Then
                        PANEL_CTL = "DATA"
                    Else
                        MsgBox(errMsg, MsgBoxStyle.Information, Me.Text)
                    End If
                Case Is = 3     '削除

                    If Not LP_DataCheckProc() Then Exit Sub

                    FLG_MODE = "DELETE"

                    If LP_DataReadProc(errMsg) Then
                        PANEL_CTL = "DATA"
                    Else
                        ' Delete clears its mode on failure; New and Update leave theirs set, but
                        ' PANEL_CTL stays KEY and Save is disabled there.
                        FLG_MODE = ""
                        MsgBox(errMsg, MsgBoxStyle.Information, Me.Text)
                    End If

                Case Is = 4     '保存

                    ' In DATA state this checks both data groups, including in DELETE, where the
                    ' panel is locked but filled from the file.
                    If Not LP_DataCheckProc() Then Exit Sub

                    ' In KEY state nothing is written, but the combos are still reloaded and the
                    ' form is reset below.
                    If PANEL_CTL <> "KEY" Then
                        Select Case FLG_MODE
                            Case Is = "NEW"
                                If Not LP_InsertProc() Then
                                    ' The write routines either return True or throw, so a thrown
                                    ' error skips the KEY reset below and the form stays in DATA
                                    ' with its values.
                                    MsgBox("データの追加に失敗しました", MsgBoxStyle.Exclamation, Me.Text)
                                End If
                            Case Is = "UPDATE"
                                If Not LP_UpdateProc() Then
                                    MsgBox("データ更新に失敗しました", MsgBoxStyle.Exclamation, Me.Text)
                                End If
                            Case Is = "DELETE"
                                If Not LP_DeleteProc() Then
                                    MsgBox("データ削除に失敗しました", MsgBoxStyle.Exclamation, Me.Text)
                                End If
                        End Select
                    End If

                    ' After any write the form returns to KEY and both combos are rebuilt from the
                    ' file, so added or removed codes and GLNs appear.
                    PANEL_CTL = "KEY"
                    FLG_MODE = String.Empty
                    SetPayerCdCmbBox()
                    SetPayerGLNCmbBox()
                    LP_InitForm()

            End Select

            LP_SetDisplayStatus()
        Catch ex As Exception
            ' Errors go up to the caller, which shows its own message.
            Throw ex
        End Try

    End Sub

    ''' <summary>
    ''' Validates each claim-day box as its text changes. Empty text and text equal to the baseline
    ''' are ignored, which also stops the revert below from re-entering the check. A value from 1 to
    ''' 31, or 99, becomes the new baseline; anything else shows a warning, restores the baseline
    ''' and moves the caret back by the number of characters removed.
    ''' </summary>
    Private Sub ClaimTxtBx_Check(ByVal sender As Object, ByVal e As EventArgs) Handles txtClaimDay1.TextChanged, txtClaimDay2.TextChanged, txtClaimDay3.TextChanged, txtClaimDay4.TextChanged, txtClaimDay5.TextChanged, txtClaimDay6.TextChanged

        Try
            '空文字、前回値と同じ値では反応しない
            If CType(sender, IT2EXCtextBox).Text <> String.Empty AndAlso CType(sender, IT2EXCtextBox).Text <> Me.strBGText Then
                'カーソル位置を保存
                Dim selectionPos As Integer = CType(sender, IT2EXCtextBox).SelectionStart
                'チェック前の保存（差分除外用）
                Dim pretext As String = CType(sender, IT2EXCtextBox).Text

                '規定の数値1 ～ 31, 99の時に確定
                If CType(sender, IT2EXCtextBox).Text > 0 And CType(sender, IT2EXCtextBox).Text < 32 Or CType(sender, IT2EXCtextBox).Text = "99" Then
                    ' The accepted value becomes the baseline for the next keystroke in this box.
                    strBGText = CType(sender, IT2EXCtextBox).Text
                Else
                    MsgBox("規定の範囲を超える値が入力されました" & vbCrLf & "この項目は1 ～ 31, 99のみ入力できます", MsgBoxStyle.Exclamation, Me.Text)
                    'チェックに引っかかった場合、直前の入力内容に戻す
                    CType(sender, IT2EXCtextBox).Text = strBGText
                    'カーソル位置を戻す
                    If selectionPos >= 0 Then
                        ' The caret shifts left by the length lost in the revert. With baseline
                        ' "3", typing "4" gives "34" with the caret at 2; 34 is rejected, the text
                        ' returns to "3", and the caret goes to 2 - (2 - 1) = 1, right after the
                        ' 3.
                        CType(sender, IT2EXCtextBox).SelectionStart = selectionPos - (pretext.Length - Me.strBGText.Length)
                    Else
                        CType(sender, IT2EXCtextBox).SelectionStart = 0 '切り捨て対応
                    End If
                End If
            End If
        Catch ex As Exception
            MsgBox("画面処理でエラーが発生しました。", MsgBoxStyle.Critical, Me.Text)
        End Try

    End Sub

    ''' <summary>
    ''' Entering a box, by mouse or keyboard, or clicking it reseeds the baseline from that box's
    ''' own value.
    ''' </summary>
    Private Sub SetValueForCheck(ByVal sender As Object, ByVal e As EventArgs) Handles txtClaimDay1.Click, txtClaimDay2.Click, txtClaimDay3.Click, txtClaimDay4.Click, txtClaimDay5.Click, txtClaimDay6.Click, txtClaimDay1.Enter, txtClaimDay2.Enter, txtClaimDay3.Enter, txtClaimDay4.Enter, txtClaimDay5.Enter, txtClaimDay6.Enter

        ' Because the baseline is shared, reseeding here keeps one box from being compared with
        ' the last accepted value of another box.
        Try
            'あらかじめチェック用の変数に値を入れておく
            strBGText = CType(sender, IT2EXCtextBox).Text
        Catch ex As Exception
            MsgBox("画面処理でエラーが発生しました。", MsgBoxStyle.Critical, Me.Text)
        End Try

    End Sub

#Region "コンボ要素操作"

    ''' <summary>
    ''' Attaches (True) or detaches (False) the selection-change and Enter-key handlers of both key
    ''' combos. Callers detach before setting one combo's text from the other, so the change does
    ''' not start the opposite rebuild and bounce between the two; they reattach afterwards. Each
    ''' True call adds one more subscription, so calls must stay paired.
    ''' </summary>
    Public Overridable Sub setComboHandle(ByVal setMode As Boolean)
        Try
            If setMode Then
                AddHandler Me.cmbPayerCd.SelectedIndexChanged, AddressOf RemakePayerCDCmbBox
                AddHandler Me.cmbPayerGLN.SelectedIndexChanged, AddressOf RemakePayerGLNCmbBox

                AddHandler Me.cmbPayerCd.KeyDown, AddressOf LP_CmbEnter
                AddHandler Me.cmbPayerGLN.KeyDown, AddressOf LP_CmbEnter
            Else
                RemoveHandler Me.cmbPayerCd.SelectedIndexChanged, AddressOf RemakePayerCDCmbBox
                RemoveHandler Me.cmbPayerGLN.SelectedIndexChanged, AddressOf RemakePayerGLNCmbBox

                RemoveHandler Me.cmbPayerCd.KeyDown, AddressOf LP_CmbEnter
                RemoveHandler Me.cmbPayerGLN.KeyDown, AddressOf LP_CmbEnter
            End If
        Catch ex As Exception
            Throw ex
        End Try
    End Sub


    ''' <summary>
    ''' payercdコンボボックスの作成
    ''' </summary>
    Private Sub SetPayerCdCmbBox()

        ' Rebuilds the code combo from the payer file: a blank first entry, then each distinct
        ' VALUE from the rows named by scr's CD_KEY value, then a sort.
        Try
            Dim checkList As New ArrayList
            Dim gnKeyRow As DataRow()

            Dim work As String = String.Empty
            Dim gnID As Integer

            If IsNothing(scr) Then
                Exit Sub
            End If

            cmbPayerCd.Items.Clear()
            ' The blank entry lets the code be left empty, which the partner rebuild treats as
            ' clearing the GLN.
            cmbPayerCd.Items.Add(String.Empty)

            gnXml.getDataRowAry(gnKeyRow, scr.getExtraValue("CD_KEY"))
            If Not IsNothing(gnKeyRow) Then

                '読込んだxmlによってコンボボックスにアイテムを追加
                For Each KEY As DataRow In gnKeyRow
                    work = KEY.Item(VALUE)
                    ' IndexOf on the list of values already added keeps each value once; a row
                    ' that repeats a value adds nothing.
                    gnID = checkList.IndexOf(work)

                    If gnID < 0 Then
                        cmbPayerCd.Items.Add(KEY.Item(VALUE))
                        checkList.Add(work)
                    End If
                Next

                cmbPayerCd.MySorted(0)

            End If

        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' PayerGLNコンボボックスの作成
    ''' </summary>
    Private Sub SetPayerGLNCmbBox()

        ' Same as the code combo, but over the GLN_KEY rows, whose VALUE column holds the GLN.
        Try
            Dim checkList As New ArrayList
            Dim gnKeyRow As DataRow()

            Dim work As String = String.Empty
            Dim gnID As Integer

            If IsNothing(scr) Then
                Exit Sub
            End If

            cmbPayerGLN.Items.Clear()
            cmbPayerGLN.Items.Add(String.Empty)

            gnXml.getDataRowAry(gnKeyRow, scr.getExtraValue("GLN_KEY"))
            If Not IsNothing(gnKeyRow) Then

                '読込んだxmlによってコンボボックスにアイテムを追加
                For Each KEY As DataRow In gnKeyRow
                    work = KEY.Item(VALUE)
                    gnID = checkList.IndexOf(work)

                    If gnID < 0 Then
                        cmbPayerGLN.Items.Add(KEY.Item(VALUE))
                        checkList.Add(work)
                    End If
                Next

                cmbPayerGLN.MySorted(0)

            End If

        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' Sets the code combo's text from the GLN now in the GLN combo. It scans the GLN_KEY rows
    ''' whose VALUE equals that GLN and collects their distinct KEY2 codes.
    ''' </summary>
    Private Sub customPayerCdCmbBox()
        Try
            Dim checkList As New ArrayList
            Dim gnKeyRow As DataRow()
            Dim number As String = cmbPayerGLN.Text

            'ここでのgnKeyは3列分入っている
            'コンボボックスを動的に作成することではなく、数値に応じた単一の文字列要素を作成する
            gnXml.getDataRowAry(gnKeyRow, scr.getExtraValue("GLN_KEY"))

            If Not IsNothing(gnKeyRow) Then

                For Each KEY As DataRow In gnKeyRow
                    If number = KEY.Item(VALUE) Then
                        If Not checkList.Contains(KEY.Item(KEY2)) Then
                            'コンボボックスではなく文字列のコレクションを作成する
                            checkList.Add(KEY.Item(KEY2))
                        End If
                    End If
                Next

                ' The code is set only when the GLN maps to exactly one code; zero or several
                ' matches clear it. For example, a GLN found in two rows with codes 10 and 20
                ' leaves the code empty.
                If checkList.Count = 1 Then
                    cmbPayerCd.Text = checkList(0).ToString
                Else
                    cmbPayerCd.Text = String.Empty
                End If

            End If

        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' Mirror of customPayerCdCmbBox: it matches KEY2 against the code in the code combo and
    ''' collects the distinct KEY3 values as the GLN.
    ''' </summary>
    Private Sub customPayerGLNCmbBox()
        Try
            Dim checkList As New ArrayList
            Dim gnKeyRow As DataRow()
            Dim number As String = cmbPayerCd.Text

            'ここでのgnKeyは3列分入っている
            'コンボボックスを動的に作成することではなく、数値に応じた単一の文字列要素を作成する
            gnXml.getDataRowAry(gnKeyRow, scr.getExtraValue("GLN_KEY"))

            If Not IsNothing(gnKeyRow) Then

                For Each KEY As DataRow In gnKeyRow
                    If number = KEY.Item(KEY2) Then
                        If Not checkList.Contains(KEY.Item(KEY3)) Then
                            'コンボボックスではなく文字列のコレクションを作成する
                            checkList.Add(KEY.Item(KEY3))
                        End If
                    End If
                Next

                ' As with the code, one distinct match sets the GLN and any other count clears it.
                If checkList.Count = 1 Then
                    cmbPayerGLN.Text = checkList(0).ToString
                Else
                    cmbPayerGLN.Text = String.Empty
                End If

            End If

        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' Runs when the code selection changes: a non-empty code looks up its GLN, and an empty code
    ''' clears the GLN.
    ''' </summary>
    Private Sub RemakePayerCDCmbBox(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Try
            If IsNothing(scr) Then
                Exit Sub
            End If

            ' Detached so that writing the GLN text does not fire RemakePayerGLNCmbBox and rewrite
            ' the code.
            setComboHandle(False)

            If Not String.IsNullOrEmpty(cmbPayerCd.Text) Then
                customPayerGLNCmbBox()
            Else
                cmbPayerGLN.Text = String.Empty
            End If

            setComboHandle(True)

        Catch ex As Exception
            MsgBox("画面の処理に失敗しました" & vbCrLf & ex.Message & vbCrLf & ex.StackTrace, MsgBoxStyle.Critical, Text)
        End Try
    End Sub

    ''' <summary>
    ''' Counterpart for GLN selection changes: a non-empty GLN looks up its code, and an empty GLN
    ''' clears the code.
    ''' </summary>
    Private Sub RemakePayerGLNCmbBox(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Try
            If IsNothing(scr) Then
                Exit Sub
            End If

            setComboHandle(False)

            If Not String.IsNullOrEmpty(cmbPayerGLN.Text) Then
                customPayerCdCmbBox()
            Else
                cmbPayerCd.Text = String.Empty
            End If

            setComboHandle(True)

        Catch ex As Exception
            MsgBox("画面の処理に失敗しました" & vbCrLf & ex.Message & vbCrLf & ex.StackTrace, MsgBoxStyle.Critical, Text)
        End Try
    End Sub

    ''' <summary>
    ''' コンボボックスでEnterを押されたときの処理
    ''' </summary>
    Private Sub LP_CmbEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        Try
            Me.KeyPreview = False

            ' Pressing Enter in a combo runs the same partner lookup as a selection change, so
            ' typed values are linked too; other keys only pass through the KeyPreview toggle.
            If (e.KeyCode = Keys.Enter) Then

                setComboHandle(False)

                Select Case CType(sender, IT2EXCcmbBox).Name

                    Case Is = "cmbPayerCd"
                        customPayerGLNCmbBox()

                    Case Is = "cmbPayerGLN"
                        customPayerCdCmbBox()

                End Select

                setComboHandle(True)

            End If

            Me.KeyPreview = True

        Catch ex As Exception
            MsgBox("画面の処理に失敗しました" & vbCrLf & ex.Message.ToString() & vbCrLf & ex.StackTrace.ToString(), MsgBoxStyle.Critical, Me.Text)
        End Try
    End Sub

#End Region

    ''' <summary>
    ''' コントロールの状態を制御する
    ''' </summary>
    Private Sub LP_SetDisplayStatus()
        ' Maps PANEL_CTL and FLG_MODE to toolbar and panel states. The Enabled flags of the
        ' toolbar buttons also gate the function keys in ProcessCmdKey, so changing them here
        ' changes keyboard behaviour as well.
        Try
            Select Case PANEL_CTL
                Case "KEY"

                    ' KEY: new, update and delete are offered, cancel and save are not, and only
                    ' the key panel accepts input.
                    Me.tbbExit.Enabled = True
                    Me.tbbHome.Enabled = False
                    Me.tbbNew.Enabled = True
                    Me.tbbUpdate.Enabled = True
                    Me.tbbDelete.Enabled = True
                    Me.tbbCommit.Enabled = False

                    Me.ctlKeyPanel.Enabled = True
                    Me.ctlDataPanel.Enabled = False

                Case "DATA"

                    ' DATA: only cancel, save and exit remain. The key combos are locked, which
                    ' keeps the code and GLN that Save writes under equal to those just checked.
                    Me.tbbExit.Enabled = True
                    Me.tbbHome.Enabled = True
                    Me.tbbNew.Enabled = False
                    Me.tbbUpdate.Enabled = False
                    Me.tbbDelete.Enabled = False
                    Me.tbbCommit.Enabled = True

                    Me.ctlKeyPanel.Enabled = False

                    ' DELETE shows the loaded values read-only; this also means closing the form
                    ' in DELETE does not prompt.
                    If FLG_MODE = "DELETE" Then
                        ctlDataPanel.Enabled = False
                    Else
                        ctlDataPanel.Enabled = True
                    End If

                    If FLG_MODE = "NEW" Or FLG_MODE = "UPDATE" Then txtPayerName.Focus()

            End Select
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' 画面初期化処理
    ''' </summary>
    Private Sub LP_InitForm()

        ' Empties both key combos and every data field, puts focus on the GLN combo, and calls
        ' initInputMustBe on the same three containers that LP_DataCheckProc checks.
        Try

            Me.cmbPayerCd.Text = String.Empty
            Me.cmbPayerGLN.Text = String.Empty
            Me.txtPayerName.Text = String.Empty
            Me.txtPayerKANA.Text = String.Empty
            Me.txtClaimDay1.Text = String.Empty
            Me.txtClaimDay2.Text = String.Empty
            Me.txtClaimDay3.Text = String.Empty
            Me.txtClaimDay4.Text = String.Empty
            Me.txtClaimDay5.Text = String.Empty
            Me.txtClaimDay6.Text = String.Empty

            Me.cmbPayerGLN.Focus()

            scr.initInputMustBe(ctlKeyPanel.Controls)
            scr.initInputMustBe(grpPayerSet.Controls)
            scr.initInputMustBe(grpClaimDaySet.Controls)

        Catch ex As Exception
            Throw ex
        End Try

    End Sub


    ''' <summary>
    ''' 画面でのチェック後、次の処理へ
    ''' </summary>
    Private Function LP_DataCheckProc() As Boolean

        ' Returns True when the required-input check for the current state finds nothing.
        Try
            Dim alErrMsg As New ArrayList

            'フロントの必須入力チェック
            If PANEL_CTL = "KEY" Then
                alErrMsg.AddRange(scr.checkInputMustBe(ctlKeyPanel.Controls))
            Else
                ' DATA state checks the claim-day group before the payer group, so when both have
                ' errors, the message shown comes from the payer group.
                alErrMsg.AddRange(scr.checkInputMustBe(grpClaimDaySet.Controls))
                alErrMsg.AddRange(scr.checkInputMustBe(grpPayerSet.Controls))
            End If

            'エラーがあった場合エラー内容を表示する
            If alErrMsg.Count = 0 Then
                Return True
            Else
                ' Only the last collected message is shown.
                MsgBox(alErrMsg.Item(alErrMsg.Count - 1), MsgBoxStyle.Exclamation, Me.Text)
                Return False
            End If
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' 画面に必要な情報をデータベースからロードする
    '''</summary>
    Private Function LP_DataReadProc(ByRef errMsg As String) As Boolean
        ' Checks the chosen code and GLN against the payer file for the current FLG_MODE and, for
        ' UPDATE and DELETE, loads the record into the data panel. Returns True when the form may
        ' enter DATA; otherwise errMsg holds the reason. Rows are fetched by the PAYER_GLN field
        ' under the key pair.
        Try
            Dim gnKeyRow As DataRow()

            Dim keycd As String = String.Empty
            Dim keyGLN As String = String.Empty
            keycd = Me.cmbPayerCd.Text
            keyGLN = Me.cmbPayerGLN.Text

            'xmlファイルからキー事に該当するデータを取得
            gnXml.getDataRowAry(gnKeyRow, PAYER_GLN, keycd, keyGLN)
            ' A missing row array falls through to the messages at the end.
            If Not IsNothing(gnKeyRow) Then

                ' Rows exist: UPDATE and DELETE load from the first row and succeed, while NEW
                ' loads nothing and ends at the already-registered message below.
                If gnKeyRow.Length > 0 Then
                    For Each Key As DataRow In gnKeyRow

                        'フラグモードの判定
                        '削除・変更の場合
                        If FLG_MODE <> "NEW" Then

                            ' Values are read by key pair through getValue rather than from the
                            ' row itself.
                            Me.txtPayerName.Text = gnXml.getValue(PAYER_NAME, keycd, keyGLN)
                            Me.txtPayerKANA.Text = gnXml.getValue(PAYER_KANA, keycd, keyGLN)
                            '取得した値をカンマ区切りで表示する処理
                            Dim clDay As String = gnXml.getValue(CLAIM_DAY, keycd, keyGLN)
                            ' Stored claim days are comma separated. For example, "5,15,31" splits
                            ' into three parts and fills boxes 1 to 3 with trimmed values; each
                            ' assignment fires ClaimTxtBx_Check against the current baseline.
                            Dim argNum As Integer = clDay.Split(","c).Length
                            For i As Integer = 1 To argNum
                                CType(Me.Controls.Find("txtClaimDay" & i.ToString, True)(0), IT2EXCtextBox).Text = Trim(clDay.Split(","c)(i - 1))
                            Next
                            Return True

                        End If
                    Next
                Else
                    '新規の場合
                    If FLG_MODE = "NEW" Then
                        '入力時点でコードすら存在しない場合は問題なし
                        If CDbl(keycd) = 0 AndAlso CDbl(keyGLN) = 0 Then
                            ' NEW with no existing row, where the code and GLN both equal zero
                            ' numerically. The pair is allowed unless the GLN_KEY rows already
                            ' hold it twice: the first match only sets boolCheck and the second
                            ' returns the duplicate error.
                            Dim gnKeyRow2 As DataRow() = Nothing
                            gnXml.getDataRowAry(gnKeyRow2, scr.getExtraValue("GLN_KEY"))
                            Dim boolCheck As Integer = 0
                            For Each row2 As DataRow In gnKeyRow2
                                '見つかった時点でフラグが立っていれば重複している
                                If keycd = row2.Item(KEY2) AndAlso keyGLN = row2.Item(VALUE) Then
                                    If boolCheck = 1 Then
                                        errMsg = "支払法人コード[" & keycd & "]・支払法人GLN[" & keyGLN & "]は既に登録済みです"
                                        Return False
                                    Else
                                        boolCheck = 1
                                    End If
                                End If
                            Next
                            Return True
                        ElseIf CDbl(keycd) = 0 Then
                            'GNコードが無いとき
                            For i As Integer = 0 To cmbPayerGLN.Items.Count - 1
                                ' Zero code: the GLN must not already be a GLN combo entry. For
                                ' example, code "0" with GLN "500" is refused when "500" is
                                ' listed.
                                If keyGLN = cmbPayerGLN.Items(i) Then
                                    errMsg = "支払法人GLN[" & keyGLN & "]は既に登録済みです"
                                    Return False
                                End If
                            Next
                            Return True
                        ElseIf CDbl(keyGLN) = 0 Then
                            'GLNコードが無いとき
                            For i As Integer = 0 To cmbPayerCd.Items.Count - 1
                                ' Zero GLN: the code must not already be a code combo entry.
                                If keycd = cmbPayerCd.Items(i) Then
                                    errMsg = "支払法人コード[" & keycd & "]は既に登録済みです"
                                    Return False
                                End If
                            Next
                            Return True
                        Else
                            'いずれのコードも存在しないとき
                            For i As Integer = 0 To cmbPayerCd.Items.Count - 1
                                ' Both non-zero: the code and the GLN are each checked on their
                                ' own, so either one already in use refuses the new record even if
                                ' the pair itself is new.
                                If keycd = cmbPayerCd.Items(i) Then
                                    errMsg = "支払法人コード[" & keycd & "]は既に登録済みです"
                                    Return False
                                End If
                            Next
                            For i As Integer = 0 To cmbPayerGLN.Items.Count - 1
                                If keyGLN = cmbPayerGLN.Items(i) Then
                                    errMsg = "支払法人GLN[" & keyGLN & "]は既に登録済みです"
                                    Return False
                                End If
                            Next
                            Return True
                        End If
                    End If

                    ' For UPDATE and DELETE this reports the pair as not registered.
                    If FLG_MODE = "NEW" Then
                        errMsg = "支払法人コード[" & keycd & "]・支払法人GLN[" & keyGLN & "]は既に登録済みです"
                    Else
                        errMsg = "支払法人コード[" & keycd & "]・支払法人GLN[" & keyGLN & "]は登録されていません"
                    End If
                    Return False
                End If
            End If

            ' Reached when the row array is missing, or when NEW found existing rows.
            If FLG_MODE = "NEW" Then
                errMsg = "支払法人コード[" & keycd & "]・支払法人GLN[" & keyGLN & "]は既に登録済みです"
            Else
                errMsg = "支払法人コード[" & keycd & "]・支払法人GLN[" & keyGLN & "]は登録されていません"
            End If
            Return False

        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' 修正処理
    ''' </summary>
    Private Function LP_UpdateProc() As Boolean
        ' An update deletes all five fields under the key pair, then inserts the current values
        ' fresh. Each step writes the file itself, and the file is written once more here. Their
        ' Boolean results are not checked because failures arrive as exceptions.
        Try
            '削除
            LP_DeleteProc()

            '追加
            LP_InsertProc()

            'ファイル書き込み
            If Not gnXml.xmlFileMake() Then
                Throw New Exception(gnXml.ERR_MSG)
            End If

            Return True

        Catch ex As Exception
            Throw ex
        End Try
    End Function


    ''' <summary>
    ''' 追加処理
    ''' </summary>
    Private Function LP_InsertProc() As Boolean
        ' Builds the claim-day string, stores all five fields under the key pair, then writes the
        ' file.
        Try
            Dim keycd As String = String.Empty
            Dim keyGLN As String = String.Empty
            Dim strClaimDay As String = String.Empty
            Dim txtValue As String = String.Empty
            Dim clDayAry As ArrayList = New ArrayList

            keycd = Me.cmbPayerCd.Text
            keyGLN = Me.cmbPayerGLN.Text

            '文字重複排除と整列
            clDayAry.Add(CType(Me.txtClaimDay1.Text, Integer))
            ' Box 1 is always converted and kept. Boxes 2 to 6 are added only when non-empty and
            ' not already present as a number, so "05" and "5" count as the same day.
            For i As Integer = 2 To 6
                txtValue = CType(Me.Controls.Find("txtClaimDay" & i.ToString, True)(0), IT2EXCtextBox).Text
                If txtValue <> String.Empty AndAlso Not clDayAry.Contains(CType(txtValue, Integer)) Then
                    clDayAry.Add(CType(txtValue, Integer))
                End If
            Next

            ' Sorted as integers, so 5 comes before 15.
            clDayAry.Sort()

            ' Joins up to six sorted days with commas. For example, boxes 15, 5, 15, empty, 99, 31
            ' give the list 5, 15, 31, 99 and the string "5,15,31,99".
            For i As Integer = 0 To 5
                Dim wd As String = String.Empty
                If i <= clDayAry.Count - 1 Then
                    wd = clDayAry.Item(i)
                End If
                If wd <> String.Empty Then
                    If i <> 0 Then
                        wd = "," & wd
                    End If
                    strClaimDay += wd
                End If
            Next

            ' setNewData takes field, code, GLN and value; PAYER_CD and PAYER_GLN store the keys
            ' themselves as values.
            gnXml.setNewData(PAYER_CD, keycd, keyGLN, keycd)
            gnXml.setNewData(PAYER_GLN, keycd, keyGLN, keyGLN)
            gnXml.setNewData(PAYER_NAME, keycd, keyGLN, Me.txtPayerName.Text)
            gnXml.setNewData(PAYER_KANA, keycd, keyGLN, Me.txtPayerKANA.Text)
            gnXml.setNewData(CLAIM_DAY, keycd, keyGLN, strClaimDay)

            'ファイル書き込み
            If Not gnXml.xmlFileMake() Then
                Throw New Exception(gnXml.ERR_MSG)
            End If

            Return True

        Catch ex As Exception
            Throw ex
        End Try
    End Function


    ''' <summary>
    ''' キーに該当するデータの削除を行う
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function LP_DeleteProc() As Boolean

        ' Removes all five fields stored under the current key pair and writes the file.
        Try
            Dim keycd As String = String.Empty
            Dim keyGLN As String = String.Empty
            keycd = Me.cmbPayerCd.Text
            keyGLN = Me.cmbPayerGLN.Text

            gnXml.delValue(PAYER_CD, keycd, keyGLN)
            gnXml.delValue(PAYER_GLN, keycd, keyGLN)
            gnXml.delValue(PAYER_NAME, keycd, keyGLN)
            gnXml.delValue(PAYER_KANA, keycd, keyGLN)
            gnXml.delValue(CLAIM_DAY, keycd, keyGLN)

            'ファイル書き込み
            If Not gnXml.xmlFileMake() Then
                Throw New Exception(gnXml.ERR_MSG)
            End If

            Return True

        Catch ex As Exception
            Throw ex
        End Try
    End Function


#End Region

    ''' <summary>
    ''' ファンクションキーの処理
    ''' </summary>
    Protected Overrides Function ProcessCmdKey(ByRef msg As Message, ByVal keyData As Keys) As Boolean
        Try
            ' KeyPreview is off while a key is handled and is restored in Finally.
            Me.KeyPreview = False

            ' Function keys map to LP_ControlEvent codes and act only when the matching toolbar
            ' button is enabled. The key is reported as handled either way, so a disabled action
            ' goes no further.
            Select Case keyData
                Case Is = Keys.F2   '新規
                    If tbbNew.Enabled Then LP_ControlEvent(1)
                    Return True

                Case Is = Keys.F3   '変更
                    If tbbUpdate.Enabled Then LP_ControlEvent(2)
                    Return True

                Case Is = Keys.F4   '登録
                    If tbbCommit.Enabled Then LP_ControlEvent(4)
                    Return True

                Case Is = Keys.F8   '削除
                    If tbbDelete.Enabled Then LP_ControlEvent(3)
                    Return True

                Case Is = Keys.F9   '取消
                    If tbbHome.Enabled Then LP_ControlEvent(0)
                    Return True


                ' F10 is consumed without any action.
                Case Is = Keys.F10  'クリア

                    Return True

                Case Is = Keys.F12 '閉じる
                    Me.Close()
                    Return True

                Case Else
                    ' Keys not listed go to the default processing.
                    Return MyBase.ProcessCmdKey(msg, keyData)

            End Select
        Catch ex As Exception
            ' Errors from the actions are reported here with details, while toolbar clicks show
            ' only a generic message.
            MsgBox("画面処理に失敗しました" & vbCrLf & ex.Message & vbCrLf & ex.StackTrace, MsgBoxStyle.Critical, Me.Text)
        Finally
            Me.KeyPreview = True
        End Try
    End Function


End Class
