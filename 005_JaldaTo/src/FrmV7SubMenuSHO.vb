''' <summary>
''' A menu form for order and shipping work in which each button opens one task form as a modal
''' dialog, passing it the shared info object. On load it applies a chain-specific XML screen
''' definition to the label, buttons and group boxes. It then sets the shipment-send button's
''' enabled state from a user flag, hides group boxes left with no visible button, writes a history
''' entry and starts the "ORDERSHIP" engine if that engine is stopped. On closing it writes another
''' history entry and stops the engine if it is running, so the engine runs only while this menu is
''' open. The toolbar and F12 close the form, while F4 and F10 are swallowed.
''' </summary>
Public Class FrmV7SubMenuSHO
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Shared info received by reference in the constructor and passed unchanged to every child
    ''' form this menu opens.
    ''' </summary>
    Private Info As IT2ShareInfo.clsShareInfo
    Private scr As IT2ScreenCtl.clsScreenCtl
    Private frm As Object

    Private Const DISPLAY_ID As String = "DISP_FrmV7OrderShipMenuSHO"
    Private DISPLAY_NAME As String = "IT2V7OrderShipMenu"

    Public Sub New(ByRef prmInfo As IT2ShareInfo.clsShareInfo)

        '情報クラスの参照を受け取る
        Info = prmInfo

        InitializeComponent()
        ' Lets the form see key presses before its controls do; ProcessCmdKey turns this off while
        ' it handles a key and restores it afterwards.
        Me.KeyPreview = True
    End Sub


    Private Sub FrmV7SubMenuSHO_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Try

            'スクリーン初期化
            scr = New IT2ScreenCtl.clsScreenCtl(Info.DBECTL, Info.CHAIN_CODE, Info.USER_CODE)
            ' The screen definition must be loaded here, before the setSimpleObjectProperty calls
            ' below read from it; the file name is fixed and only the chain directory varies.
            scr.initScreen(System.IO.Path.Combine(Info.DIR_CHAIN_XML, "DISP_FrmV7OrderShipMenuSHO.xml"))

            DISPLAY_NAME = Me.Text

            'スクリーンデータ
            With scr
                ' GroupBoxCheck runs after these calls, so it sees each button's visibility as
                ' these calls leave it.
                .setSimpleObjectProperty(lblMenu)
                .setSimpleObjectProperty(Button1)
                .setSimpleObjectProperty(Button2)
                .setSimpleObjectProperty(Button3)
                .setSimpleObjectProperty(Button4)
                .setSimpleObjectProperty(Button5)
                .setSimpleObjectProperty(Button6)
                .setSimpleObjectProperty(Button7)
                .setSimpleObjectProperty(Button8)
                .setSimpleObjectProperty(Button9)
                .setSimpleObjectProperty(Button10)
                .setSimpleObjectProperty(Button11)
                .setSimpleObjectProperty(Button12)
                .setSimpleObjectProperty(GroupBox1)
                .setSimpleObjectProperty(GroupBox2)
                .setSimpleObjectProperty(GroupBox3)
                .setSimpleObjectProperty(GroupBox4)
                .setSimpleObjectProperty(GroupBox6)
            End With

            ' Only a flag value of 1 disables shipment sending. Button9 stays visible when
            ' disabled, so it still keeps its group box shown.
            If Info.USER_SHIPSEND_USED = 1 Then
                Button9.Enabled = False
            Else
                Button9.Enabled = True
            End If

            '空のグループボックスを非表示
            GroupBoxCheck()

            ' 画面表示履歴書き出し
            Info.setProcHistory(Me.Text, "サブメニュー表示", 0)

            ' The engine is looked up by name and started only when it reports that it is stopped.
            ' It may be Nothing, and every use checks for that.
            engine = Info.DBECTL.getEngine("ORDERSHIP")
            If Not IsNothing(engine) AndAlso engine.engineStatus() = False Then
                engine.engineStart(True)
            End If

        Catch ex As Exception
            ' After a load error, history is written at level 9 under a fixed menu name rather
            ' than Me.Text, and the form is closed.
            MsgBox("画面の作成に失敗しました" & vbCrLf & ex.Message & vbCrLf & ex.StackTrace, MsgBoxStyle.Critical, Me.Text)
            Info.setProcHistory("受注・出荷業務メニュー", "画面表示処理エラー", 9)
            ' Posts Close to the message queue so that the form closes after this Load handler has
            ' returned, instead of closing it from inside Load.
            Me.BeginInvoke(New MethodInvoker(AddressOf Me.Close))
        End Try
    End Sub

    ''' <summary>
    ''' Runs on every close path (toolbar, F12 or a failed load). Errors are shown in a message box
    ''' and do not cancel the close.
    ''' </summary>
    Protected Overrides Sub OnClosing(ByVal e As System.ComponentModel.CancelEventArgs)
        Try
            Info.setProcHistory(Me.Text, "サブメニュー終了", 0)

            ' The engine is still Nothing if Load failed before fetching it, so this check keeps a
            ' failed load from raising a second error here.
            If Not IsNothing(engine) AndAlso engine.engineStatus() = True Then
                engine.engineStop()
            End If

        Catch ex As Exception
            MsgBox("画面の終了に失敗しました" & vbCrLf & ex.Message & vbCrLf & ex.StackTrace, MsgBoxStyle.Critical, Me.Text)
        End Try
    End Sub

    Private engine As IT2DBEngine.clsBaseEngine


    ''' <summary>
    ''' Every toolbar button closes the menu, whichever one was clicked.
    ''' </summary>
    Private Sub ctlToolBar_ButtonClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles ctlToolBar.ButtonClick
        Me.Close()
    End Sub


    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        '集計表一覧
        Dim frmPickOrderShipList As New FrmV7PickOrderShipList(Info)
        ' ShowDialog blocks until the child closes, and the menu is re-enabled afterwards. Dispose
        ' is needed because WinForms does not dispose a form shown with ShowDialog when it closes.
        ' Each button handler below follows this pattern.
        frmPickOrderShipList.ShowDialog() : Me.Enabled = True
        frmPickOrderShipList.Dispose()
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        '集計表差異一覧
        Dim frmPickDiffOrderShipList As New FrmV7PickDiffOrderShipList(Info)
        frmPickDiffOrderShipList.ShowDialog() : Me.Enabled = True
        frmPickDiffOrderShipList.Dispose()
    End Sub

    Private Sub Button3_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        '受注データファイル出力
        Dim frmOrderDataOutput As New FrmV7OrderDataOutput(Info)
        frmOrderDataOutput.ShowDialog() : Me.Enabled = True
        frmOrderDataOutput.Dispose()
    End Sub

    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click
        '集計表受注データファイル出力
        Dim frmPickOrderDataOutput As New FrmV7PickOrderDataOutput(Info)
        frmPickOrderDataOutput.ShowDialog() : Me.Enabled = True
        frmPickOrderDataOutput.Dispose()
    End Sub

    Private Sub Button5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button5.Click
        '集計表取引番号別数量訂正
        Dim frmPickTradeCorrect As New FrmV7PickTradeCorrect(Info)
        frmPickTradeCorrect.ShowDialog() : Me.Enabled = True
        frmPickTradeCorrect.Dispose()
    End Sub

    Private Sub Button6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button6.Click
        '集計表出荷確定ﾃﾞｰﾀﾌｧｲﾙ入力
        Dim frmPickShipmentDataInput As New FrmV7PickShipmentDataInput(Info)
        frmPickShipmentDataInput.ShowDialog() : Me.Enabled = True
        frmPickShipmentDataInput.Dispose()
    End Sub

    Private Sub Button7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button7.Click
        '集計表リスト出力
        Dim frmPrintOutPickList As New FrmV7PrintOutPickList(Info)
        frmPrintOutPickList.ShowDialog() : Me.Enabled = True
        frmPrintOutPickList.Dispose()
    End Sub

    Private Sub Button8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button8.Click
        '出荷確定
        Dim frmPickShipmentFixation As New FrmV7PickShipmentFixation(Info)
        frmPickShipmentFixation.ShowDialog() : Me.Enabled = True
        frmPickShipmentFixation.Dispose()
    End Sub

    ''' <summary>
    ''' This handler runs only when Button9 is enabled, which Load allows only when the user's
    ''' shipment-send flag is not 1.
    ''' </summary>
    Private Sub Button9_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button9.Click
        '出荷送信
        Dim f As New FrmV7ShipTrans(Info)
        f.ShowDialog() : Me.Enabled = True
        f.Dispose()
    End Sub

    ''' <summary>
    ''' Only chain mode "16001" opens the chain's own delivery-list form. Every other value,
    ''' including an empty one, opens the general delivery-list form.
    ''' </summary>
    Private Sub Button10_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button10.Click
        '納品リスト
        '特定チェーンの場合は、出荷時に納品リスト発行
        If Info.CHAIN_MODE = "16001" Then
            'チェーン専用の納品リスト出力
            Dim frmPrintDelvListForAlvofen As New FrmV7PrintOutDelvListForAlvofen(Info)
            frmPrintDelvListForAlvofen.ShowDialog() : Me.Enabled = True
            frmPrintDelvListForAlvofen.Dispose()

        Else
            '集計表納品リスト出力
            Dim frmPrintDelvList As New FrmV7PrintOutDelvList(Info)
            frmPrintDelvList.ShowDialog() : Me.Enabled = True
            frmPrintDelvList.Dispose()

        End If
    End Sub

    Private Sub Button11_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button11.Click
        '集計表出荷確定ﾃﾞｰﾀﾌｧｲﾙ出力
        Dim frmPickShipmentDataOutput As New FrmV7PickShipmentDataOutput(Info)
        frmPickShipmentDataOutput.ShowDialog() : Me.Enabled = True
        frmPickShipmentDataOutput.Dispose()
    End Sub

    Private Sub Button12_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button12.Click
        'プルーフリスト出力
        Dim frmPrintOutPickProof As New FrmV7PrintOutPickProof(Info)
        frmPrintOutPickProof.ShowDialog() : Me.Enabled = True
        frmPrintOutPickProof.Dispose()
    End Sub

    ''' <summary>
    ''' Only GroupBoxes placed directly on ctlPanel are checked, and only Buttons placed directly
    ''' inside each box are counted. For example, a box whose two buttons are both hidden gets
    ''' hidden, while a box holding one visible but disabled button stays shown. Boxes are only ever
    ''' hidden here, never shown again.
    ''' </summary>
    Private Sub GroupBoxCheck()
        Try
            For Each gbox As Control In Me.ctlPanel.Controls
                If TypeOf gbox Is GroupBox Then
                    Dim hasVisibleButton As Boolean = False
                    For Each ctl As Control In DirectCast(gbox, GroupBox).Controls
                        If TypeOf ctl Is Button Then
                            If ctl.Visible = True Then
                                hasVisibleButton = True
                                Exit For
                            End If
                        End If
                    Next
                    If hasVisibleButton = False Then gbox.Visible = False
                End If
            Next

        Catch ex As Exception
            ' Rethrows the error with its stack trace folded into the message. Load's Catch then
            ' shows it and closes the form.
            Throw New Exception(ex.Message & vbCrLf & ex.StackTrace)

        End Try
    End Sub

#Region "キー押下処理"
    ''' <summary>
    ''' keyData includes modifier keys. For example, Alt+F4 arrives as Keys.F4 Or Keys.Alt, matches
    ''' no Case and goes to the base handler, while a plain F4 or F10 returns True and is consumed.
    ''' If an exception occurs, the message box is shown and the function returns the default value,
    ''' False.
    ''' </summary>
    Protected Overrides Function ProcessCmdKey(ByRef msg As System.Windows.Forms.Message, ByVal keyData As System.Windows.Forms.Keys) As Boolean
        Try
            KeyPreview = False
            Select Case keyData
                Case Keys.F4, Keys.F10
                    Return True
                Case Keys.F12
                    Me.Close()
                    Return True
                Case Else
                    Return MyBase.ProcessCmdKey(msg, keyData)
            End Select
        Catch ex As Exception
            MsgBox("画面処理に失敗しました" & vbCrLf & ex.Message & vbCrLf & ex.StackTrace, MsgBoxStyle.Critical, Me.Text)
        Finally
            ' Runs after each Return as well, so KeyPreview is always restored, even when F12 has
            ' just closed the form.
            KeyPreview = True
        End Try
    End Function
#End Region

End Class
