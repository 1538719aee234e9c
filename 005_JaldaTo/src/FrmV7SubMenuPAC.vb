' A submenu form whose buttons each open one order and shipping task screen as a modal dialog and
' pass it the same shared info object. On Load it builds a screen controller, loads an XML screen
' definition and passes the label, buttons and group boxes to the controller. It then shows or
' enables some buttons according to settings in the shared info, hides group boxes that hold no
' visible button, logs the display and starts the ORDERSHIP engine if it is not running. Closing
' logs the exit and stops that engine. The toolbar and F12 close the form.
Imports System.ComponentModel
Imports IT2ShareInfo
Imports IT2CommonLib
Imports IT2DBEngine

Public Class FrmV7SubMenuPAC

#Region "ローカル変数定義"

    '共有情報クラス呼び出し（コンストラクタで必ず初期化処理してください）
    Dim Info As IT2ShareInfo.clsShareInfo

    'IT2ScreenCtlクラス変数宣言
    Dim scr As IT2ScreenCtl.clsScreenCtl

    Dim frm As Object

    'クライアント識別名称
    Const DISPLAY_ID As String = "DISP_FrmV7OrderShipMenuPAC"
    ''' <summary>
    ''' Overwritten in Load with the form title read after initScreen, so this initial value only
    ''' holds until Load runs.
    ''' </summary>
    Dim DISPLAY_NAME As String = "IT2V7OrderShipMenu"

    ''' <summary>
    ''' Fetched in Load and stopped in OnClosing; either step is skipped when getEngine returns
    ''' Nothing.
    ''' </summary>
    Private engine As clsBaseEngine ' ベースエンジン

#End Region

#Region "画面コンストラクタ"

    ''' <summary>
    ''' Info must be stored before anything else uses it, because Load reads its connection, chain,
    ''' user and directory values.
    ''' </summary>
    Public Sub New(ByRef prmInfo As IT2ShareInfo.clsShareInfo)
        MyBase.New()
        'この呼び出しは、Windows フォーム デザイナで必要です。
        Info = prmInfo
        InitializeComponent()
        'コントロールのキーイベントをフォーム側で取得する場合はTrueに指定する
        'コントロールのキーイベントをフォーム側で取得しない場合はFalseに指定する
        Me.KeyPreview = True
    End Sub

#End Region

#Region "画面起動処理(Load)"

    ''' <summary>
    ''' 画面起動処理
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub FrmV7SubMenuPAC_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Try
            ' A new screen controller is built on every Load from the shared database control,
            ' chain code and user code.
            scr = New IT2ScreenCtl.clsScreenCtl(Info.DBECTL, Info.CHAIN_CODE, Info.USER_CODE)

            '画面をXMLファイルから初期化する
            scr.initScreen(System.IO.Path.Combine(Info.DIR_CHAIN_XML, DISPLAY_ID & ".xml"))
            ' Read after initScreen, so it holds the title as it stands once the XML definition
            ' has been applied.
            DISPLAY_NAME = Me.Text
            '１．画面項目設定処理-----------------------------------------------------------------------------

            'ラベル
            scr.setSimpleObjectProperty(lblMenu)

            ' Each control is handed to the screen controller one at a time, after the XML file
            ' has been loaded by initScreen.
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
            scr.setSimpleObjectProperty(Button18)

            scr.setSimpleObjectProperty(GroupBox1)
            scr.setSimpleObjectProperty(GroupBox2)
            scr.setSimpleObjectProperty(GroupBox3)
            scr.setSimpleObjectProperty(GroupBox4)
            scr.setSimpleObjectProperty(GroupBox5)
            scr.setSimpleObjectProperty(GroupBox6)
            scr.setSimpleObjectProperty(GroupBox7)
            scr.setSimpleObjectProperty(GroupBox8)
            scr.setSimpleObjectProperty(GroupBox9)


            ''集計表補助使用が「する」の場合 
            If Info.CHAIN_PICKING_USED = 2 Then
                '集計表ボタン表示
                GroupBox7.Visible = True
                ' Only the value 2 shows and enables GroupBox7; any other value, such as 0 or 1,
                ' takes the Else branch and hides and disables it.
                GroupBox7.Enabled = True
            Else
                GroupBox7.Visible = False
                GroupBox7.Enabled = False
            End If


            ''出荷送信使用が「する」の場合 
            If Info.USER_SHIPSEND_USED = 1 Then
                ' A value of 1 leaves Button4 visible but disabled, so the ship transmission form
                ' cannot be opened; any other value enables it.
                Button4.Enabled = False
            Else
                Button4.Enabled = True
            End If


            ' Runs after the visibility choices above so it can hide group boxes left without a
            ' visible button.
            GroupBoxCheck()

            '画面起動
            Info.setProcHistory(Me.Text, "サブメニュー表示", 0)

            '---------------------------------------------------------------------------------
            'データーベースにOpenする
            '---------------------------------------------------------------------------------
            engine = Info.DBECTL.getEngine("ORDERSHIP")
            ' The engine is started only when it exists and reports that it is not running, so a
            ' running engine is not started twice.
            If Not IsNothing(engine) AndAlso Not engine.engineStatus Then
                engine.engineStart(True)
            End If


        Catch ex As Exception
            ' Any failure in Load shows the message with its stack trace, logs an entry with level
            ' 9 and disposes the form.
            MsgBox("画面の作成に失敗しました" & vbCrLf & ex.Message & vbCrLf & ex.StackTrace, MsgBoxStyle.Critical, Me.Text)
            Info.setProcHistory("受注・出荷業務メニュー", "画面表示処理エラー", 9)
            Me.Dispose()
        End Try
    End Sub

