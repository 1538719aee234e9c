' Shows a sub-menu of buttons that each open another screen as a modal dialog, passing along the
' shared Info object the form receives in its constructor. On load, the form builds a
' screen-control helper from Info and a chain-specific XML file and applies it to the menu label,
' buttons and group boxes. It then shows or hides the picking group from a chain setting, hides
' any group left with no visible button, and starts the "ORDERSHIP" engine if it is not already
' running. On closing, it logs the exit and stops that engine if it is running. The form also
' intercepts F4, F10 and F12 itself.
Imports IT2ShareInfo.clsShareInfo
Imports IT2DBEngine
Imports IT2ScreenCtl.clsScreenCtl

Public Class FrmV7SubMenuSHIGENBARYOKU

#Region "privateフィールド"
    ''' <summary>
    ''' プロパティフィールド
    ''' </summary>
    Private Info As IT2ShareInfo.clsShareInfo
    ''' <summary>
    ''' 画面コントロール
    ''' </summary>
    Private scr As IT2ScreenCtl.clsScreenCtl
    ''' <summary>
    ''' 親フォーム
    ''' </summary>
    Private frm As Object
    ' 画面ID
    Private Const DISPLAY_ID As String = "DISP_FrmV7OrderShipMenuSHIGENBARYOKU"
    ''' <summary>
    ''' Starts with a fixed value, but Load replaces it with the form's caption before anything else
    ''' reads it.
    ''' </summary>
    Private DISPLAY_NAME As String = "IT2V7SubMenuSHIGENBARYOKU"
    ''' <summary>
    ''' エンジン
    ''' </summary>
    Private engine As IT2DBEngine.clsBaseEngine
#End Region

#Region " Windows フォーム デザイナで生成されたコード "

    ''' <summary>
    ''' Info is stored before InitializeComponent, so it is already set when Load builds the screen
    ''' helper from it.
    ''' </summary>
    Public Sub New(ByRef prmInfo As IT2ShareInfo.clsShareInfo)
        MyBase.New()

        Info = prmInfo
        ' この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()
        ' Windows フォーム デザイナで InitializeComponent() 呼び出しの後に初期化を追加します。

        'KeyPreview(Ctrl+Z 無効化処理)
        KeyPreview = True

    End Sub

#End Region

#Region "イベント定義"

#Region "フォームロード"

    ''' <summary>
    ''' フォームロード
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub FrmV7SubMenuSHIPELLELIO_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' Any failure in the setup below ends in the Catch, which disposes the form instead of
        ' leaving a half-built menu open.
        Try
            'コントロール設定用クラスの作成
            scr = New IT2ScreenCtl.clsScreenCtl(Info.DBECTL, Info.CHAIN_CODE, Info.USER_CODE)
            'コントロール設定用クラスの初期化
            scr.initScreen(System.IO.Path.Combine(Info.DIR_CHAIN_XML, "DISP_FrmV7OrderShipMenuSHIGENBARYOKU.xml"))
            ' The rest of Load uses this caption both as the logging name and as the message box
            ' title.
            DISPLAY_NAME = Me.Text
            'ヘッダー部項目設定
            scr.setSimpleObjectProperty(lblMenu)
            ' These calls run before GroupBoxCheck, so the button visibility that check sees is
            ' whatever these calls leave behind.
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
            scr.setSimpleObjectProperty(GroupBox1)
            scr.setSimpleObjectProperty(GroupBox3)
            scr.setSimpleObjectProperty(GroupBox4)
            scr.setSimpleObjectProperty(GroupBox5)
            scr.setSimpleObjectProperty(GroupBox6)
            scr.setSimpleObjectProperty(GroupBox7)
            scr.setSimpleObjectProperty(GroupBox8)
            scr.setSimpleObjectProperty(GroupBox9)

            'メニューの有効無効
            If Info.CHAIN_PICKING_USED = 2 Then
                'ピッキング自動処理を行っていた場合、ピッキング処理を表示
                GroupBox8.Visible = True
                GroupBox8.Enabled = True
            Else
                'ピッキング自動処理を行っていない場合、ピッキング処理を非表示
                GroupBox8.Visible = False
                GroupBox8.Enabled = False
            End If

            '空ボタンのグループボックス非表示
            GroupBoxCheck()
            ' The third argument is 0 for normal open and close entries and 9 for the error entry
            ' in the Catch.
            Info.setProcHistory(Me.Text, "サブメニュー表示", 0)
            ' エンジンスタート
            Me.engine = Info.DBECTL.getEngine("ORDERSHIP")
            ' A missing engine is skipped silently. Start is requested only when engineStatus
            ' reports it is not running, so an engine that is already running is not started
            ' twice.
            If IsNothing(engine) = False Then
                If engine.engineStatus() = False Then
                    engine.engineStart(True)
                End If
            End If

        Catch ex As Exception
            ' The stack trace is included in the message. Errors rethrown from GroupBoxCheck carry
            ' their own trace text inside ex.Message.
            MsgBox("画面の作成に失敗しました" & vbCrLf & ex.Message & vbCrLf & ex.StackTrace, MsgBoxStyle.Critical, Me.Text)
            ' The error is logged under a fixed menu name rather than Me.Text, because the caption
            ' assignment above may not have run yet.
            Info.setProcHistory("受注・出荷業務メニュー", "画面表示処理エラー", 9)
            'exitするとき
            MyBase.Dispose()
            ' Returns right after Dispose, so no further setup touches the disposed form.
            Return
        End Try

    End Sub

