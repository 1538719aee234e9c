' Builds a submenu window in which each button opens one modal child screen, and every child is
' given the shared clsShareInfo object. On load it styles the controls from an XML screen
' definition named after DISPLAY_ID, then shows, hides or disables controls according to values in
' Info. It hides any group box left with no visible button and starts the engine returned for
' "ORDERSHIP" if that engine is not running. On closing it writes a history entry and stops that
' engine if it is running. Buttons 3, 5, 7, 11 and 18 choose their screen by Info.CHAIN_MODE, and
' buttons 3 and 11 can also read an extra value through scr, so scr must be built in Load before
' those clicks.
Option Explicit On

Imports IT2ShareInfo

Public Class FrmV7SubMenuSHI

    ''' <summary>
    ''' Info is the session object from the caller and is passed on to every child screen. scr is
    ''' created in Load and later read by Button3 and Button11 for their extra values.
    ''' </summary>
    Private Info As clsShareInfo, scr As IT2ScreenCtl.clsScreenCtl
    Private frm As Object
    Private Const DISPLAY_ID As String = "DISP_FrmV7OrderShipMenuSHI"
    ''' <summary>
    ''' Load replaces this literal with Me.Text once initScreen has run.
    ''' </summary>
    Private DISPLAY_NAME As String = "IT2V7OrderShipMenu"
    ''' <summary>
    ''' Set in Load and stopped in OnClosing. It stays Nothing if getEngine returns nothing, and
    ''' both places test for that before using it.
    ''' </summary>
    Private engine As IT2DBEngine.clsBaseEngine

    ''' <summary>
    ''' KeyPreview starts True here, and ProcessCmdKey turns it off and back on around its own key
    ''' handling.
    ''' </summary>
    Public Sub New(ByRef prmInfo As clsShareInfo)

        MyBase.New()

        Info = prmInfo
        InitializeComponent()
        Me.KeyPreview = True

    End Sub

    Private Sub FrmV7SubMenuSHI_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Try
            ' 画面名称＆共通初期処理の実行
            scr = New IT2ScreenCtl.clsScreenCtl(Info.DBECTL, Info.CHAIN_CODE, Info.USER_CODE)
            ' scr is built from Info's database control, chain code and user code. The definition
            ' path is the chain XML directory joined with DISPLAY_ID plus ".xml", giving
            ' "<dir>\DISP_FrmV7OrderShipMenuSHI.xml".
            scr.initScreen(System.IO.Path.Combine(Info.DIR_CHAIN_XML, DISPLAY_ID & ".xml"))
            DISPLAY_NAME = Me.Text

            '外観の設定
            scr.setSimpleObjectProperty(lblMenu)
            ' Every button and group box is passed to setSimpleObjectProperty one by one, so a
            ' control added to the form needs its own call here to get the same treatment.
            scr.setSimpleObjectProperty(Button1)
            scr.setSimpleObjectProperty(Button2)
            scr.setSimpleObjectProperty(Button3)
            scr.setSimpleObjectProperty(Button4)
            scr.setSimpleObjectProperty(Button5)
            scr.setSimpleObjectProperty(Button6)
            scr.setSimpleObjectProperty(Button7)
            scr.setSimpleObjectProperty(Button8)
            scr.setSimpleObjectProperty(Button9)
            scr.setSimpleObjectProperty(Button10)
            scr.setSimpleObjectProperty(Button11)
            scr.setSimpleObjectProperty(Button12)
            scr.setSimpleObjectProperty(Button13)
            scr.setSimpleObjectProperty(Button14)
            scr.setSimpleObjectProperty(Button15)
            scr.setSimpleObjectProperty(Button16)
            scr.setSimpleObjectProperty(Button17)
            scr.setSimpleObjectProperty(Button18)
            scr.setSimpleObjectProperty(Button19)
            scr.setSimpleObjectProperty(Button20)
            scr.setSimpleObjectProperty(Button21)
            scr.setSimpleObjectProperty(Button22)
            scr.setSimpleObjectProperty(GroupBox1)
            scr.setSimpleObjectProperty(GroupBox2)
            scr.setSimpleObjectProperty(GroupBox3)
            scr.setSimpleObjectProperty(GroupBox4)
            scr.setSimpleObjectProperty(GroupBox5)
            scr.setSimpleObjectProperty(GroupBox6)
            scr.setSimpleObjectProperty(GroupBox7)
            scr.setSimpleObjectProperty(GroupBox8)
            scr.setSimpleObjectProperty(GroupBox9)
            scr.setSimpleObjectProperty(GroupBox10)    '**** 20140204 部品登録作業 add
            scr.setSimpleObjectProperty(GroupBox11)    '**** 20140425 部品登録作業 add

            ' GroupBox7 is shown only when CHAIN_PICKING_USED is exactly 2, and any other value
            ' hides and disables it. GroupBoxCheck runs later and only ever hides, so it cannot
            ' bring this box back.
            If Info.CHAIN_PICKING_USED = 2 Then
                GroupBox7.Visible = True
                GroupBox7.Enabled = True
            Else
                GroupBox7.Visible = False
                GroupBox7.Enabled = False
            End If
            '20130507　出荷処理　出荷送信ボタン処理 Start
            If Info.USER_SHIPSEND_USED = 1 Then
                ' Only Enabled changes here. A value of 1 greys the button out but leaves it
                ' visible, and any other value enables it.
                Button8.Enabled = False
            Else
                Button8.Enabled = True
            End If
            '20130507　出荷処理　出荷送信ボタン処理 End

            ' 14003・20001 は Button18 でセンター納品書番号設定を開くので、画面定義が隠していてもボタンを出す
            If Info.CHAIN_MODE = 14003 OrElse Info.CHAIN_MODE = 20001 Then Button18.Visible = True

            '20130906 業務発注画面を制御
            GroupBoxCheck()

            '20131028 特定のチェーンで出荷メニュー画面に文字を表示する処理を追加
            If Info.CHAIN_MODE = 26001 Then
                ' The red notice is used only for mode 26001, and the 25001 block below uses the
                ' same label. A mode can match only one of the two blocks, so their texts never
                ' overwrite each other.
                lblMsg.Text = "※納品検査の完了期日は納品日当日となります。" & vbCrLf & "※支払期日、方法等は「支払条件に関する覚書」によります。"
                lblMsg.ForeColor = Color.Red
                lblMsg.Font = New System.Drawing.Font("MS UI Gothic", 12, FontStyle.Bold)
                lblMsg.Visible = True
            End If

            '**** 20141014 add start
            If Info.CHAIN_MODE = 25001 Then
                ' Shows the user code and name joined by a full-width colon, centred in a larger
                ' bold font. Unlike the block above, the fore colour keeps its designed value.
                lblMsg.Text = Info.USER_CODE & "：" & Info.USER_NAME
                lblMsg.TextAlign = ContentAlignment.MiddleCenter
                lblMsg.Font = New System.Drawing.Font("MS UI Gothic", 18, FontStyle.Bold)
                lblMsg.Visible = True
            End If
            '**** 20141014 add end

            ' プロセス管理
            Info.setProcHistory(Me.Text, "サブメニュー表示", 0)

            'エンジン生成
            '----------------------------------------------
            engine = Info.DBECTL.getEngine("ORDERSHIP")
            ' The engine is started only if getEngine returned one and engineStatus reports it is
            ' not running, so a running engine is not restarted. OnClosing makes the mirror check
            ' before stopping it.
            If Not IsNothing(engine) Then
                If Not engine.engineStatus() Then
                    engine.engineStart(True)
                End If
            End If
            '----------------------------------------------

        Catch ex As Exception
            ' After this failure the form is closed, and the history entry is written with level
            ' 9 instead of 0.
            MsgBox("画面の作成に失敗しました" & vbCrLf & ex.Message & vbCrLf & ex.StackTrace, MsgBoxStyle.Critical, Me.Text)
            ' The history entry uses a fixed title string here instead of Me.Text.
            Info.setProcHistory("受注・出荷業務メニュー", "画面表示処理エラー", 9)
            ' BeginInvoke queues Close on the message loop, so the form closes after Load has
            ' returned rather than in the middle of it.
            Me.BeginInvoke(New MethodInvoker(AddressOf Me.Close))
        End Try
    End Sub

    ''' <summary>
    ''' MyBase.OnClosing is not called, so Closing event handlers attached to this form are not
    ''' raised. e.Cancel is never set either.
    ''' </summary>
    Protected Overrides Sub OnClosing(ByVal e As System.ComponentModel.CancelEventArgs)

        Try
            ' プロセス管理
            Info.setProcHistory(Me.Text, "サブメニュー終了", 0)

            ''エンジン停止
            ''--------------------------------------------------------
            If Not IsNothing(engine) Then
                ' The engine is stopped only when it reports running. Any exception in this block
                ' is shown in a message box, and the close still goes ahead.
                If engine.engineStatus() Then
                    engine.engineStop()
                End If
            End If
            ''--------------------------------------------------------
            '終了
        Catch ex As Exception
            MsgBox("画面の終了に失敗しました" & vbCrLf & ex.Message & vbCrLf & ex.StackTrace, MsgBoxStyle.Critical, Me.Text)
        End Try
    End Sub

    ''' <summary>
    ''' Every toolbar button closes the form, because the clicked button in e is not examined.
    ''' </summary>
    Private Sub ctlToolBar_ButtonClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles ctlToolBar.ButtonClick

        '閉じるボタン処理
        Me.Close()

    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click

        ' Every button handler follows this pattern: build the child with Info, show it modally,
        ' set Me.Enabled back to True when it returns, then Dispose it. A form shown with
        ' ShowDialog is not disposed when it closes, so the Dispose call is needed.
        Dim cDsp As New FrmV7OrderShipList(Info)
        cDsp.ShowDialog() : Me.Enabled = True
        cDsp.Dispose()

    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click

        Dim cDsp As New FrmV7OrderDataOutput(Info)
        cDsp.ShowDialog() : Me.Enabled = True
        cDsp.Dispose()

    End Sub

    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click

        ' Modes 22001 and 25001 always open FrmV7OrderDataCorrect with 0 and skip the
        ' DENPYO_CORRECT_SCREEN_CTRL lookup. All other modes choose their screen by that extra
        ' value.
        If Info.CHAIN_MODE = 22001 OrElse Info.CHAIN_MODE = 25001 Then
            Dim DispGui As New FrmV7OrderDataCorrect(Info, 0)
            DispGui.ShowDialog() : Me.Enabled = True
            DispGui.Dispose()
            Exit Sub
        End If

        'Window起動処理
        Dim DenpyoCorrectCtrl As String
        DenpyoCorrectCtrl = scr.getExtraValueNonErr("DENPYO_CORRECT_SCREEN_CTRL")
        ' Only the exact string "1" opens FrmV7OrderDataCorrect. Any other returned value falls
        ' through to FrmV7TradeCorrect.
        If DenpyoCorrectCtrl = "1" Then
            ' 新V7(伝票訂正)
            Dim DispGui As New FrmV7OrderDataCorrect(Info, 0)
            DispGui.ShowDialog() : Me.Enabled = True
            DispGui.Dispose()
            Exit Sub
        Else
            ' 新V7(数量訂正)
            Dim cDsp As New FrmV7TradeCorrect(Info)
            cDsp.ShowDialog() : Me.Enabled = True
            cDsp.Dispose()
            Exit Sub
        End If

    End Sub

    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click

        Dim cDsp As New FrmV7TradeGoodsCorrect(Info)
        cDsp.ShowDialog() : Me.Enabled = True
        cDsp.Dispose()

    End Sub

    Private Sub Button5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button5.Click

        ' Mode 22001 opens the V2 input screen, and every other mode opens FrmV7ShipmentDataInput.
        If Info.CHAIN_MODE = 22001 Then
            Dim DispGui As New FrmV7ShipmentDataInputV2(Info)
            DispGui.ShowDialog() : Me.Enabled = True
            DispGui.Dispose()
        Else
            Dim DispGui As New FrmV7ShipmentDataInput(Info)
            DispGui.ShowDialog() : Me.Enabled = True
            DispGui.Dispose()
        End If
    End Sub

    Private Sub Button6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button6.Click

        Dim cDsp As New FrmV7PrintOutOrderPick(Info)
        cDsp.ShowDialog() : Me.Enabled = True
        cDsp.Dispose()

    End Sub

    Private Sub Button7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button7.Click

        ' DispGui is declared As Object so one variable can hold either form. ShowDialog and
        ' Dispose on it are therefore resolved by late binding at run time.
        Dim DispGui As Object = Nothing
        If Info.CHAIN_MODE = 18001 Then
            DispGui = New FrmV7ShipmentDataCreate(Info)
        Else
            DispGui = New FrmV7ShipmentFixation(Info)
        End If
        DispGui.ShowDialog() : Me.Enabled = True
        DispGui.Dispose()
        DispGui = Nothing

    End Sub

    Private Sub Button8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button8.Click

        Dim DispGui = New FrmV7ShipTrans(Info)
        DispGui.ShowDialog() : Me.Enabled = True
        DispGui.Dispose()

    End Sub

    Private Sub Button9_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button9.Click

        Dim cDsp As New FrmV7PrintOutDelvList(Info)
        cDsp.ShowDialog() : Me.Enabled = True
        cDsp.Dispose()

    End Sub

    Private Sub Button10_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button10.Click

        Dim cDsp As New FrmV7ShipmentDataOutput(Info)
        cDsp.ShowDialog() : Me.Enabled = True
        cDsp.Dispose()

    End Sub

    Private Sub Button11_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button11.Click

        ' Mode 23001 has its own telephone order screen, and 22001 and 25001 open
        ' FrmV7OrderDataCorrect with 1. The remaining modes choose their screen by the
        ' TEL_SCREEN_CTRL extra value.
        If Info.CHAIN_MODE = 23001 Then
            ' 電話受注入力：新規
            Dim DispGui As New FrmV7TradeTelephoneForNorritro(Info)
            DispGui.ShowDialog() : Me.Enabled = True
            DispGui.Dispose()

        ElseIf Info.CHAIN_MODE = 22001 OrElse Info.CHAIN_MODE = 25001 Then

            Dim DispGui As New FrmV7OrderDataCorrect(Info, 1)
            DispGui.ShowDialog() : Me.Enabled = True
            DispGui.Dispose()
        Else

            ' 電話受注入力：V7
            Dim DenwaJuchuCtrl As String
            DenwaJuchuCtrl = scr.getExtraValueNonErr("TEL_SCREEN_CTRL")
            ' As in Button3, only "1" selects FrmV7OrderDataCorrect, but here it is passed 1
            ' instead of 0.
            If DenwaJuchuCtrl = "1" Then
                Dim DispGui As New FrmV7OrderDataCorrect(Info, 1)
                DispGui.ShowDialog() : Me.Enabled = True
                DispGui.Dispose()
            Else
                Dim cDsp As New FrmV7TradeTelephone(Info)
                cDsp.ShowDialog() : Me.Enabled = True
                cDsp.Dispose()
            End If

        End If

        ' Forces a garbage collection after whichever screen was shown. No other button handler
        ' here does this.
        GC.Collect()

    End Sub

    Private Sub Button12_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button12.Click

        Dim cDsp As New FrmV7OrderDataInput(Info)
        cDsp.ShowDialog() : Me.Enabled = True
        cDsp.Dispose()

    End Sub

    Private Sub Button13_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button13.Click

        Dim cDsp As New FrmV7PrintOutProof(Info)
        cDsp.ShowDialog() : Me.Enabled = True
        cDsp.Dispose()

    End Sub

    Private Sub Button14_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button14.Click
        Dim cDsp As New FrmV7PrintOutPickProof(Info)
        cDsp.ShowDialog() : Me.Enabled = True
        cDsp.Dispose()
    End Sub

    Private Sub Button15_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button15.Click
        Dim cDsp As New FrmV7PrintOutPickList(Info)
        cDsp.ShowDialog() : Me.Enabled = True
        cDsp.Dispose()
    End Sub

    Private Sub Button16_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button16.Click
        Dim cDsp As New FrmV7PickOrderDataOutput(Info)
        cDsp.ShowDialog() : Me.Enabled = True
        cDsp.Dispose()
    End Sub

    Private Sub Button17_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button17.Click
        Dim cDsp As New FrmV7DelvSetting(Info)
        cDsp.ShowDialog() : Me.Enabled = True
        cDsp.Dispose()
    End Sub

    Private Sub Button18_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button18.Click

        ' Only modes 14003 and 20001 open a screen. For any other mode the click does nothing,
        ' even if the button is visible.
        Select Case Info.CHAIN_MODE
            Case 14003
                Dim cDsp As New FrmV7SetDeliverySlipNumberForNewTorleren(Info)
                cDsp.ShowDialog() : Me.Enabled = True
                cDsp.Dispose()
            Case 20001
                Dim cDsp As New FrmV7SetDeliverySlipNumber(Info)
                cDsp.ShowDialog() : Me.Enabled = True
                cDsp.Dispose()
        End Select

    End Sub

    Private Sub Button19_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button19.Click

        ' Opens the same FrmV7PrintOutOrderPick screen as Button6.
        Dim cDsp As New FrmV7PrintOutOrderPick(Info)
        cDsp.ShowDialog() : Me.Enabled = True
        cDsp.Dispose()

    End Sub

    Private Sub Button20_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button20.Click

        Dim cDsp As New FrmV7PrintOutOrderPickNeo(Info)
        cDsp.ShowDialog() : Me.Enabled = True
        cDsp.Dispose()

    End Sub

    Private Sub Button21_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button21.Click

        Dim cDsp As New frmV7OrderSummary(Info)
        cDsp.ShowDialog() : Me.Enabled = True
        cDsp.Dispose()

    End Sub

    Private Sub Button22_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button22.Click

        Dim cDsp As New FrmV7PellelioFileOutput(Info, 1)
        cDsp.ShowDialog() : Me.Enabled = True
        cDsp.Dispose()

    End Sub

