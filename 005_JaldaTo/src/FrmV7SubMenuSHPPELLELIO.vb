' Shows a head-office menu of buttons, each opening one order, shipment, pick-list or
' inspection-link screen as a modal dialog. The shared info object from the constructor feeds
' everything else. On load, the chain-specific screen definition is applied to each label, button
' and group box. The send button is then enabled by a user setting, and any group box left with no
' visible button is hidden. The ORDERSHIP database engine is started on load if idle and stopped
' again on closing, and F4, F10 and F12 are intercepted as command keys.
Option Explicit On
Public Class FrmV7SubMenuSHPPELLELIO
    ' ===============================================================================
    '   機能　 ：　本部用　受注/出荷業務メニュー画面（ 集計表 + 大車輪）
    '   備考  ：　表示を制御する
    ' ===============================================================================
#Region " 変数定義 "

    ''' <summary>
    ''' Shared session object passed in by the caller and handed unchanged to every child screen
    ''' opened from here.
    ''' </summary>
    Private Info As IT2ShareInfo.clsShareInfo       '共通領域
    Private scr As IT2ScreenCtl.clsScreenCtl        '画面制御クラス
    Private frm As Object                           '開閉する画面

    Private Const DISPLAY_ID As String = "DISP_FrmV7OrderShipMenuSHPPELLELIO"  ' 画面定義xmlのID
    Private DISPLAY_NAME As String = "IT2V7OrderShipMenu"                       ' 画面(フォーム)名をいれる


    ''' <summary>
    ''' Set only in Load; stays Nothing if the load fails before getEngine or if getEngine returns
    ''' Nothing, and OnClosing checks for that.
    ''' </summary>
    Private engine As IT2DBEngine.clsBaseEngine         ' DBエンジンインスタンス


#End Region

