''' <summary>
''' A sub-menu form that opens the order and shipping screens and keeps the "ORDERSHIP" engine
''' running while it is shown. On load it builds a screen-control object from a per-chain XML file
''' and applies it to the label, 18 buttons and 10 group boxes. It then shows or enables parts of
''' the menu from flags in the shared Info object, hides group boxes that contain no visible button,
''' and starts the engine if it is stopped. Each button opens one child form modally with the same
''' Info object and disposes it afterwards. Closing the form logs the exit and stops the engine if
''' it is running.
''' </summary>
Public Class FrmV7SubMenuSHIPELLELIO

#Region " 初期処理 "

#Region " 変数定義 "

    '----- << 変数定義 >> -----
    Private Info As IT2ShareInfo.clsShareInfo                       ' 共通情報クラスオブジェクト
    ''' <summary>
    ''' Screen-control object created in Load from Info's DB control, chain code and user code; it
    ''' must exist before any setSimpleObjectProperty call.
    ''' </summary>
    Private scr As IT2ScreenCtl.clsScreenCtl
    Private frm As Object                                           ' フォーム
    Private Const DISPLAY_ID As String = "DISP_FrmV7OrderShipMenuSHIPELLELIO"   ' XML用表示ID
    ''' <summary>
    ''' The initial value is only a default; Load overwrites it with the form's caption.
    ''' </summary>
    Private DISPLAY_NAME As String = "IT2V7OrderShipMenu"            ' ログ印字用表示名（起動時に設定）
    ''' <summary>
    ''' Engine fetched in Load. OnClosing stops it whenever it is running, whether Load started it
    ''' or it was already running.
    ''' </summary>
    Private engine As IT2DBEngine.clsBaseEngine

#End Region

#Region " コンストラクタ "

    '===============================================================================
    '   機能　：新規作成時のみ実行されるコンストラクタ処理
    '===============================================================================
    Public Sub New(ByRef prmInfo As IT2ShareInfo.clsShareInfo)
        '   通常のコンストラクタ処理

        '   共通情報クラスオブジェクトを設定します。
        Info = prmInfo

        '   New の下に初期化処理を追加します
        InitializeComponent()

        ' Lets the form see keys before its controls do; ProcessCmdKey turns this off while it
        ' handles a key and back on in its Finally block.
        KeyPreview = True

    End Sub

#End Region

