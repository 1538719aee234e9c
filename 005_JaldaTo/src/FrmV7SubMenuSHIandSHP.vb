' Builds the order and shipment submenu. On load it configures the screen from a chain-specific
' XML file and applies properties to the label, sixteen buttons and seven group boxes. It then
' hides any group box left with no visible button, logs the display, and starts the "ORDERSHIP"
' database engine if that engine is not already running. Each button opens one child form modally
' with the shared info object, then re-enables this menu and disposes the child. Closing through
' the toolbar, F12 or the window itself reaches OnClosing, which logs the exit and stops the
' engine if it is still running.
Imports IT2ScreenCtl.clsScreenCtl
Imports IT2DBEngine.clsBaseEngine
Imports System.Windows.Forms.Application
Imports System.IO
Imports IT2CommonLib.clsCommon
Imports System.ComponentModel

''' <summary>
''' Holds the shared info, the screen controller and the engine for its whole life; the engine is
''' fetched in Load and stopped in OnClosing, so those two steps stay paired.
''' </summary>
Public Class FrmV7SubMenuSHIandSHP

    '共有情報クラスのインスタンス
    Private info As IT2ShareInfo.clsShareInfo

    '画面制御クラスのインスタンス
    Private scr As IT2ScreenCtl.clsScreenCtl

    '子画面のインスタンス
    Private frm As Object

    ''' 画面マスタへの表示ID
    Private Const DISPLAY_ID As String = "DISP_FrmV7OrderShipMenuSHIandSHP"
    Private DISPLAY_NAME As String = "IT2V7OrderShipMenu"

    ''' <summary>
    ''' Stays Nothing until Load looks it up, and also when the DB controller returns no engine for
    ''' "ORDERSHIP"; both Load and OnClosing check for Nothing before using it.
    ''' </summary>
    Private engine As IT2DBEngine.clsBaseEngine

    ''' <summary>
    '''コンストラクタ
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub New(ByRef paraInfo As IT2ShareInfo.clsShareInfo)

        ' この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()

        ' InitializeComponent() 呼び出しの後で初期化を追加します。
        info = paraInfo

    End Sub

    ''' <summary>
    ''' Runs once before first display, and all its steps share one Try. Failures rethrown by
    ''' GroupBoxCheck land in the same Catch, which reports, logs and disposes the form.
    ''' </summary>
    Private Sub FrmV7SubMenuSHIandSHP_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Try

            ' Built from the shared info's DB controller, chain code and user code, so the
            ' constructor must have received a populated info object.
            scr = New IT2ScreenCtl.clsScreenCtl(info.DBECTL, info.CHAIN_CODE, info.USER_CODE)
            ' The layout file is read from the chain's own XML directory, so each chain can
            ' configure this menu differently; the file name is written out here rather than taken
            ' from DISPLAY_ID.
            Call scr.initScreen(Path.Combine(info.DIR_CHAIN_XML, "DISP_FrmV7OrderShipMenuSHIandSHP.xml"))

            ' 画面タイトル取得
            DISPLAY_NAME = Me.Text

            scr.setSimpleObjectProperty(lblMenu)

            ' Each control must be passed here one by one, so a button or group box added in the
            ' designer is not configured until a matching call is added.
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

            ' Group boxes are configured after their buttons, and GroupBoxCheck runs after both,
            ' so it judges each button by the Visible value these calls leave.
            scr.setSimpleObjectProperty(GroupBox1)
            scr.setSimpleObjectProperty(GroupBox2)
            scr.setSimpleObjectProperty(GroupBox3)
            scr.setSimpleObjectProperty(GroupBox4)
            scr.setSimpleObjectProperty(GroupBox5)
            scr.setSimpleObjectProperty(GroupBox6)
            scr.setSimpleObjectProperty(GroupBox7)

            'グループ内にボタンがない場合
            Call GroupBoxCheck()

            '処理履歴の作成
            info.setProcHistory(Me.Text, "サブメニュー表示", 0)

            ' Looked up only after the screen is built, so if an earlier step throws, the engine
            ' is never fetched and OnClosing finds it Nothing.
            engine = info.DBECTL.getEngine("ORDERSHIP")

            'エンジンが存在していて、起動していない場合は起動
            If Not IsNothing(engine) AndAlso Not engine.engineStatus Then
                ' Started only when it exists and is not running; an engine that is already
                ' running is left as is.
                engine.engineStart(True)
            End If

        Catch ex As Exception

            ' Shows the message and stack trace to the user, then logs with level 9, where the
            ' normal display and exit entries use 0.
            MsgBox("画面の作成に失敗しました" & vbCrLf & ex.Message & vbCrLf & ex.StackTrace, MsgBoxStyle.Critical, Me.Text)

            ''処理履歴の作成
            info.setProcHistory("受注・出荷業務メニュー", "画面表示処理エラー", 9)

            Me.Dispose()

        End Try

    End Sub


    ''' <summary>
    ''' Runs on every close path, since both the toolbar and F12 call Close. It stops the engine
    ''' whenever it reports running, whether this form started it or it was already running at Load.
    ''' Errors are shown but never set e.Cancel, so the close goes ahead.
    ''' </summary>
    Protected Overrides Sub OnClosing(ByVal e As System.ComponentModel.CancelEventArgs)

        Try
            info.setProcHistory(Me.Text, "サブメニュー終了", 0)

            If Not IsNothing(engine) AndAlso engine.engineStatus Then

                engine.engineStop()

            End If

        Catch ex As Exception
            MsgBox("画面の終了に失敗しました" & vbCrLf & ex.Message & vbCrLf & ex.StackTrace, MsgBoxStyle.Critical, Me.Text)
        End Try

    End Sub