#End Region

#Region "フォームクローズ処理"

    ''' <summary>
    ''' フォームクローズ処理
    ''' </summary>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Protected Overrides Sub OnClosing(ByVal e As System.ComponentModel.CancelEventArgs)

        Try
            ' The exit is logged before the engine is stopped. If the stop throws, the log entry
            ' has already been written.
            Info.setProcHistory(Me.Text, "サブメニュー終了", 0)
            ' Mirrors the start in Load: the engine is stopped only when it exists and
            ' engineStatus reports it is running.
            If IsNothing(engine) = False Then
                If engine.engineStatus() = True Then
                    engine.engineStop()
                End If
            End If

        Catch ex As Exception
            ' The exception is only reported. e.Cancel is never set, so the close still goes
            ' ahead.
            MsgBox("画面の終了に失敗しました" & vbCrLf & ex.Message & vbCrLf & ex.StackTrace, MsgBoxStyle.Critical, Me.Text)
        End Try

    End Sub

#End Region

#Region "ツールバークリック処理"

    ''' <summary>
    ''' ツールバークリック処理
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub ctlToolBar_ButtonClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles ctlToolBar.ButtonClick
        ' e.Button is not examined, so a click on any toolbar button closes the form.
        Me.Close()
    End Sub
#End Region

#Region "ボタンクリック処理"

    ''' <summary>
    ''' 受注一覧
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub Button1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button1.Click

        ' ShowDialog blocks until the child form closes. This form is then re-enabled, and the
        ' child is disposed explicitly, because a form shown with ShowDialog is not disposed when
        ' it closes.
        Dim frm As New FrmV7OrderShipList(Info)

        frm.ShowDialog() : Me.Enabled = True
        frm.Dispose()
    End Sub

    ''' <summary>
    ''' 受注データファイル出力
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub Button2_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Button2.Click

        Dim frm As New FrmV7OrderDataOutput(Info)

        frm.ShowDialog() : Me.Enabled = True
        frm.Dispose()
    End Sub


    ''' <summary>
    ''' 現場力ファイル出力
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub Button5_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Button5.Click

        ' Same modal pattern as Button1: Info is handed on, so the child works with the same
        ' shared context as this menu.
        Dim frm As New FrmV7GenbaryokuFileOutput(Info)
        frm.ShowDialog() : Me.Enabled = True
        frm.Dispose()

    End Sub

    ''' <summary>
    ''' 現場力データ入力
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub Button6_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Button6.Click

        Dim frm As New FrmV7GenbaryokuDataInput(Info)
        frm.ShowDialog() : Me.Enabled = True
        frm.Dispose()

    End Sub

    ''' <summary>
    ''' 出荷梱包送信
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub Button7_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Button7.Click

        ' The child runs while the ORDERSHIP engine started in Load is still running; it is only
        ' stopped when this menu closes.
        Dim frm As New FrmV7ShipTrans(Info)
        frm.ShowDialog() : Me.Enabled = True
        frm.Dispose()

    End Sub

    ''' <summary>
    ''' 納品リスト出力
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub Button8_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Button8.Click

        Dim frm As New FrmV7PrintOutDelvList(Info)
        frm.ShowDialog() : Me.Enabled = True
        frm.Dispose()

    End Sub

    ''' <summary>
    ''' 電話入力
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub Button3_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Button3.Click

        ' As with the other buttons, the next line runs only after the dialog has been closed.
        Dim frm As New FrmV7TradeTelephone(Info)

        frm.ShowDialog() : Me.Enabled = True
        frm.Dispose()

    End Sub

    ''' <summary>
    ''' 受注データファイル入力
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub Button4_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Button4.Click

        Dim frm As New FrmV7OrderDataInput(Info)
        frm.ShowDialog() : Me.Enabled = True
        frm.Dispose()

    End Sub

    ''' <summary>
    ''' プルーフ印刷
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub Button9_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Button9.Click

        ' Each click creates a new child form, so no state carries over between two openings of
        ' the same screen.
        Dim frm As New FrmV7PrintOutPackingProof(Info)
        frm.ShowDialog() : Me.Enabled = True
        frm.Dispose()
    End Sub

    ''' <summary>
    ''' ピッキングプルーフ
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub Button10_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Button10.Click
        Dim frm As New FrmV7PrintOutPickProof(Info)
        frm.ShowDialog() : Me.Enabled = True
        frm.Dispose()

    End Sub

    ''' <summary>
    ''' 集計表リスト出力
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub Button11_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Button11.Click
        ' Dispose releases the dialog's resources as soon as the dialog returns, rather than
        ' waiting for garbage collection.
        Dim frm As New FrmV7PrintOutPickList(Info)
        frm.ShowDialog() : Me.Enabled = True
        frm.Dispose()
    End Sub

    ''' <summary>
    ''' 集計表受注出力
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub Button12_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Button12.Click
        Dim frm As New FrmV7PickOrderDataOutput(Info)
        frm.ShowDialog() : Me.Enabled = True
        frm.Dispose()
    End Sub

    ''' <summary>
    ''' 納品先一括変更
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub Button13_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button13.Click
        ' Same open, re-enable and dispose sequence as every other button on this menu.
        Dim frm As New FrmV7DelvSetting(Info)
        frm.ShowDialog() : Me.Enabled = True
        frm.Dispose()
    End Sub
#End Region

#End Region

#Region "メソッド"

#Region "ボタングループのチェック"
    ''' <summary>
    ''' ボタングループのグループボックスにボタンがなかったらグループボックスを表示しない。
    ''' </summary>
    ''' <remarks>ボタングループのグループボックスにボタンがなかったらグループボックスを表示しない。</remarks>
    Private Sub GroupBoxCheck()
        Try
            ' Only direct children of ctlPanel are checked, so a group box nested inside another
            ' container is not visited.
            For Each ctl As Control In ctlPanel.Controls
                If TypeOf ctl Is GroupBox Then
                    Dim p As Boolean = False

                    ' Only buttons placed directly in the group count. Labels and other control
                    ' types are ignored.
                    For Each btn As Control In DirectCast(ctl, GroupBox).Controls
                        If TypeOf btn Is Button Then

                            ' The first visible button is enough to keep the group, so the scan of
                            ' that group stops there.
                            If btn.Visible = True Then
                                p = True
                                Exit For
                            End If
                        End If
                    Next

                    ' Groups are only ever hidden here, never shown. For example, a group whose
                    ' buttons are all invisible becomes hidden, while a group with one visible
                    ' button keeps its current state.
                    If p = False Then
                        ctl.Visible = False
                    End If
                End If
            Next
        Catch ex As Exception
            ' Message and stack trace are folded into a new exception. Load's Catch then shows
            ' this text and disposes the form.
            Throw New Exception(ex.Message & vbCrLf & ex.StackTrace)
        End Try

    End Sub
#End Region

#Region "プロセス キーコマンド処理"
    ''' <summary>
    ''' プロセス キーコマンド処理
    ''' </summary>
    ''' <param name="msg"></param>
    ''' <param name="keyData"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Protected Overrides Function ProcessCmdKey(ByRef msg As System.Windows.Forms.Message, _
                                               ByVal keyData As System.Windows.Forms.Keys) As Boolean
        Try
            '強制的にCtrl+Z無効処理を行う
            KeyPreview = False
            ' Only exact key values match. For example, Shift+F12 is Keys.F12 Or Keys.Shift, so it
            ' does not equal Keys.F12 and falls through to Case Else.
            Select Case keyData
                Case Keys.F4       '消去
                    ' Returning True marks F4 as handled, so it is not passed on to the focused
                    ' control.
                    Return True
                Case Keys.F10      '新規行挿入
                    Return True
                Case Keys.F12      '閉じる
                    '閉じる
                    Me.Close()
                    ' True is returned even after Close, so F12 does not reach any other handler.
                    Return True
                Case Else
                    ' Every other key, including combinations with modifier keys, gets the normal
                    ' base handling and its result.
                    Return MyBase.ProcessCmdKey(msg, keyData)
            End Select
        Catch ex As Exception
            ' After the message the function returns without a value, which is False in Visual
            ' Basic.
            MsgBox("画面処理に失敗しました" & vbCrLf & ex.Message & vbCrLf & ex.StackTrace, _
                   MsgBoxStyle.Critical, Me.Text)
        Finally
            'KeyPreview初期化
            KeyPreview = True
        End Try
    End Function
#End Region

#End Region

End Class