#Region " フォームのイベント処理 "

    '=========================================================================================
    '   機能　：フォームロード処理
    '   備考　：
    '-----------------------------------------------------------------------------------------
    Private Sub FrmV7SubMenuSHIPELLELIO_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Any exception in this block ends in the Catch below, which disposes the form, so later
        ' steps such as starting the engine do not run.
        Try
            '   画面項目の設定（テーブル参照を行う場合は初期値設定値の後に記述）
            scr = New IT2ScreenCtl.clsScreenCtl(Info.DBECTL, Info.CHAIN_CODE, Info.USER_CODE)
            ' The XML path is Info.DIR_CHAIN_XML joined with a fixed file name, so each chain
            ' directory can supply its own screen definition.
            Call scr.initScreen(System.IO.Path.Combine(Info.DIR_CHAIN_XML, "DISP_FrmV7OrderShipMenuSHIPELLELIO.xml"))


            '   画面タイトル設定
            DISPLAY_NAME = Me.Text

            '   画面項目のプロパティ設定
            scr.setSimpleObjectProperty(lblMenu)

            ' Each button gets its properties from the XML definition; GroupBoxCheck later reads
            ' the Visible state that results.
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

            ' Group boxes get their properties after the buttons, and before the flag checks
            ' below, which override their state.
            scr.setSimpleObjectProperty(GroupBox1)
            scr.setSimpleObjectProperty(GroupBox2)
            scr.setSimpleObjectProperty(GroupBox3)
            scr.setSimpleObjectProperty(GroupBox4)
            scr.setSimpleObjectProperty(GroupBox5)
            scr.setSimpleObjectProperty(GroupBox6)
            scr.setSimpleObjectProperty(GroupBox7)
            scr.setSimpleObjectProperty(GroupBox8)
            scr.setSimpleObjectProperty(GroupBox9)
            scr.setSimpleObjectProperty(GroupBox10)

            ' Only a CHAIN_PICKING_USED value of 2 shows and enables GroupBox8; any other value
            ' (0, 1, 3…) hides and disables it.
            If Info.CHAIN_PICKING_USED = 2 Then
                GroupBox8.Visible = True
                GroupBox8.Enabled = True
            Else
                GroupBox8.Visible = False
                GroupBox8.Enabled = False
            End If

            ' A USER_SHIPSEND_USED value of 1 disables Button7, which opens FrmV7ShipTrans; any
            ' other value enables it.
            If Info.USER_SHIPSEND_USED = 1 Then
                Button7.Enabled = False
            Else
                Button7.Enabled = True
            End If

            ' Runs after all property and flag settings so it sees the final Visible state of each
            ' button. It only ever hides group boxes and never shows one again.
            GroupBoxCheck()

            ' Normal events are logged at Level_0, and the load failure in the Catch at Level_9.
            Info.setProcHistory(Me.Text, "サブメニュー表示", pLogLevel.Level_0)

            ' getEngine can give Nothing, so the engine is used only after the null check.
            engine = Info.DBECTL.getEngine("ORDERSHIP")
            If Not IsNothing(engine) Then
                ' Starts the engine only when it reports that it is stopped, so a running engine
                ' is not started twice.
                If engine.engineStatus = False Then
                    engine.engineStart(True)
                End If
            End If

        Catch ex As Exception
            ' The message box shows both the message and the stack trace before the form disposes
            ' itself.
            MsgBox("画面の作成に失敗しました" & vbCrLf & ex.Message & vbCrLf & ex.StackTrace, MsgBoxStyle.OkOnly + MsgBoxStyle.Critical, Me.Text)
            ' エラー処理
            Info.setProcHistory("受注・出荷業務メニュー", "画面表示処理エラー", pLogLevel.Level_9)
            ' Disposing here ends the form after a failed load, so the user never gets a
            ' half-built menu.
            Dispose()
        End Try

    End Sub

    '=========================================================================================
    '   機能　：画面クロージング時のイベント処理
    '   備考　：
    '-----------------------------------------------------------------------------------------
    Protected Overrides Sub OnClosing(ByVal e As System.ComponentModel.CancelEventArgs)
        '   Windowのコントロールボタンを押した時の処理

        Try
            ' Runs for any close: the window's close button, the toolbar, or F12 through
            ' ProcessCmdKey. e.Cancel is never set, so closing always proceeds.
            Info.setProcHistory(Me.Text, "サブメニュー終了", pLogLevel.Level_0)

            If Not IsNothing(engine) Then
                If engine.engineStatus() Then
                    engine.engineStop()
                End If
            End If

        Catch ex As Exception
            ' A failure while logging or stopping the engine is only reported; the form still
            ' closes.
            MsgBox("画面の終了に失敗しました" & vbCrLf & ex.Message & vbCrLf & ex.StackTrace, MsgBoxStyle.OkOnly + MsgBoxStyle.Critical, Me.Text)
        End Try

    End Sub

#End Region

#End Region

#Region " ツールバーのイベント処理 "

    '===============================================================================
    '   機能　：終了ボタンクリック処理（サブメニューを消す場合）
    '===============================================================================
    Private Sub ctlToolBar_ButtonClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles ctlToolBar.ButtonClick

        ' The clicked button is not checked, so any toolbar button closes the menu.
        Me.Close()

    End Sub

#End Region

