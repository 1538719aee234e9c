' A submenu form for order and shipping work, driven by the shared info object passed to its
' constructor. Load builds a screen controller from a chain-specific XML layout and applies it to
' the label, buttons and group boxes. It then sets Button6's state from a usage flag, hides empty
' group boxes, logs history and starts the ORDERSHIP engine if it is stopped. Each of the nine
' buttons opens one child form modally with the same shared info and then disposes it. Closing
' logs history and stops the engine if it is running, and F12 closes while F4 and F10 are
' swallowed.
Option Explicit On

Imports IT2DBEngine
Imports IT2ShareInfo
Imports IT2ScreenCtl

Imports System.IO

Partial Public Class FrmV7SubMenuSHP

    ''' <summary>
    ''' Shared context from the caller. It supplies the DB control, chain and user codes, the XML
    ''' directory, the ship-send flag and history logging, and the same reference is handed
    ''' unchanged to every child form.
    ''' </summary>
    Private Info As clsShareInfo
    ''' <summary>
    ''' Created in Load and used only there, to read the layout XML and apply it to each control.
    ''' </summary>
    Private scr As clsScreenCtl
    Private frm As Object                                               '表示画面縁
    ''' <summary>
    ''' Combined with the chain XML directory to give the layout file, for example
    ''' DIR_CHAIN_XML\DISP_FrmV7OrderShipMenuSHP.xml.
    ''' </summary>
    Private Const DISPLAY_ID As String = "DISP_FrmV7OrderShipMenuSHP"    '表示画面ID
    ''' <summary>
    ''' The initial text is replaced by the form's Text once initScreen has run in Load.
    ''' </summary>
    Private DISPLAY_NAME As String = "IT2V7OrderShipMenu"               '表示画面名称

    'エンジン用の変数を定義
    Private engine As clsBaseEngine

    ''' <summary>
    ''' The parameter is ByRef, but only the reference is stored, so the caller's variable is never
    ''' reassigned here.
    ''' </summary>
    Public Sub New(ByRef prmInfo As IT2ShareInfo.clsShareInfo)
        MyBase.New()

        ' Info is assigned before InitializeComponent, so it is already set by the time Load runs.
        Info = prmInfo

        'Windows フォーム デザイナーで必要です。
        InitializeComponent()

        '各コントロールMDIイベント親に
        KeyPreview = True

    End Sub

    '------------------------------ Form Special Method  ------------------------------

    ''' <summary>
    ''' 画面の初期化処理
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub FrmV7SubMenuSHP_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Any failure in the steps below shows the error, logs it and closes the form, so the menu
        ' is never left half-initialised.
        Try
            '-- 画面操作クラスのインスタンス作成
            scr = New IT2ScreenCtl.clsScreenCtl(Info.DBECTL, Info.CHAIN_CODE, Info.USER_CODE)
            ' initScreen is called first, before any setSimpleObjectProperty call uses the
            ' controller on a control.
            scr.initScreen(Path.Combine(Info.DIR_CHAIN_XML, _
                                        DISPLAY_ID & ".xml"))  '-- 画面の初期化処理
            DISPLAY_NAME = Me.Text      '-- 表示画面名称

            '-- 画面内すべてのボタンの初期化処理
            scr.setSimpleObjectProperty(lblMenu)
            ' Every button and group box goes through the controller, so its properties come from
            ' the XML. GroupBoxCheck later reads each button's Visible value after this step.
            scr.setSimpleObjectProperty(Button1)
            scr.setSimpleObjectProperty(Button2)
            scr.setSimpleObjectProperty(Button3)
            scr.setSimpleObjectProperty(Button4)
            scr.setSimpleObjectProperty(Button5)
            scr.setSimpleObjectProperty(Button6)
            scr.setSimpleObjectProperty(Button7)
            scr.setSimpleObjectProperty(Button8)
            scr.setSimpleObjectProperty(Button9)
            scr.setSimpleObjectProperty(GroupBox1)
            scr.setSimpleObjectProperty(GroupBox2)
            scr.setSimpleObjectProperty(GroupBox3)
            scr.setSimpleObjectProperty(GroupBox4)
            scr.setSimpleObjectProperty(GroupBox6)

            '出荷送信が利用されているか判定して、ボタンを無効にする
            If Info.USER_SHIPSEND_USED = 1 Then
                Button6.Enabled = False
            Else
                Button6.Enabled = True
            End If

            'グループボックス内に有効なボタンがなければグループボックスを非表示
            Call GroupBoxCheck()

            '履歴の書き込み
            Info.setProcHistory(Me.Text, "サブメニュー表示", 0)

            'エンジンのインスタンスかと状態チェック
            engine = Info.DBECTL.getEngine("ORDERSHIP")
            ' If getEngine returns Nothing, nothing is started here and OnClosing skips the stop
            ' as well. engineStart(True) is called only when the engine reports it is not running.
            If Not IsNothing(engine) Then
                If engine.engineStatus = False Then
                    engine.engineStart(True)
                End If
            End If

        Catch ee As Exception
            ' On failure the form is closed, and the history is written with level 9 under a
            ' fixed name instead of the normal level 0.
            MsgBox("画面の作成に失敗しました" & vbCrLf & ee.Message & vbCrLf & ee.StackTrace, _
                     MsgBoxStyle.Critical, Me.Text)
            Info.setProcHistory("受注・出荷業務メニュー", "画面表示処理エラー", 9)
            ' Close is posted through BeginInvoke, so it runs after the Load handler has returned
            ' rather than inside it.
            Me.BeginInvoke(New MethodInvoker(AddressOf Me.Close))
        End Try
    End Sub


    ''' <summary>
    ''' 画面終了時の処理
    ''' </summary>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Protected Overrides Sub OnClosing(ByVal e As System.ComponentModel.CancelEventArgs)
        ' Errors here are only shown. e.Cancel is never set, so a failed history write or engine
        ' stop does not keep the form open.
        Try
            Info.setProcHistory(Me.Text, "サブメニュー終了", 0)
            If Not IsNothing(engine) Then
                ' The engine is stopped only when it reports running. A Nothing engine or one
                ' already stopped is left alone.
                If engine.engineStatus Then
                    engine.engineStop()
                End If
            End If
        Catch ex As Exception
            MsgBox("画面の終了に失敗しました" & vbCrLf & _
                    ex.Message & vbCrLf & ex.StackTrace, _
                    MsgBoxStyle.Critical, Me.Text)
        End Try
    End Sub

    ''' <summary>
    ''' 終了ボタン押下時の処理
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub ctlToolBar_ButtonClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles ctlToolBar.ButtonClick
        ' Any toolbar button closes the form, which goes through OnClosing and its history and
        ' engine handling.
        Me.Close()
    End Sub