#End Region

#Region "画面終了処理(Closing)"

    ''' <summary>
    ''' 画面終了処理
    ''' </summary>
    ''' <remarks></remarks>
    Protected Overrides Sub OnClosing(ByVal e As System.ComponentModel.CancelEventArgs)
        Try
            'ボタン履歴
            Info.setProcHistory(Me.Text, "サブメニュー終了", 0)

            ' Stops the engine whenever it is running at close time, whether this form or some
            ' other code started it.
            If Not IsNothing(engine) AndAlso engine.engineStatus Then engine.engineStop()

        Catch ex As Exception
            ' Errors here are only shown; they do not set e.Cancel, so the form still closes.
            MsgBox("画面の終了に失敗しました" & vbCrLf & ex.Message & vbCrLf & ex.StackTrace, MsgBoxStyle.Critical, Me.Text)
        End Try

    End Sub

#End Region

#Region "ツールバーボタン押下イベント"

    ''' <summary>
    ''' ツールバーボタン押下処理
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub ctlToolBar_ButtonClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles ctlToolBar.ButtonClick
        ' Every toolbar button closes the form; the clicked button is not checked.
        Me.Close()
    End Sub

#End Region

#Region "コマンドボタン処理"

    ''' <summary>
    ''' Each handler follows one pattern. It creates the child form with the shared Info, shows it
    ''' modally, re-enables this menu and disposes the child after the dialog returns.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Dim oForm As New FrmV7OrderShipList(Info)
        ' Me.Enabled is set back to True after ShowDialog returns, so this menu is usable even if
        ' the child form disabled it.
        oForm.ShowDialog() : Me.Enabled = True
        oForm.Dispose()
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Dim oForm As New FrmV7OrderDataOutput(Info)
        oForm.ShowDialog() : Me.Enabled = True
        oForm.Dispose()
    End Sub

    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        Dim oForm As New FrmV7PackingDataInput(Info)
        oForm.ShowDialog() : Me.Enabled = True
        oForm.Dispose()
    End Sub

    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click
        ' This form can only be opened when Load left Button4 enabled.
        Dim frmSS As New FrmV7ShipTrans(Info)

        frmSS.ShowDialog() : Me.Enabled = True
        frmSS.Dispose()

    End Sub

    Private Sub Button5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button5.Click
        Dim oForm As New FrmV7PrintOutDelvList(Info)

        oForm.ShowDialog() : Me.Enabled = True
        oForm.Dispose()
    End Sub

    Private Sub Button6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button6.Click
        Dim oForm As New FrmV7TradeTelephone(Info)

        oForm.ShowDialog() : Me.Enabled = True
        oForm.Dispose()
        ' Only this handler forces a garbage collection after its child form is disposed.
        GC.Collect()
    End Sub

    Private Sub Button7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button7.Click
        Dim oForm As New FrmV7OrderDataInput(Info)

        oForm.ShowDialog() : Me.Enabled = True
        oForm.Dispose()
    End Sub

    Private Sub Button8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button8.Click
        Dim oForm As New FrmV7PrintOutPackingProof(Info)

        oForm.ShowDialog() : Me.Enabled = True
        oForm.Dispose()
    End Sub

    Private Sub Button9_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button9.Click
        Dim oForm As New FrmV7PrintOutOrderPick(Info)

        oForm.ShowDialog() : Me.Enabled = True
        oForm.Dispose()
    End Sub

    Private Sub Button10_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button10.Click
        Dim oForm As New FrmV7PrintOutPickProof(Info)

        oForm.ShowDialog() : Me.Enabled = True
        oForm.Dispose()
    End Sub

    Private Sub Button11_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button11.Click
        Dim oForm As New FrmV7PrintOutPickList(Info)

        oForm.ShowDialog() : Me.Enabled = True
        oForm.Dispose()
    End Sub

    Private Sub Button12_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button12.Click
        Dim oForm As New FrmV7PickOrderDataOutput(Info)

        oForm.ShowDialog() : Me.Enabled = True
        oForm.Dispose()
    End Sub

    Private Sub Button13_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button13.Click
        Dim oForm As New FrmV7DelvSetting(Info)

        oForm.ShowDialog() : Me.Enabled = True
        oForm.Dispose()
    End Sub

    Private Sub Button18_Click(sender As Object, e As EventArgs) Handles Button18.Click
        Dim oForm As New FrmV7SetDeliverySlipNumberForNewTorleren(Info)
        oForm.ShowDialog() : Me.Enabled = True
        oForm.Dispose()
    End Sub
#End Region

#Region "グループボックス確認"


    ''' <summary>
    ''' Hides each group box directly inside ctlPanel that contains no visible Button. Group boxes
    ''' nested deeper, and controls that are not buttons, are not considered.
    ''' </summary>
    Private Sub GroupBoxCheck()
        Try
            For Each Ctl As Control In ctlPanel.Controls
                If TypeOf Ctl Is GroupBox Then
                    Dim flag As Boolean = False
                    'GroupBox内のボタンすべてが非表示かどうか確認
                    For Each Btn As Control In CType(Ctl, GroupBox).Controls
                        If TypeOf Btn Is Button Then
                            If Btn.Visible Then
                                flag = True
                                ' One visible button is enough to keep the box, so the scan stops
                                ' at the first one found.
                                Exit For
                            End If
                        End If
                    Next
                    If flag = False Then
                        ' Boxes are only ever hidden here, never shown again, so a box hidden by
                        ' an earlier call stays hidden.
                        Ctl.Visible = False
                    End If
                End If
            Next
        Catch ex As Exception
            ' The original exception is replaced by a new one whose message carries the old
            ' message and stack trace; Load's handler then reports it.
            Throw New Exception(ex.Message & vbCrLf & ex.StackTrace)
        End Try
    End Sub
#End Region

#Region "キー制御"

    ''' <summary>
    ''' 画面キー制御プロシージャ
    ''' </summary>
    ''' <param name="msg"></param>
    ''' <param name="keyData"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Protected Overrides Function ProcessCmdKey(ByRef msg As System.Windows.Forms.Message, _
                                               ByVal keyData As System.Windows.Forms.Keys _
                                               ) As Boolean
        Try
            'コントロールのキーイベントをフォーム側で取得しない場合はFalseに指定する
            Me.KeyPreview = False

            Select Case keyData
                ' F4 and F10 are consumed without any action, F12 closes the form, and every other
                ' key goes to the default handling.
                Case Keys.F4
                    Return True
                Case Keys.F10
                    Return True
                Case Keys.F12
                    Me.Close()
                    Return True
                Case Else
                    Return MyBase.ProcessCmdKey(msg, keyData)
            End Select
        Catch ex As Exception
            ' After an error the function ends without a Return, so it yields False and the key is
            ' treated as not handled.
            MsgBox("画面処理に失敗しました" & vbCrLf & ex.Message & vbCrLf & ex.StackTrace, MsgBoxStyle.Critical, Me.Text)
        Finally
            'コントロールのキーイベントをフォーム側で取得する場合はTrueに指定する
            Me.KeyPreview = True
        End Try
    End Function

#End Region

End Class