#Region " プロセス "

    '**
    '    コンストラクタ
    '  
    Public Sub New(ByRef prmInfo As IT2ShareInfo.clsShareInfo)
        MyBase.New()
        '共通領域クラスを参照
        Info = prmInfo
        'この呼び出しはデザイナーで必要です。
        InitializeComponent()

        '初期処理（コントロールの初期化などを記述）


        KeyPreview = True
    End Sub

    '** 
    '   標準ボタン(Load)
    '****************************************************************
    '* 機能：画面が最初に読み込まれるときに発生するイベント。        *
    '*       初期表示処理を行う。                                                                              *
    '* 引数：sender         : 起動オブジェクト                       *
    '*       e              : イベント                               *
    '* 戻値：なし                                                    *
    '****************************************************************
    Private Sub FrmV7SubMenuSHPPELLELIO_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Any failure below, including one rethrown from GroupBoxCheck, goes to the Catch, which
        ' reports it and disposes the form.
        Try
            '画面項目の動的変更
            scr = New IT2ScreenCtl.clsScreenCtl(Info.DBECTL, Info.CHAIN_CODE, Info.USER_CODE)

            ' The definition file name is the display ID plus ".xml", resolved under the chain's
            ' own XML directory, so each chain can lay out this menu differently.
            scr.initScreen(System.IO.Path.Combine(Info.DIR_CHAIN_XML, (DISPLAY_ID + ".xml")))   ' 複数チェーンなのでチェーン系XMLのフルパス

            ' Reads the form title only after initScreen has run.
            DISPLAY_NAME = Me.Text                          ' 画面定義からフォーム名を得る
            scr.setSimpleObjectProperty(lblMenu)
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
            scr.setSimpleObjectProperty(Button15)
            scr.setSimpleObjectProperty(Button16)


            ' The group boxes go through the same property step as the buttons before
            ' GroupBoxCheck looks at them.
            scr.setSimpleObjectProperty(GroupBox1)
            scr.setSimpleObjectProperty(GroupBox2)
            scr.setSimpleObjectProperty(GroupBox3)
            scr.setSimpleObjectProperty(GroupBox4)
            scr.setSimpleObjectProperty(GroupBox5)
            scr.setSimpleObjectProperty(GroupBox6)

            '受信済表示
            If Info.USER_SHIPSEND_USED = 1 Then
                ' A setting of exactly 1 disables shipment sending; any other value, such as 0 or
                ' 2, leaves the button enabled.
                Button7.Enabled = False
            Else
                Button7.Enabled = True
            End If

            'GroupBoxの表示チェック
            Call GroupBoxCheck()

            ' Level 0 is used for normal history entries here; the error path below writes level
            ' 9.
            Info.setProcHistory(Me.Text, "サブメニュー表示", 0)

            'DBエンジンインスタンス取得
            engine = Info.DBECTL.getEngine("ORDERSHIP")
            ' A missing engine is tolerated, and an engine already running is left as it is rather
            ' than restarted.
            If Not IsNothing(engine) Then
                If engine.engineStatus = False Then
                    engine.engineStart(True)
                End If
            End If

        Catch ex As Exception
            ' Shows the message and stack trace, logs under a fixed screen title because Me.Text
            ' may not have been set, then disposes the form.
            MsgBox("画面の作成に失敗しました" & vbCrLf & ex.Message & vbCrLf & ex.StackTrace, MsgBoxStyle.Critical, Me.Text)
            Info.setProcHistory("受注・出荷業務メニュー", "画面表示処理エラー", 9)
            Call Dispose()  'リソースを解放する.
        End Try
    End Sub

    '**
    '    画面が閉じられる時に発生するイベント
    '    
    Protected Overrides Sub OnClosing(ByVal e As System.ComponentModel.CancelEventArgs)
        Try
            Info.setProcHistory(Me.Text, "サブメニュー終了", 0)

            ' Stops the engine only when it reports itself running.
            If Not IsNothing(engine) Then
                If engine.engineStatus = True Then
                    engine.engineStop()
                End If
            End If

        Catch ex As Exception
            MsgBox("画面の終了に失敗しました" & vbCrLf & ex.Message & vbCrLf & ex.StackTrace, MsgBoxStyle.Critical, Me.Text)
        End Try

    End Sub

    '**
    ' 閉じるボタン動作
    '
    Private Sub ctlToolBar_ButtonClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles ctlToolBar.ButtonClick
        ' Every toolbar button closes the menu, since the sender button is not checked.
        Me.Close()
    End Sub

    '**
    ' 集計表一覧button押下
    '
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        'SPH取込一覧表示
        Dim frm As New FrmV7PickOrderShipList(Info)
        ' ShowDialog blocks until the child closes; the menu is then re-enabled and the child
        ' disposed, a pattern every button handler here repeats.
        frm.ShowDialog() : Me.Enabled = True
        frm.Dispose()
    End Sub

    '**
    ' 集計表差異一覧button押下
    '
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Dim frm As New FrmV7PickDiffOrderShipList(Info)
        frm.ShowDialog() : Me.Enabled = True
        frm.Dispose()
    End Sub

    '**
    '受注データファイル出力button押下
    '
    Private Sub Button3_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        Dim frm As New FrmV7OrderDataOutput(Info)
        frm.ShowDialog() : Me.Enabled = True
        frm.Dispose()
    End Sub

    '**
    '　集計表受注データファイル出力button押下
    '
    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click
        Dim frm As New FrmV7PickOrderDataOutput(Info)
        frm.ShowDialog() : Me.Enabled = True
        frm.Dispose()
    End Sub

    '**
    ' 検品ｼｽﾃﾑ連携出力button押下
    '
    Private Sub Button5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button5.Click
        '検品システム連携データ出力
        Dim frm As New FrmV7PickPellelioFileOutput(Info, 0)
        ' The second argument selects the link target: 0 here for the inspection system, 1 from
        ' Button15 for the SaaS link, with the same output screen.
        frm.ShowDialog() : Me.Enabled = True
        frm.Dispose()
    End Sub

    '**
    ' 検品ｼｽﾃﾑ連携入力button押下
    '
    Private Sub Button6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button6.Click
        '検品システム連携データ入力
        Dim frm As New FrmV7PickPellelioDataInput(Info, 0)
        ' Same pairing as Button5: 0 here, 1 from Button16, with the same input screen.
        frm.ShowDialog() : Me.Enabled = True
        frm.Dispose()
    End Sub


    '**
    ' 出荷送信ボタン押下
    '
    Private Sub Button7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button7.Click
        '出荷送信
        Dim frm As New FrmV7ShipTrans(Info)
        frm.ShowDialog() : Me.Enabled = True
        Call frm.Dispose()
    End Sub


    '**
    ' 納品リスト出力ボタン押下
    '
    Private Sub Button8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button8.Click
        ' Only chain mode "16001" gets the alternative delivery list screen; every other mode,
        ' including empty, uses the standard one.
        If Info.CHAIN_MODE = "16001" Then
            Dim frm As New FrmV7PrintOutDelvListForAlvofen(Info)
            frm.ShowDialog() : Me.Enabled = True
            frm.Dispose()
        Else
            Dim frm As New FrmV7PrintOutDelvList(Info)
            frm.ShowDialog() : Me.Enabled = True
            frm.Dispose()
        End If

    End Sub

    '***
    ' プルーフリスト出力ボタン押下
    '
    Private Sub Button9_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button9.Click
        Dim frm As New FrmV7PrintOutPickProof(Info)
        frm.ShowDialog() : Me.Enabled = True
        frm.Dispose()
    End Sub

    '****
    ' 集計表リスト出力ボタン押下
    '
    Private Sub Button10_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button10.Click
        '集計表リスト出力 
        Dim frm As New FrmV7PrintOutPickList(Info)
        frm.ShowDialog() : Me.Enabled = True
        frm.Dispose()
    End Sub

    '***
    ' 出荷確定ファイル出力　ボタン押下
    '
    Private Sub Button11_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button11.Click
        '出荷確定ファイルの出力
        Dim frm As New FrmV7ShipmentDataOutput(Info)
        frm.ShowDialog() : Me.Enabled = True
        frm.Dispose()
    End Sub

    '***
    ' 集計表出荷確定出力ボタン押下
    '
    Private Sub Button12_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button12.Click
        '集計表出荷確定出力
        Dim frm As New FrmV7PickShipmentDataOutput(Info)
        frm.ShowDialog() : Me.Enabled = True
        frm.Dispose()
    End Sub

    '****
    ' 大車輪SaaS連携出力ボタン押下
    '
    Private Sub Button15_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button15.Click
        '検品システム連携データ出力
        Dim frm As New FrmV7PickPellelioFileOutput(Info, 1)
        ' Value 1 makes the shared output screen work for the SaaS link instead of the inspection
        ' system.
        frm.ShowDialog() : Me.Enabled = True
        frm.Dispose()
    End Sub

    '***
    ' 大車輪SaaS連携入力ボタン押下
    '
    Private Sub Button16_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button16.Click
        '検品システム連携データ入力
        Dim frm As New FrmV7PickPellelioDataInput(Info, 1)
        ' Value 1 makes the shared input screen work for the SaaS link.
        frm.ShowDialog() : Me.Enabled = True
        frm.Dispose()
    End Sub

    '**
    'GroupBoxの表示チェック処理
    '
    Private Sub GroupBoxCheck()
        Try
            ' Only direct children of ctlPanel are examined; a group box placed elsewhere, or
            ' nested deeper, is never hidden by this check.
            For Each ctl As Control In Me.ctlPanel.Controls
                If TypeOf ctl Is GroupBox Then
                    Dim vis As Boolean = False
                    ' Only Button children count, so a box holding just labels or other controls,
                    ' or nothing at all, ends up hidden.
                    For Each ctlf As Control In DirectCast(ctl, GroupBox).Controls
                        If TypeOf ctlf Is Button Then
                            If ctlf.Visible = True Then
                                vis = True
                                Exit For
                            End If
                        End If
                    Next
                    ' Hides but never re-shows, so a box already hidden stays hidden even if it
                    ' has visible buttons.
                    If vis = False Then ctl.Visible = False
                End If
            Next
        Catch ex As Exception
            ' Rethrows with the stack trace folded into the message so the Load handler's dialog
            ' shows where it failed.
            Throw New Exception(ex.Message & vbCrLf & ex.StackTrace)
        End Try

    End Sub

    '*****************************************************************
    '* 機能：Windowsメッセージ処理にまぎれ込むキーイベント          *
    '*       ファンクションキー対応のため、ここにきたキーイベントは	 *
    '*       コントロールの種類を判断してカーソルキーをTabキーに     *
    '*       置き換えたりします。                 					 *
    '*       ここでtrueを返されるとそのControlのキーイベントは動作せ *
    '*									                             *
    '* 引数：msg       : Windowsメッセージ							 *
    '*	   ：keyData   : キーデータ    				                 *
    '* 戻値：true      : OK                          了   			 *
    '*****************************************************************
    Protected Overrides Function ProcessCmdKey(ByRef msg As System.Windows.Forms.Message, ByVal keyData As System.Windows.Forms.Keys) As Boolean
        Try
            ' Turns key preview off while the key is being handled and back on in Finally, which
            ' also runs on every Return below.
            KeyPreview = False

            ' 押されたキーがファンクションキーかどうかチェック
            Select Case keyData
                Case Keys.F4
                    ' Returning True marks F4 as handled, so no control receives it.
                    Return True    '表示制御なのでTrue（キーイベントがキャンセル）

                Case Keys.F10
                    Return True

                Case Keys.F12
                    ' F12 closes the form, which runs OnClosing and stops the engine, then the key
                    ' is consumed.
                    Me.Close()
                    Return True

            End Select
            'リターンなので以降の処理は動作せず。
            Return MyBase.ProcessCmdKey(msg, keyData)

        Catch ex As Exception
            MsgBox("画面処理に失敗しました" & vbCrLf & ex.Message & vbCrLf & ex.StackTrace, MsgBoxStyle.Critical, Me.Text)
            ' False reports the key as not handled after the error has been shown.
            Return False
        Finally
            KeyPreview = True
        End Try



    End Function

#End Region

End Class