#Region " Toolbarクリック時処理 "

    ''' <summary>[閉じる]クリック</summary>
    Private Sub ctlToolBar_ButtonClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles ctlToolBar.ButtonClick
        ' Any toolbar button closes the form, because the handler does not check which button was
        ' clicked.
        Me.Close()

    End Sub

#End Region

#Region "Buttonクリック時処理"

    ''' <summary>[受注一覧]クリック</summary>
    ''' <remarks></remarks>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click

        ' A new child form is created on each click, so every opening starts fresh with the
        ' current shared info.
        Dim orderShipList As New FrmV7OrderShipList(info)

        ' ShowDialog blocks until the child closes, and only then does the statement after the
        ' colon run and re-enable this menu.
        orderShipList.ShowDialog() : Me.Enabled = True
        ' A form shown with ShowDialog is hidden, not disposed, when it closes, so Dispose is
        ' called here to free it; every other button handler follows the same pattern.
        orderShipList.Dispose()

    End Sub

    ''' <summary>[受注ファイル出力]クリック</summary>
    ''' <remarks></remarks>
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click

        Dim orderDataOutput As New FrmV7OrderDataOutput(info)

        orderDataOutput.ShowDialog() : Me.Enabled = True
        orderDataOutput.Dispose()

    End Sub

    ''' <summary>[集計表受注ファイル出力]クリック</summary>
    ''' <remarks></remarks>
    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click

        Dim pickOrderDataOutput As New FrmV7PickOrderDataOutput(info)

        pickOrderDataOutput.ShowDialog() : Me.Enabled = True
        pickOrderDataOutput.Dispose()

    End Sub

    ''' <summary>[受注データ訂正]クリック</summary>
    ''' <remarks></remarks>
    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click

        ' Opens the same child form as Button7; only the second argument differs, 0 here and 1
        ' there.
        Dim orderDataCorrect As New FrmV7OrderDataCorrect(info, 0)

        orderDataCorrect.ShowDialog() : Me.Enabled = True
        orderDataCorrect.Dispose()

    End Sub

    ''' <summary>[出荷確定ファイル入力]クリック</summary>
    ''' <remarks></remarks>
    Private Sub Button5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button5.Click

        Dim shipmentDataInput As New FrmV7ShipmentDataInputV2(info)

        shipmentDataInput.ShowDialog() : Me.Enabled = True
        shipmentDataInput.Dispose()

    End Sub

    ''' <summary>[集計表出荷確定ファイル入力]クリック</summary>
    ''' <remarks></remarks>
    Private Sub Button6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button6.Click

        Dim pickShipmentDataInput As New FrmV7PickShipmentDataInput(info)

        pickShipmentDataInput.ShowDialog() : Me.Enabled = True
        pickShipmentDataInput.Dispose()

    End Sub

    ''' <summary>[電話受注入力]クリック</summary>
    ''' <remarks></remarks>
    Private Sub Button7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button7.Click

        ' Passes 1 where Button4 passes 0 to the same form.
        Dim orderDataCorrect As New FrmV7OrderDataCorrect(info, 1)

        orderDataCorrect.ShowDialog() : Me.Enabled = True
        orderDataCorrect.Dispose()

    End Sub

    ''' <summary>[受注ファイル入力]クリック</summary>
    ''' <remarks></remarks>
    Private Sub Button8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button8.Click

        Dim orderDataInput As New FrmV7OrderDataInput(info)

        orderDataInput.ShowDialog() : Me.Enabled = True
        orderDataInput.Dispose()

    End Sub

    ''' <summary>[プルーフリスト出力]クリック</summary>
    ''' <remarks></remarks>
    Private Sub Button9_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button9.Click

        Dim printOutProof As New FrmV7PrintOutProof(info)

        printOutProof.ShowDialog() : Me.Enabled = True
        printOutProof.Dispose()

    End Sub

    ''' <summary>[集計表プルーフリスト出力]クリック</summary>
    ''' <remarks></remarks>
    Private Sub Button10_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button10.Click

        Dim printOutPickProof As New FrmV7PrintOutPickProof(info)

        printOutPickProof.ShowDialog() : Me.Enabled = True
        printOutPickProof.Dispose()

    End Sub

    ''' <summary>[ピッキングリスト出力]クリック</summary>
    ''' <remarks></remarks>
    Private Sub Button11_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button11.Click

        Dim printOutOrderPick As New FrmV7PrintOutOrderPick(info)

        printOutOrderPick.ShowDialog() : Me.Enabled = True
        printOutOrderPick.Dispose()

    End Sub

    ''' <summary>[納品リスト出力]クリック</summary>
    ''' <remarks></remarks>
    Private Sub Button12_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button12.Click

        Dim printOutDelvList As New FrmV7PrintOutDelvList(info)

        printOutDelvList.ShowDialog() : Me.Enabled = True
        printOutDelvList.Dispose()

    End Sub

    ''' <summary>[出荷確定]クリック</summary>
    ''' <remarks></remarks>
    Private Sub Button13_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button13.Click

        Dim shipmentFixation As New FrmV7ShipmentFixation(info)

        shipmentFixation.ShowDialog() : Me.Enabled = True
        shipmentFixation.Dispose()

    End Sub

    ''' <summary>[出荷送信]クリック</summary>
    ''' <remarks></remarks>
    Private Sub Button14_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button14.Click

        Dim shipTrans As New FrmV7ShipTrans(info)

        shipTrans.ShowDialog() : Me.Enabled = True
        shipTrans.Dispose()

    End Sub

    ''' <summary>[出荷確定ファイル出力]クリック</summary>
    ''' <remarks></remarks>
    Private Sub Button15_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button15.Click

        Dim shipmentDataOutput As New FrmV7ShipmentDataOutput(info)

        shipmentDataOutput.ShowDialog() : Me.Enabled = True
        shipmentDataOutput.Dispose()

    End Sub

    ''' <summary>[集計表出荷確定ファイル出力]クリック</summary>
    ''' <remarks></remarks>
    Private Sub Button16_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button16.Click

        Dim pickShipmentDataOutput As New FrmV7PickShipmentDataOutput(info)

        pickShipmentDataOutput.ShowDialog() : Me.Enabled = True
        pickShipmentDataOutput.Dispose()

    End Sub

#End Region

    ''' <summary>
    '''   グループごとのボタンチェック
    ''' </summary>
    Private Sub GroupBoxCheck()

        Try

            ' Scans only the direct children of ctlPanel, so a group box placed elsewhere on the
            ' form is never checked.
            For Each ctl As Control In Me.ctlPanel.Controls

                If TypeOf ctl Is GroupBox Then

                    ' Reset for each group box so that a visible button in one group cannot keep
                    ' another group shown.
                    Dim viewCheck As Boolean = False

                    ' Only direct Button children count. For example, a group whose two buttons
                    ' are both hidden ends with viewCheck False and is hidden itself, while the
                    ' first visible button found in a group of three stops the scan and keeps that
                    ' group shown.
                    For Each ctl2 As Control In CType(ctl, GroupBox).Controls

                        If TypeOf ctl2 Is Button Then

                            If ctl2.Visible Then

                                viewCheck = True
                                Exit For

                            End If

                        End If

                    Next

                    ' Only ever hides; nothing here shows a group box again.
                    If Not viewCheck Then

                        ctl.Visible = False

                    End If

                End If

            Next

        Catch ex As Exception

            ' Rewrapping keeps the message and stack trace as text but drops the original
            ' exception type; Load's Catch then shows this combined text.
            Throw New Exception(ex.Message & vbCrLf & ex.StackTrace)

        End Try

    End Sub

    ''' <summary>
    ''' Turns KeyPreview off while a command key is handled, and the Finally block turns it back on
    ''' whether the key is handled, passed on or throws.
    ''' </summary>
    Protected Overrides Function ProcessCmdKey(ByRef msg As System.Windows.Forms.Message, ByVal keyData As System.Windows.Forms.Keys) As Boolean

        Try

            Me.KeyPreview = False

            Select Case keyData

                Case Keys.F4
                    ' Returning True marks F4 and F10 as handled, so they do nothing and never
                    ' reach the base handler.
                    Return True

                Case Keys.F10
                    Return True

                ' F12 closes the form through the same Close call as the toolbar, so OnClosing
                ' still runs.
                Case Keys.F12
                    '閉じる
                    Me.Close()

                    Return True

            End Select

            ' Every other key gets the default command-key handling.
            Return MyBase.ProcessCmdKey(msg, keyData)

        Catch ex As Exception

            ' After the message box the function ends with its default False, so the key counts as
            ' not handled.
            MsgBox("画面処理に失敗しました" & vbCrLf & ex.Message & vbCrLf & ex.StackTrace, MsgBoxStyle.Critical, Me.Text)

        Finally

            Me.KeyPreview = True

        End Try

    End Function

End Class