#Region " クリックイベント処理 "

    ''' <summary>
    ''' 集計表一覧ボタンを押下した時
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click

        Dim _FrmV7PickOrderShipList As FrmV7PickOrderShipList
        _FrmV7PickOrderShipList = New FrmV7PickOrderShipList(Info)
        ' ShowDialog blocks until the child closes. The menu is then re-enabled whatever state it
        ' was in while the child was open.
        _FrmV7PickOrderShipList.ShowDialog() : Me.Enabled = True
        ' A form shown with ShowDialog is not disposed when it closes, so it is released here.
        _FrmV7PickOrderShipList.Dispose()
    End Sub

    ''' <summary>
    ''' 集計表差異一覧ボタンを押下した時
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click

        Dim _FrmV7PickDiffOrderShipList As FrmV7PickDiffOrderShipList
        _FrmV7PickDiffOrderShipList = New FrmV7PickDiffOrderShipList(Info)
        ' Same modal pattern as Button1: show, re-enable the menu, then dispose.
        _FrmV7PickDiffOrderShipList.ShowDialog() : Me.Enabled = True
        _FrmV7PickDiffOrderShipList.Dispose()
    End Sub

    ''' <summary>
    ''' 受注データファイル出力ボタンを押下した時
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub Button3_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click

        Dim _FrmV7OrderDataOutput As FrmV7OrderDataOutput
        _FrmV7OrderDataOutput = New FrmV7OrderDataOutput(Info)
        _FrmV7OrderDataOutput.ShowDialog() : Me.Enabled = True
        _FrmV7OrderDataOutput.Dispose()
    End Sub

    ''' <summary>
    ''' 集計表受注データファイル出力ボタンを押下した時
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click

        Dim _FrmV7PickOrderDataOutput As FrmV7PickOrderDataOutput
        _FrmV7PickOrderDataOutput = New FrmV7PickOrderDataOutput(Info)
        _FrmV7PickOrderDataOutput.ShowDialog() : Me.Enabled = True
        _FrmV7PickOrderDataOutput.Dispose()
    End Sub

    ''' <summary>
    ''' 集計表出荷梱包確定ファイル入力ボタンを押下した時
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub Button5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button5.Click

        Dim _FrmV7PackingDataInput As FrmV7PackingDataInput
        _FrmV7PackingDataInput = New FrmV7PackingDataInput(Info)
        _FrmV7PackingDataInput.ShowDialog() : Me.Enabled = True
        _FrmV7PackingDataInput.Dispose()
    End Sub

    ''' <summary>
    ''' 出荷送信ボタンを押下した時
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub Button6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button6.Click

        Dim _FrmV7ShipTrans As FrmV7ShipTrans
        _FrmV7ShipTrans = New FrmV7ShipTrans(Info)
        ' This handler can only fire while Button6 is enabled, which means USER_SHIPSEND_USED was
        ' not 1 at load.
        _FrmV7ShipTrans.ShowDialog() : Me.Enabled = True
        _FrmV7ShipTrans.Dispose()
    End Sub

    ''' <summary>
    ''' 納品リスト出力ボタンを押下した時
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub Button7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button7.Click

        Dim _FrmV7PrintOutDelvList As FrmV7PrintOutDelvList
        _FrmV7PrintOutDelvList = New FrmV7PrintOutDelvList(Info)
        _FrmV7PrintOutDelvList.ShowDialog() : Me.Enabled = True
        _FrmV7PrintOutDelvList.Dispose()
    End Sub

    ''' <summary>
    ''' プルーフリスト出力ボタンを押下した時
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub Button8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button8.Click

        Dim _FrmV7PrintOutPickProof As FrmV7PrintOutPickProof
        _FrmV7PrintOutPickProof = New FrmV7PrintOutPickProof(Info)
        _FrmV7PrintOutPickProof.ShowDialog() : Me.Enabled = True
        _FrmV7PrintOutPickProof.Dispose()
    End Sub

    ''' <summary>
    ''' 集計表リスト出力ボタンを押下した時
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub Button9_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button9.Click

        Dim _FrmV7PrintOutPickList As FrmV7PrintOutPickList
        _FrmV7PrintOutPickList = New FrmV7PrintOutPickList(Info)
        _FrmV7PrintOutPickList.ShowDialog() : Me.Enabled = True
        ' Same show, re-enable and dispose sequence as the other eight buttons.
        _FrmV7PrintOutPickList.Dispose()
    End Sub