#Region " メニュー選択（ボタン挙動）処理 "

    '''' <summary>
    ''' 受注一覧画面を呼び出します
    '''' </summary>
    '''' <param name="sender"></param>
    '''' <param name="e"></param>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        ' Every button handler follows one pattern: build the child with the shared Info, show it
        ' modally, re-enable this form, then dispose the child.
        Dim display As New FrmV7OrderShipList(Info)
        ' ShowDialog blocks until the child closes; Me.Enabled = True then makes sure this menu
        ' accepts input again.
        display.ShowDialog() : Me.Enabled = True
        ' A form shown with ShowDialog is not disposed when it closes, so it must be disposed here
        ' explicitly.
        display.Dispose()
    End Sub

    '''' <summary>
    ''' 受注データ出力画面を呼び出します
    '''' </summary>
    '''' <param name="sender"></param>
    '''' <param name="e"></param>
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Dim display As New FrmV7OrderDataOutput(Info)
        display.ShowDialog() : Me.Enabled = True
        display.Dispose()
    End Sub

    '''' <summary>
    ''' 大車輪連携ファイル出力画面を呼び出します
    '''' </summary>
    '''' <param name="sender"></param>
    '''' <param name="e"></param>
    Private Sub Button5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button5.Click
        ' Button5 and Button16 open the same form class and differ only in the second argument: 0
        ' here, 1 in Button16.
        Dim display As New FrmV7PellelioFileOutput(Info, 0)
        display.ShowDialog() : Me.Enabled = True
        display.Dispose()
    End Sub

    '''' <summary>
    ''' 大車輪連携データファイル入力画面を呼び出します
    '''' </summary>
    '''' <param name="sender"></param>
    '''' <param name="e"></param>
    Private Sub Button6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button6.Click
        ' Button6 and Button17 open the same input form; 0 here and 1 in Button17 select the
        ' variant.
        Dim display As New FrmV7PellelioDataInput(Info, 0)
        display.ShowDialog() : Me.Enabled = True
        display.Dispose()
    End Sub

    '''' <summary>
    ''' 送信処理(出荷梱包予定データ送信)画面を呼び出します
    '''' </summary>
    '''' <param name="sender"></param>
    '''' <param name="e"></param>
    Private Sub Button7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button7.Click
        Dim display As New FrmV7ShipTrans(Info)
        display.ShowDialog() : Me.Enabled = True
        display.Dispose()
    End Sub

    '''' <summary>
    ''' 納品リスト印刷画面を呼び出します
    '''' </summary>
    '''' <param name="sender"></param>
    '''' <param name="e"></param>
    Private Sub Button8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button8.Click
        Dim display As New FrmV7PrintOutDelvList(Info)
        display.ShowDialog() : Me.Enabled = True
        display.Dispose()
    End Sub

    '''' <summary>
    ''' 電話受注入力画面を呼び出します
    '''' </summary>
    '''' <param name="sender"></param>
    '''' <param name="e"></param>
    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        Dim dspTelePhone As New FrmV7TradeTelephone(Info)
        dspTelePhone.ShowDialog() : Me.Enabled = True
        dspTelePhone.Dispose()
        ' Only this handler forces a garbage collection after disposing its child form.
        GC.Collect()
    End Sub

    '''' <summary>
    ''' 受注データファイル受信処理を呼び出します
    '''' </summary>
    '''' <param name="sender"></param>
    '''' <param name="e"></param>
    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click
        Dim display As New FrmV7OrderDataInput(Info)
        display.ShowDialog() : Me.Enabled = True
        display.Dispose()
    End Sub

    '''' <summary>
    ''' プルーフリスト出力画面を呼び出します
    '''' </summary>
    '''' <param name="sender"></param>
    '''' <param name="e"></param>
    Private Sub Button9_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button9.Click
        Dim display As New FrmV7PrintOutPackingProof(Info)
        display.ShowDialog() : Me.Enabled = True
        display.Dispose()
    End Sub

    '''' <summary>
    ''' 集計表プルーフリスト出力画面を呼び出します
    '''' </summary>
    '''' <param name="sender"></param>
    '''' <param name="e"></param>
    Private Sub Button10_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button10.Click
        Dim display As New FrmV7PrintOutPickProof(Info)
        display.ShowDialog() : Me.Enabled = True
        display.Dispose()
    End Sub

    '''' <summary>
    ''' 集計表リスト出力画面を呼び出します
    '''' </summary>
    '''' <param name="sender"></param>
    '''' <param name="e"></param>
    Private Sub Button11_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button11.Click
        Dim display As New FrmV7PrintOutPickList(Info)
        display.ShowDialog() : Me.Enabled = True
        display.Dispose()
    End Sub

    '''' <summary>
    ''' 集計表受注ファイル出力画面を呼び出します
    '''' </summary>
    '''' <param name="sender"></param>
    '''' <param name="e"></param>
    Private Sub Button12_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button12.Click
        Dim display As New FrmV7PickOrderDataOutput(Info)
        display.ShowDialog() : Me.Enabled = True
        display.Dispose()
    End Sub

    '''' <summary>
    ''' 直接納品先一括変更画面を呼び出します
    '''' </summary>
    '''' <param name="sender"></param>
    '''' <param name="e"></param>
    Private Sub Button13_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button13.Click
        Dim display As New FrmV7DelvSetting(Info)
        display.ShowDialog() : Me.Enabled = True
        display.Dispose()
    End Sub

    '''' <summary>
    ''' 出荷確定データファイル出力画面を呼び出します
    '''' </summary>
    '''' <param name="sender"></param>
    '''' <param name="e"></param>
    Private Sub Button14_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button14.Click
        Dim display As New FrmV7ShipmentDataOutput(Info)
        display.ShowDialog() : Me.Enabled = True
        display.Dispose()
    End Sub

    '''' <summary>
    ''' ピッキングリスト出力画面を呼び出します
    '''' </summary>
    '''' <param name="sender"></param>
    '''' <param name="e"></param>
    Private Sub Button15_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button15.Click
        Dim display As New FrmV7PrintOutOrderPick(Info)
        display.ShowDialog() : Me.Enabled = True
        display.Dispose()
    End Sub

    '''' <summary>
    ''' 大車輪SaaS連携ファイル出力画面を呼び出します
    '''' </summary>
    '''' <param name="sender"></param>
    '''' <param name="e"></param>
    Private Sub Button16_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button16.Click
        ' Same form as Button5 but with argument 1, matching the SaaS variant named in this
        ' handler's summary.
        Dim display As New FrmV7PellelioFileOutput(Info, 1)
        display.ShowDialog() : Me.Enabled = True
        display.Dispose()
    End Sub

    '''' <summary>
    ''' 大車輪SaaS連携データファイル入力画面を呼び出します
    '''' </summary>
    '''' <param name="sender"></param>
    '''' <param name="e"></param>
    Private Sub Button17_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button17.Click
        ' Same form as Button6 but with argument 1 instead of 0.
        Dim display As New FrmV7PellelioDataInput(Info, 1)
        display.ShowDialog() : Me.Enabled = True
        display.Dispose()
    End Sub

    ''' <summary>
    ''' Opens FrmV7SetDeliverySlipNumberForNewTorleren modally, in the same way as the other
    ''' buttons.
    ''' </summary>
    Private Sub Button18_Click(sender As Object, e As EventArgs) Handles Button18.Click
        Dim display As New FrmV7SetDeliverySlipNumberForNewTorleren(Info)
        display.ShowDialog() : Me.Enabled = True
        display.Dispose()
    End Sub

    ''' <summary>
    ''' Hides each group box on ctlPanel that has no visible button, so that sections whose buttons
    ''' the XML hid do not appear empty.
    ''' </summary>
    Private Sub GroupBoxCheck()
        Try
            ' Only group boxes placed directly in ctlPanel are checked, and only buttons placed
            ' directly inside each group box are counted.
            For Each ctl As Control In ctlPanel.Controls.OfType(Of GroupBox)()
                Dim shownButtonExists As Boolean = False
                For Each btn As Control In DirectCast(ctl, System.Windows.Forms.GroupBox).Controls.OfType(Of Button)()
                    ' One visible button is enough to keep the box; for example, a box with three
                    ' buttons where only the second is visible stays shown, and the loop stops at
                    ' that button.
                    If btn.Visible Then
                        shownButtonExists = True
                        Exit For
                    End If
                Next
                If Not shownButtonExists Then
                    ctl.Visible = False
                End If
            Next
        Catch ex As Exception
            ' The exception is rethrown with its stack trace in the message. Load's Catch then
            ' shows it and disposes the form.
            Throw New Exception(ex.Message & vbCrLf & ex.StackTrace)
        End Try
    End Sub

#End Region

#Region " ファンクションキーの動作を指定 "

    ''' <summary>
    ''' Handles function keys for the whole form. Returning True marks a key as handled, so it goes
    ''' no further.
    ''' </summary>
    Protected Overrides Function ProcessCmdKey(ByRef msg As System.Windows.Forms.Message, ByVal keyData As System.Windows.Forms.Keys) As Boolean
        Try
            ' Switched off while a key is handled and restored in Finally, even if Close throws.
            Me.KeyPreview = False

            ' keyData includes modifier flags, so Shift+F12 or Alt+F4 does not match these cases
            ' and goes to the base class instead.
            Select Case keyData

                ' F4 and F10 are swallowed with no action, so controls and the default handling
                ' never receive them.
                Case Keys.F4
                    Return True
                Case Keys.F12
                    '   終了処理
                    Me.Close()
                    ' Returns True after Close so F12 is not passed on once the form has begun
                    ' closing.
                    Return True
                Case Keys.F10
                    Return True
                Case Else
                    ' All other keys keep their normal WinForms handling.
                    Return MyBase.ProcessCmdKey(msg, keyData)

            End Select

        Catch ex As Exception
            ' Returns no value if an exception is caught, so the function gives False, the
            ' default, and the key counts as not handled.
            MsgBox("画面処理に失敗しました" & vbCrLf & ex.Message & vbCrLf & ex.StackTrace, MsgBoxStyle.OkOnly + MsgBoxStyle.Critical, Me.Text)
        Finally
            Me.KeyPreview = True
        End Try
    End Function

#End Region
End Class