#Region "GroupBox制御"
    ''' <summary>
    ''' GroupBox制御
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub GroupBoxCheck()

        ' Hides each group box directly inside ctlPanel that has no visible Button among its
        ' direct children. It does not look at group boxes nested deeper, or at buttons inside
        ' another container within a group box. It never shows anything, so it must run after the
        ' visibility settings in Load.
        Try
            '**** 20140204 部品登録作業 upd start*****************'*****************************
            For Each con As Control In ctlPanel.Controls
                If TypeOf con Is GroupBox Then
                    Dim b As Boolean = False
                    For Each con2 As Control In con.Controls
                        If TypeOf con2 Is Button Then
                            If con2.Visible Then
                                b = True
                                Exit For
                            End If
                        End If
                    Next
                    ' For example, a group box whose buttons all report Visible False ends with b
                    ' False and is hidden. A single visible button, even a disabled one, keeps the
                    ' box shown.
                    If b = False Then
                        con.Visible = False
                    End If
                End If
            Next
            '**** 20140204 部品登録作業 upd end*******************************************************
        Catch ex As Exception
            ' The message and stack text are rethrown to the Load handler, which reports them and
            ' closes the menu.
            Throw New Exception(ex.Message & ControlChars.CrLf & ex.StackTrace)
        End Try

    End Sub
