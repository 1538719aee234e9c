' A sub-menu form that opens a set of modal task forms, all sharing one clsShareInfo instance. On
' load it builds a screen-control object from a chain-specific XML file and applies its settings
' to the label, the sixteen buttons and the seven group boxes. It then hides GroupBox7 unless the
' chain picking setting is 2, and hides any panel group box with no visible button. It logs the
' opening and closing of the form to the process history, starts the "ORDERSHIP" engine on load if
' it is not already running, and stops it on closing if it is running.
Option Explicit On

Imports Microsoft.VisualBasic
Imports System
Imports System.Windows.Forms

Imports IT2ShareInfo
Imports IT2ScreenCtl
Imports IT2ShareInfo.clsShareInfo
Imports IT2ScreenCtl.clsScreenCtl
Imports IT2CommonLib.clsCommon

Public Class FrmV7SubMenuNPA
	'メニュー画面クラス FrmMenuV7から表示

	Private Info As clsShareInfo						'共有情報クラス
	''' <summary>
	''' Created in the Load handler, so it is Nothing until the form loads; initScreen must run on
	''' it before any setSimpleObjectProperty call.
	''' </summary>
	Private scr As clsScreenCtl						'共通画面制御クラス
	Private frm As Object
	Private Const DISPLAY_ID As String = "DISP_FrmV7OrderShipMenuNPA"	'画面制御ファイル名(.xmlをつけると画面制御ファイル名)
	''' <summary>
	''' Overwritten with Me.Text during Load, so this initial value remains only if Load fails
	''' before that step.
	''' </summary>
	Private DISPLAY_NAME As String = "IT2V7OrderShipMenu"				'画面名称(メニュー画面に表示する名称)

	''' <summary>
	''' Stays Nothing if Load fails early or getEngine returns nothing; both start and stop check
	''' for Nothing first.
	''' </summary>
	Private engine As IT2DBEngine.clsBaseEngine			' エンジン

	'------------------------------------------------------------------------------
	' Form生成時処理
	'------------------------------------------------------------------------------
	Public Sub New(ByRef prmInfo As clsShareInfo)

		' Stores the caller's shared object; every child form opened from this menu receives this
		' same reference.
		Info = prmInfo							'システム情報クラス

		'この呼び出しは Windows フォーム デザイナーで必要です。
		InitializeComponent()

		'KeyPreviewをTrueにしておく
		Me.KeyPreview = True

	End Sub

    ''' <summary>
    ''' The order matters: scr must be built and read its XML before any control properties are
    ''' applied, and GroupBoxCheck must run after all buttons have their visibility set.
    ''' </summary>
    Private Sub FrmV7SubMenuNPA_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            '------------------------------------------------------
            ' 共通項目設定
            '------------------------------------------------------
            '共通画面制御クラス
            scr = New clsScreenCtl(Info.DBECTL, Info.CHAIN_CODE, Info.USER_CODE)
            'XMLファイルを読む
            scr.initScreen(System.IO.Path.Combine(Info.DIR_CHAIN_XML, DISPLAY_ID & ".xml"))

            '画面名称(メニュー画面一覧に表示する文字列)を保持(V7タイトルバーに出す)
            DISPLAY_NAME = Me.Text

            'コントロールの表示制御
            scr.setSimpleObjectProperty(lblMenu)

            ' The XML settings can hide individual buttons; GroupBoxCheck reads the resulting
            ' Visible values to decide which group boxes stay shown.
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

            scr.setSimpleObjectProperty(GroupBox1)
            scr.setSimpleObjectProperty(GroupBox2)
            scr.setSimpleObjectProperty(GroupBox3)
            scr.setSimpleObjectProperty(GroupBox4)
            scr.setSimpleObjectProperty(GroupBox5)
            scr.setSimpleObjectProperty(GroupBox6)
            scr.setSimpleObjectProperty(GroupBox7)
            ' Overrides whatever the XML set for GroupBox7: a value of 2 shows and enables it, and
            ' any other value hides and disables it. Even when shown here, GroupBoxCheck can still
            ' hide it if none of its buttons is visible.
            If Info.CHAIN_PICKING_USED = 2 Then
                GroupBox7.Visible = True
                GroupBox7.Enabled = True
            Else
                GroupBox7.Visible = False
                GroupBox7.Enabled = False
            End If
            '空のグループボックスならば非表示にする
            GroupBoxCheck()

            ' Logged at level 0; the error path below uses level 9.
            Info.setProcHistory(Me.Text, "サブメニュー表示", 0)

            '基幹系ＤＢエンジン取得
            engine = Info.DBECTL.getEngine("ORDERSHIP")
            ' The engine is started only when it is not already running, so a running engine is
            ' left untouched.
            If IsNothing(engine) = False Then
                If engine.engineStatus() = False Then
                    engine.engineStart(True)
                End If
            End If

        Catch ex As Exception
            ' Any failure during setup reports the error, logs it with level 9 under a fixed
            ' title, and then closes the form.
            MsgBox("画面の作成に失敗しました" & vbCrLf & ex.Message & vbCrLf & ex.StackTrace, MsgBoxStyle.Critical, Me.Text)
            Info.setProcHistory("受注・出荷業務メニュー", "画面表示処理エラー", 9)
            ' BeginInvoke queues Close to run after the Load handler returns. OnClosing then runs
            ' and stops the engine if it was started.
            Me.BeginInvoke(New MethodInvoker(AddressOf Me.Close))
        End Try
    End Sub

    ''------------------------------------------------------------------------------
    '' Form閉処理
    ''------------------------------------------------------------------------------
    Protected Overrides Sub OnClosing(ByVal e As System.ComponentModel.CancelEventArgs)
        Try
            Info.setProcHistory(Me.Text, "サブメニュー終了", 0)

            '基幹系　ＤＢエンジン停止
            If IsNothing(engine) = False Then
                ' Mirrors the start check in Load: a missing or already stopped engine is skipped.
                If engine.engineStatus() = True Then
                    engine.engineStop()
                End If
            End If

        Catch ex As Exception
            MsgBox("画面の終了に失敗しました" & vbCrLf & ex.Message & vbCrLf & ex.StackTrace, MsgBoxStyle.Critical, Me.Text)
        End Try

    End Sub

    ''' <summary>
    ''' Any toolbar button closes the form, whichever button was clicked.
    ''' </summary>
    Private Sub ctlToolBar_ButtonClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles ctlToolBar.ButtonClick
        Me.Close()
    End Sub

	''' <summary>
	''' ShowDialog blocks until the child closes. Me.Enabled is then set back to True, and the child
	''' is disposed explicitly, because a form shown with ShowDialog is not disposed when it closes.
	''' Every button handler below follows this same pattern.
	''' </summary>
	Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
		Dim obj As New FrmV7OrderShipList(Info)
		obj.ShowDialog() : Me.Enabled = True
		obj.Dispose()


	End Sub

	Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
		Dim obj As New FrmV7OrderDataOutput(Info)
		obj.ShowDialog() : Me.Enabled = True
		obj.Dispose()

	End Sub

	Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
		Dim obj As New FrmV7TradeCorrect(Info)
		obj.ShowDialog() : Me.Enabled = True
		obj.Dispose()
	End Sub

	Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click
        Dim obj As New FrmV7TradeGoodsCorrect(Info)
		obj.ShowDialog() : Me.Enabled = True
		obj.Dispose()

	End Sub

	Private Sub Button5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button5.Click
		Dim obj As New FrmV7ShipmentDataInput(Info)
		obj.ShowDialog() : Me.Enabled = True
		obj.Dispose()


	End Sub

	Private Sub Button6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button6.Click
		Dim obj As New FrmV7PrintOutOrderPick(Info)
		obj.ShowDialog() : Me.Enabled = True
		obj.Dispose()
	End Sub

	Private Sub Button7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button7.Click
		Dim obj As New FrmV7ShipmentFixation(Info)
		obj.ShowDialog() : Me.Enabled = True
		obj.Dispose()
	End Sub

	Private Sub Button8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button8.Click
        ' Same open, re-enable and dispose sequence as Button1, with a different target form.
        Dim obj As New FrmV7NonPackShipTrans(Info)
		obj.ShowDialog() : Me.Enabled = True
		obj.Dispose()
	End Sub

	Private Sub Button9_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button9.Click
        Dim obj As New FrmV7PrintOutDelvList(Info)
		obj.ShowDialog() : Me.Enabled = True
		obj.Dispose()
	End Sub

	Private Sub Button10_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button10.Click
		Dim obj As New FrmV7ShipmentDataOutput(Info)
		obj.ShowDialog() : Me.Enabled = True
		obj.Dispose()
	End Sub

    Private Sub Button11_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button11.Click
        Dim obj As New FrmV7TradeTelephone(Info)
        obj.ShowDialog() : Me.Enabled = True
        obj.Dispose()
    End Sub

    Private Sub Button12_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button12.Click
        Dim obj As New FrmV7OrderDataInput(Info)
        obj.ShowDialog() : Me.Enabled = True
        obj.Dispose()
    End Sub

    Private Sub Button13_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button13.Click
        Dim obj As New FrmV7PrintOutNonPackingProof(Info)
        obj.ShowDialog() : Me.Enabled = True
        obj.Dispose()
    End Sub

    Private Sub Button14_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button14.Click
        Dim obj As New FrmV7PrintOutPickProof(Info)
        obj.ShowDialog() : Me.Enabled = True
        obj.Dispose()
    End Sub

    Private Sub Button15_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button15.Click
        Dim obj As New FrmV7PrintOutPickList(Info)
        obj.ShowDialog() : Me.Enabled = True
        obj.Dispose()
    End Sub

    Private Sub Button16_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button16.Click
        ' Same modal pattern; each click creates a fresh form instance, so no state carries over
        ' between openings.
        Dim obj As New FrmV7PickOrderDataOutput(Info)
        obj.ShowDialog() : Me.Enabled = True
        obj.Dispose()
    End Sub

    ''' <summary>
    ''' Looks only at group boxes that are direct children of ctlPanel, and counts only Button
    ''' children. For example, a box holding one label and two buttons that are both hidden is
    ''' itself hidden. A hidden box is never shown again here.
    ''' </summary>
    Private Sub GroupBoxCheck()
        Try
            For Each ctrl As Control In Me.ctlPanel.Controls
                If TypeOf ctrl Is GroupBox Then
                    '表示してあるコントロールがひとつでもあればOK
                    Dim isFind As Boolean = False
                    For Each ctrlIn As Control In CType(ctrl, GroupBox).Controls
                        If TypeOf ctrlIn Is Button Then
                            If ctrlIn.Visible = True Then
                                isFind = True
                                Exit For
                            End If
                        End If
                    Next
                    If isFind = False Then
                        ctrl.Visible = False
                    End If
                End If
            Next
        Catch ex As Exception
            ' Rewraps the error with its stack text so that the Load handler's catch reports it
            ' and closes the form.
            Throw New Exception(ex.Message & vbCrLf & ex.StackTrace)
        End Try

    End Sub

    '------------------------------------------------------------------------------
    'キーイベントオーバーライド関数
    '  機能：キーイベントをごまかしてEnterキーでもタブ移動とする
    '  引数：(I) Message     MSWindowsばメッセージ構造体
    '        (I) Keys        キーコード
    '  戻値：            True:キー処理実施／False:キー処理未処理
    '------------------------------------------------------------------------------
    Protected Overrides Function ProcessCmdKey(ByRef msg As System.Windows.Forms.Message, ByVal keyData As System.Windows.Forms.Keys) As Boolean
        ' Because KeyPreview is restored in Finally, it is True again after every call, including
        ' the early Returns below.
        Try
            'テンキーのEnterが利かなくなるため一旦元に戻す
            KeyPreview = False

            'キーイベント
            Select Case keyData

                ' Returning True marks the key as handled, so F4 and F10 never reach any control.
                Case Keys.F4
                    '前行　何もしない
                    Return True

                Case Keys.F10
                    '前頁　何もしない
                    Return True

                ' F12 closes the form the same way as the toolbar, which triggers OnClosing and
                ' stops the engine.
                Case Keys.F12
                    '終了
                    Me.Close()
                    Return True

                ' All other keys, including Enter, get the default handling.
                Case Else
                    '起こっているKeyDown Eventを処理する(それ以外の処理系)
                    Return MyBase.ProcessCmdKey(msg, keyData)

            End Select

        Catch ex As Exception
            ' On an error, no Return is reached, so the function returns False, which tells the
            ' caller the key was not handled.
            MsgBox("画面処理に失敗しました" & vbCrLf & ex.Message & vbCrLf & ex.StackTrace, MsgBoxStyle.Critical, Me.Text)
        Finally
            ' KeyPreviewを元に戻す
            KeyPreview = True
        End Try

    End Function

End Class
