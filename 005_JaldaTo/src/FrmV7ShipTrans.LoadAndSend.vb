' Runs the shipment-send screen. OnLoad reads the user's ship type and the chain's send settings,
' sets the use flags, and from them picks which screen definition to build. It then sets up the
' delivery-target radio buttons and combo boxes according to the chain mode. The send button
' checks the chosen target, asks for confirmation, locks the form and calls SendProc. SendProc
' sets the send time, builds the CSV file, runs the main send, applies the chain-specific
' transmitted update and then prints each report in reportIDAry, and any of the first three stages
' stops the rest when it returns False.
Partial Public Class FrmV7ShipTrans
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Starts as a fixed label, but OnLoad overwrites it with the title read from the screen
    ''' definition.
    ''' </summary>
    Private DISPLAY_NAME As String = "ShipTrans"
    ''' <summary>
    ''' Report IDs walked by SendProc after a successful send; each ID joined with c_INSERT_DATE is
    ''' also used as a key to scr.getExtraValue.
    ''' </summary>
    Private reportIDAry As New ArrayList

    ''' <summary>
    ''' Settings file name, combined with the chain XML directory in OnLoad and opened through
    ''' initWriteXml.
    ''' </summary>
    Private GnSetFile As String = "GN_SEND_PRINTCHECK.xml"

    Dim AryPackManageNo As New ArrayList
    Dim AryCreateIndex As New ArrayList
    ''' <summary>
    ''' These flags are set only in OnLoad; when USER_SHIPTYPE is neither 0 nor 2 they all stay
    ''' False and the plain ship layout is built.
    ''' </summary>
    Dim useShip As Boolean = False
    Dim usePack As Boolean = False
    Dim usePick As Boolean = False
    Dim usePickPack As Boolean = False

    'csvファイルを作成する日付(年月日時分秒)

    Public Sub New(ByRef paraInfo As IT2ShareInfo.clsShareInfo)
        InitializeComponent()
        info = paraInfo
        log = New IT2logger.clsLogger(CLASS_ID)
    End Sub

    Protected Overrides Sub OnLoad(ByVal e As System.EventArgs)
        Try
            ' Created first because every screen definition load and control setup below goes
            ' through scr.
            scr = New IT2ScreenCtl.clsScreenCtl(info.DBECTL, info.CHAIN_CODE, info.USER_CODE)

            GnXml = New IT2CommonLib.clsGeneralXml(IO.Path.Combine(info.DIR_CHAIN_XML, GnSetFile))
            GnXml.initWriteXml()

            ' Example: USER_SHIPTYPE 0 with CHAIN_SEND_TYPE_SHIPMENT 2 sets both useShip and
            ' usePick, so the pick layout is loaded below.
            If info.USER_SHIPTYPE = 0 Then
                Select Case info.CHAIN_SEND_TYPE_SHIPMENT
                    Case 1
                        useShip = False
                        usePick = True
                    Case 2
                        useShip = True
                        usePick = True
                    Case Else
                        useShip = True
                        usePick = False
                End Select
                usePack = False
            ElseIf info.USER_SHIPTYPE = 2 Then
                ' Example: USER_SHIPTYPE 2 with CHAIN_SEND_TYPE_PACKING 2 sets only usePickPack,
                ' clearing useShip and usePack.
                Select Case info.CHAIN_SEND_TYPE_PACKING
                    Case 1
                        useShip = True
                        usePack = True
                    Case 2
                        usePickPack = True
                        useShip = False
                        usePack = False
                    Case Else
                        useShip = False
                        usePack = True
                End Select
                usePick = False
            End If

            ' Checked in a fixed order, so usePick wins over usePack, which wins over usePickPack;
            ' if none is set, the plain ship definition is used.
            If usePick = True Then
                Call scr.initScreen(IO.Path.Combine(info.DIR_CHAIN_XML, "DISP_FrmV7PickShipTrans.xml"))
            ElseIf usePack = True Then
                Call scr.initScreen(IO.Path.Combine(info.DIR_CHAIN_XML, "DISP_FrmV7PackingShipTrans.xml"))
            ElseIf usePickPack = True Then
                '出荷梱包一緒はとりあえず一部チェーンのみ対応
                If info.CHAIN_MODE = 16001 Then
                    Call scr.initScreen(IO.Path.Combine(info.DIR_CHAIN_XML, "DISP_FrmV7PickPackingShipTrans.xml"))
                Else
                    ' Any chain mode other than 16001 cannot build the pick-pack layout, so the
                    ' form is disposed and OnLoad returns before the title or controls are set.
                    MsgBox("画面の作成に失敗しました" & vbCrLf & "集計表出荷梱包送信は行えません", MsgBoxStyle.Exclamation, "集計表出荷梱包送信画面")
                    Call MyBase.Dispose()
                    Exit Sub
                End If

            Else
                Call scr.initScreen(IO.Path.Combine(info.DIR_CHAIN_XML, "DISP_FrmV7ShipTrans.xml"))
            End If

            ' The window title comes from the loaded definition, and the history entries below use
            ' it as their screen name.
            Me.Text = scr.getMyTitle
            DISPLAY_NAME = Me.Text

            ' Each control takes its properties from the definition, so these calls must come
            ' after initScreen.
            Call scr.setSimpleObjectProperty(grpTransMode)
            Call scr.setSimpleObjectProperty(grpTarget)
            Call scr.setSimpleObjectProperty(grpRpt)

            Call scr.setSimpleObjectProperty(rdbTrans)
            Call scr.setSimpleObjectProperty(rdbReTrans)
            Call scr.setSimpleObjectProperty(rdbWhere1)
            Call scr.setSimpleObjectProperty(rdbWhere2)
            Call scr.setSimpleObjectProperty(cboWhere1)
            Call scr.setSimpleObjectProperty(cboWhere2)
            Call scr.setSimpleObjectProperty(chkRpt1)
            Call scr.setSimpleObjectProperty(chkRpt2)
            Call scr.setSimpleObjectProperty(chkRpt3)
            Call scr.setSimpleObjectProperty(chkRpt4)
            Call scr.setSimpleObjectProperty(chkRpt5)
            Call scr.setSimpleObjectProperty(btnTrans)

            '集計表チェックボックスの設定
            Call setCheckBoxCheck(chkRpt1)
            Call setCheckBoxCheck(chkRpt2)
            Call setCheckBoxCheck(chkRpt3)
            Call setCheckBoxCheck(chkRpt4)
            Call setCheckBoxCheck(chkRpt5)

            ' 25001・30001 は下で rdbWhere1（直接納品先）を、18001 は rdbWhere2（最終納品日）を選ぶので、
            ' 画面定義が隠していてもその欄を出し、値の一覧を入れる
            If info.CHAIN_MODE = 25001 OrElse info.CHAIN_MODE = 30001 Then rdbWhere1.Visible = True : cboWhere1.Visible = True
            If info.CHAIN_MODE = 18001 Then rdbWhere2.Visible = True : cboWhere2.Visible = True

            ' Combos are filled only when they are visible and enabled at this point, which is why
            ' the chain-specific forced visibility has to come first; the control's Name is the
            ' lookup key.
            If cboWhere1.Visible And cboWhere1.Enabled Then
                Call scr.setComboBoxItem(cboWhere1.Name, cboWhere1)
            End If
            If cboWhere2.Visible And cboWhere2.Enabled Then
                Call scr.setComboBoxItem(cboWhere2.Name, cboWhere2)
            End If

            ' Mode 18001 starts on the second filter with only cboWhere2 enabled; every other mode
            ' starts on the no-filter option with both combos disabled.
            If info.CHAIN_MODE = 18001 Then
                rdbWhere2.Checked = True
                cboWhere1.Enabled = False
                cboWhere2.Enabled = True
            Else
                rdbWhereNo.Checked = True
                cboWhere1.Enabled = False
                cboWhere2.Enabled = False
            End If

            '出庫先によってcboWhere1.Visibleのオンオフ
            Select Case info.USER_SHIPTYPE
                ' For ship type 0, each combo's visibility simply follows its radio button.
                Case 0
                    If rdbWhere1.Visible = True Then
                        cboWhere1.Visible = True
                    Else
                        cboWhere1.Visible = False
                    End If

                    If rdbWhere2.Visible = True Then
                        cboWhere2.Visible = True
                    Else
                        cboWhere2.Visible = False
                    End If

                ' For ship type 1, condition 0 shows only the first pair and condition 1 only the
                ' second; other conditions and ship type 2 leave visibility as it already is.
                Case 1
                    Select Case info.USER_SHIP_CONDITION
                        Case 0
                            '1000円以上
                            cboWhere1.Visible = True
                            rdbWhere1.Visible = True
                            cboWhere2.Visible = False
                            rdbWhere2.Visible = False

                        Case 1
                            '1000円未満

                            cboWhere1.Visible = False
                            rdbWhere1.Visible = False
                            cboWhere2.Visible = True
                            rdbWhere2.Visible = True

                    End Select

                Case 2

            End Select

            ' Mode 23001 sorts cboWhere1 with argument 0, all others with 1; cboWhere2 always uses
            ' 1.
            If info.CHAIN_MODE = 23001 Then
                Call cboWhere1.MySorted(0)
            Else
                Call cboWhere1.MySorted(1)
            End If
            Call cboWhere2.MySorted(1)

            '0017 「送信」ボタン押下時、納品先選択欄に対象店舗を表示する
            If info.CHAIN_MODE = 25001 Then
                ' For 25001 the no-filter option is hidden and rdbWhere1 is forced on, so a
                ' delivery target must be picked; the sort with 0 replaces the earlier sort with
                ' 1.
                rdbWhereNo.Visible = False
                rdbWhere1.Checked = True
                cboWhere1.MySorted(0)
            End If

            If info.CHAIN_MODE = 30001 Then
                rdbWhereNo.Visible = False
                rdbWhere1.Checked = True
                cboWhere1.MySorted(0)
            End If

            'テストデータで運用中の場合、"テストデータモード"を表示する
            If info.TEST_FLG_SHIP = 1 Then
                ' Shown only when TEST_FLG_SHIP is 1, and the same flag switches the confirmation
                ' text in btnTrans_Click.
                lblTest.Visible = True
            Else
                lblTest.Visible = False
            End If

            ' Normal history entries use level 0, and the load failure below uses 9.
            Call info.setProcHistory(Me.Text, "画面開始", 0)

        Catch ex As Exception
            ' On any load error the stack trace is shown, the failure is logged at level 9 and the
            ' form is disposed.
            MsgBox("画面の作成に失敗しました" & vbCrLf & ex.Message & vbCrLf & ex.StackTrace, MsgBoxStyle.Critical, Me.Text)
            Call info.setProcHistory(Me.Text, "画面開始に失敗：" & ex.Message, 9)
            Call MyBase.Dispose()
        End Try

    End Sub

    Private Sub btnTrans_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnTrans.Click
        Try
            '納品先未選択
            If rdbWhere1.Checked = True Then
                ' The empty-text check runs only for the radio that is checked, so the no-filter
                ' option skips validation entirely.
                If cboWhere1.Text = String.Empty Then
                    MsgBox(rdbWhere1.Text & "が選択されていません", MsgBoxStyle.Exclamation, Me.Text)
                    Exit Sub
                End If
            ElseIf rdbWhere2.Checked = True Then
                If cboWhere2.Text = String.Empty Then
                    MsgBox(rdbWhere2.Text & "が選択されていません", MsgBoxStyle.Exclamation, Me.Text)
                    Exit Sub
                End If
            End If

            If info.CHAIN_MODE = 25001 Then
                '0001～0003以外の納品先は送信できない
                If cboWhere1.Text <> "0001" AndAlso cboWhere1.Text <> "0002" AndAlso cboWhere1.Text <> "0003" Then
                    ' The match is exact text, so a value such as "1" or "0004" is rejected.
                    MsgBox(rdbWhere1.Text & "[" & cboWhere1.Text & "]は送信できません", MsgBoxStyle.Exclamation, Me.Text)
                    Exit Sub
                End If

            End If

            If info.TEST_FLG_SHIP = 1 Then
                ' Only Yes continues; in the non-test branch only No cancels, which is equivalent
                ' for a Yes/No dialog.
                If MsgBox("【テストデータ】として、出荷データ送信を開始します。よろしいですか？", MsgBoxStyle.Question + MsgBoxStyle.YesNo, Me.Text) = MsgBoxResult.Yes Then
                    'nop
                Else
                    Exit Sub
                End If
            Else
                If MsgBox("出荷データ送信を開始します。よろしいですか？", MsgBoxStyle.Question + MsgBoxStyle.YesNo, Me.Text) = MsgBoxResult.No Then
                    Exit Sub
                End If
            End If

            ' setInitSend runs before the form is locked and before the start entry is written to
            ' history.
            Call setInitSend()
            ' The form is locked and the wait cursor shown here; Finally restores both and writes
            ' the end entry even when an exception occurs.
            Me.Enabled = False
            Me.Cursor = Cursors.WaitCursor

            'ログを記録
            Call info.setProcHistory(Me.Text, "送信処理開始", 0)

            ' The Boolean result is not checked, so the combo reload below runs whether the send
            ' succeeded or failed.
            Call SendProc(True)

            '納品先コンボボックスの再読込
            If info.CHAIN_MODE = 23001 Then
                ' For modes 23001, 25001, 27001 and 30001, cboWhere1 is cleared, refilled and
                ' sorted with 0, so its list reflects the state after the send.
                Call cboWhere1.Items.Clear()
                Call scr.setComboBoxItem(cboWhere1.Name, cboWhere1)
                Call cboWhere1.MySorted(0)
            End If
            If info.CHAIN_MODE = 25001 Then
                Call cboWhere1.Items.Clear()
                Call scr.setComboBoxItem(cboWhere1.Name, cboWhere1)
                Call cboWhere1.MySorted(0)
            End If
            If info.CHAIN_MODE = 27001 Then
                Call cboWhere1.Items.Clear()
                Call scr.setComboBoxItem(cboWhere1.Name, cboWhere1)
                Call cboWhere1.MySorted(0)
            End If
            If info.CHAIN_MODE = 30001 Then
                Call cboWhere1.Items.Clear()
                Call scr.setComboBoxItem(cboWhere1.Name, cboWhere1)
                Call cboWhere1.MySorted(0)
            End If

        Catch ex As Exception
            ' Exceptions rethrown by SendProc end up here; the Finally block still unlocks the
            ' form.
            MsgBox("送信処理に失敗しました" & vbCrLf & ex.Message & vbCrLf & ex.StackTrace, MsgBoxStyle.Critical, Me.Text)
        Finally
            Call info.setProcHistory(Me.Text, "送信処理終了", 0)

            Me.Cursor = Cursors.Default
            Me.Enabled = True

        End Try

    End Sub

    ''' <summary>
    ''' 送信処理
    ''' </summary>
    ''' <returns>True：正常完了、False：異常完了</returns>
    ''' <remarks></remarks>
    Private Function SendProc(Optional ByVal blnResultDisp As Boolean = False) As Boolean
        Try

            '送信日設定
            strSendDate = Now

            Dim his As IT2History.clsRegistHistory
            his = info.HISTORY_OBJECT

            'CSVファイル作成処理
            If CreateCSVFile() = False Then
                Return False
            End If

            '送信処理メイン
            If SendProcMain(blnResultDisp) = False Then
                Return False
            End If

            ' The update routine is chosen by chain mode. Under 17001, a code ending in 0002 uses
            ' the NorreMex routine, while the 0003 code and any other code both use
            ' setTransUpdate_YB. Modes not listed fall back to setTransUpdate.
            Select Case info.CHAIN_MODE
                Case 17001
                    If info.CHAIN_CODE = "7000000000002" Then
                        If setTransUpdate_NorreMex() = False Then
                            Return False
                        End If
                    ElseIf info.CHAIN_CODE = "7000000000003" Then
                        If setTransUpdate_YB() = False Then
                            Return False
                        End If
                    Else
                        If setTransUpdate_YB() = False Then
                            Return False
                        End If
                    End If
                Case 18001 : If setTransUpdate_Belnedex() = False Then Return False
                Case 20001 : If setTransUpdate_Torleren() = False Then Return False
                Case 23001 : If setTransUpdate_Norritro() = False Then Return False
                Case 22001 : If setTransUpdate_CoopBMS() = False Then Return False
                Case 25001 : If setTransUpdate_Talneza() = False Then Return False
                Case 27001 : If setTransUpdate_GFoot() = False Then Return False
                Case 30001 : If setTransUpdate_ObvinoBMS() = False Then Return False
                Case Else : If setTransUpdate() = False Then Return False
            End Select

            ' Brings the form to the front and handles pending window messages before the modal
            ' completion message appears.
            Call Me.Activate()
            Application.DoEvents()

            MsgBox("送信が完了しました", MsgBoxStyle.Information, Me.Text)

            '印刷
            Dim objPrinter As New SelsaRex.clsPrintOutProc(info)
            Dim ds As DataSet

            ' Each report gets its own hash that maps the column name read from its extra value to
            ' updateDate, so getDBdata selects only the rows stamped by this send.
            For intCount As Integer = 0 To reportIDAry.Count - 1

                Dim ht_ds As New IT2CommonLib.IT2EXHashTable
                Dim strInsertDate As String = scr.getExtraValue(reportIDAry(intCount) & c_INSERT_DATE)
                Call ht_ds.Add(strInsertDate, updateDate)

                ' Exit Function here returns the default value False and skips the remaining
                ' reports.
                If objPrinter.initPrint(reportIDAry(intCount)) = False Then
                    MsgBox("帳票出力に失敗しました" & vbCrLf & objPrinter.ERR_MSG, MsgBoxStyle.Exclamation, Me.Text)
                    Exit Function
                End If

                If objPrinter.getDBdata(ds, True, True, ht_ds) = False Then
                    MsgBox("印刷処理に失敗しました" & vbCrLf & objPrinter.ERR_MSG, MsgBoxStyle.Exclamation, Me.Text)
                    Return False
                End If

                ' A report that returns no rows is skipped without printing.
                If ds.Tables(0).Rows.Count <> 0 Then
                    Dim chk As String = CStr(reportIDAry(intCount)).ToUpper
                    If objPrinter.setXsdDsFromSimgleDs(ds) = False Then
                        MsgBox("帳票出力に失敗しました" & vbCrLf & objPrinter.ERR_MSG, MsgBoxStyle.Exclamation, Me.Text)
                        Exit Function
                    End If

                    'Hashの日付を更新してからxsddsからCSV出力
                    objPrinter.UpdateWhereHash = HashUpdateWhere
                    ' The UPDATE_COLUMN entry is overwritten if it already exists and added
                    ' otherwise, so Add never meets a duplicate key.
                    If objPrinter.UpdateWhereHash.Contains(scr.getExtraValue("UPDATE_COLUMN")) = True Then
                        objPrinter.UpdateWhereHash(scr.getExtraValue("UPDATE_COLUMN")) = updateDate
                    Else
                        'Hashの日付を更新してからxsddsからCSV出力
                        objPrinter.UpdateWhereHash.Add(scr.getExtraValue("UPDATE_COLUMN"), updateDate)
                    End If
                    ' A failure here only shows a message; the loop moves on to the next report,
                    ' and the function can still return True.
                    If objPrinter.startPrintOut(False, True) = False Then
                        MsgBox("帳票出力に失敗しました" & vbCrLf & objPrinter.ERR_MSG, MsgBoxStyle.Exclamation, Me.Text)
                    End If
                    ds = Nothing
                End If
            Next

        Catch ex As Exception
            ' The exception is rethrown unchanged for btnTrans_Click to handle, and the Finally
            ' block still writes the debug line.
            Throw
        Finally
            log.DEBUG("***** 送信処理(送信処理)を終了します *******")
        End Try

        ' Reached after the loop, even if some reports failed inside startPrintOut.
        Return True

    End Function

End Class