#End Region

#Region " shortcutKey "
    ''' <summary>
    ''' F4 and F10 return True, which swallows them so no control receives them. F12 closes the
    ''' form, and all other keys go to the base handling.
    ''' </summary>
    Protected Overrides Function ProcessCmdKey(ByRef msg As System.Windows.Forms.Message, ByVal keyData As System.Windows.Forms.Keys) As Boolean
        ' KeyPreview is turned off for this call and set back in Finally, so it is True again
        ' after every Return or exception.
        Try
            '自動にProcessKeyモードを通らいないようにする
            Me.KeyPreview = False

            Select Case keyData
                Case Keys.F4
                    Return True
                Case Keys.F10
                    Return True
                Case Keys.F12
                    ' Close runs before True is returned, so OnClosing writes the history entry
                    ' and stops the engine first.
                    Me.Close()
                    Return True
                Case Else
                    Return MyBase.ProcessCmdKey(msg, keyData)
            End Select

        Catch ex As Exception
            ' After an exception the function ends without a Return and so yields False, which
            ' reports the key as unhandled.
            MsgBox("画面処理に失敗しました" & vbCrLf & ex.Message & vbCrLf & ex.StackTrace, MsgBoxStyle.Critical, Me.Text)
        Finally
            ' ProcessKeyモードへ戻す
            Me.KeyPreview = True
        End Try

    End Function
#End Region

End Class