#End Region

    ''' <summary>
    ''' グループボックス内に有効なボタンがあるか判定
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub GroupBoxCheck()
        Try
            Dim btnDisplayFlg As Boolean = False

            ' Only direct children of ctlPanel are examined. A group box placed elsewhere, or
            ' nested inside another group box, is never checked.
            For Each _cntrl As Control In Me.ctlPanel.Controls
                If TypeOf _cntrl Is GroupBox Then
                    ' The flag is reset for each group box, so one box's visible button cannot
                    ' keep a later empty box shown.
                    btnDisplayFlg = False

                    For Each _ctrl As Control In DirectCast(_cntrl, GroupBox).Controls
                        If TypeOf _ctrl Is Button Then
                            ' Only Button children count, and only their Visible value. If a box
                            ' holds Button3 and Button4 and both are invisible, the flag stays
                            ' False and the box is hidden. If one is visible, the loop exits early
                            ' and the box stays.
                            If _ctrl.Visible = True Then
                                btnDisplayFlg = True
                                Exit For
                            End If
                        End If
                    Next _ctrl

                    If btnDisplayFlg = False Then
                        _cntrl.Visible = False
                    End If
                End If
            Next _cntrl

        Catch ex As Exception
            ' The error is rethrown with its stack trace in the message, and Load's Catch shows it
            ' and closes the form.
            Throw New Exception(ex.Message & ControlChars.CrLf & ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' ファンクションキー操作
    ''' </summary>
    ''' <param name="msg"></param>
    ''' <param name="keyData"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Protected Overrides Function ProcessCmdKey(ByRef msg As Message, ByVal keyData As Keys) As Boolean
        Try
            ' KeyPreview is turned off while the key is handled, and the Finally block turns it
            ' back on after every path, including each Return.
            KeyPreview = False

            Select Case keyData
                ' Returning True consumes F4 with no action. Alt+F4 arrives as Keys.F4 Or
                ' Keys.Alt, so it does not match this case and reaches the base handler.
                Case Keys.F4 '閉じる(F4)
                    Return True

                Case Keys.F10 'ヘルプ(F10)
                    ' F10 is consumed here, so nothing else receives the key.
                    Return True

                Case Keys.F12 '閉じる(F12)
                    ' Closing here goes through OnClosing, the same way as the toolbar button.
                    Me.Close()
                    Return True

                Case Else

                    ' Every other key, including modified F-keys, gets the standard form handling.
                    Return MyBase.ProcessCmdKey(msg, keyData)
            End Select

        Catch ex As Exception
            MsgBox("画面処理に失敗しました" & vbCrLf & ex.Message & vbCrLf & ex.StackTrace, _
                 MsgBoxStyle.Critical, Me.Text)
        Finally
            KeyPreview = True
        End Try
    End Function

End Class
