' Works as a submenu window that sends the user on to order, shipping, file-link and print
' screens. Load builds the screen controller from an XML definition and applies it to the label,
' the ten buttons and the six group boxes. It then hides any group box left without a visible
' button, logs the display and starts the "ORDERSHIP" engine. OnClosing logs the exit and stops
' that engine. Each button opens its target form modally with the same shared info, so only one
' child screen is active at a time, and the keyboard handler makes F12 close the menu.
Imports IT2Communication.clsComm
Imports IT2ShareInfo.clsShareInfo
Imports IT2CommonLib.clsCommon
Imports System.IO.Path
Imports System.IO.StringReader
Public Class FrmV7SubMenuSHPGENBARYOKU
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Shared session object from the constructor. Every child form receives it, and Load takes the
    ''' DB control, chain code, user code, XML directory and history logging from it.
    ''' </summary>
    Private Info As IT2ShareInfo.clsShareInfo
    ''' <summary>
    ''' Created in Load, so it is Nothing until Load runs.
    ''' </summary>
    Private scr As IT2ScreenCtl.clsScreenCtl
    Private frm As Object

    ''' <summary>
    ''' Also names the screen definition file, which Load reads as this value plus ".xml" from the
    ''' chain XML directory.
    ''' </summary>
    Private Const DISPLAY_ID As String = "DISP_FrmV7OrderShipMenuSHPGENBARYOKU"
    ''' <summary>
    ''' Load replaces this with the form caption.
    ''' </summary>
    Private DISPLAY_NAME As String = "IT2V7SubMenuSHPGENBARYOKU"

    ''' <summary>
    ''' Fetched in Load and stopped in OnClosing. Both places test it for Nothing because getEngine
    ''' may not return one.
    ''' </summary>
    Private engine As IT2DBEngine.clsBaseEngine     'DBエンジンクラス

    Sub New(ByRef prmInfo As IT2ShareInfo.clsShareInfo)
        '
        Info = prmInfo
        InitializeComponent()
        ' Lets the form see key input before its controls do. ProcessCmdKey turns this off briefly
        ' and always turns it back on.
        Me.KeyPreview = True

    End Sub

    ''' <summary>
    ''' 画面表示
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub FrmV7SubMenuSHPPELLELIO_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Any failure in this block shows the error, logs it at level 9 rather than the normal 0,
        ' and disposes the form. A menu that only half loaded therefore never stays open.
        Try
            '画面項目制御クラス初期化
            scr = New IT2ScreenCtl.clsScreenCtl(Info.DBECTL, Info.CHAIN_CODE, Info.USER_CODE)

            '画面XMLファイルの読込み
            scr.initScreen(System.IO.Path.Combine(Info.DIR_CHAIN_XML, DISPLAY_ID & ".xml"))

            '画面名を取得する
            DISPLAY_NAME = Me.Text

            ' 画面項目のプロパティを設定する
            scr.setSimpleObjectProperty(lblMenu)
            ' Every button is set up here before GroupBoxCheck runs, so the check sees whatever
            ' Visible state these calls leave on the buttons.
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
            scr.setSimpleObjectProperty(GroupBox1)
            scr.setSimpleObjectProperty(GroupBox2)
            scr.setSimpleObjectProperty(GroupBox3)
            scr.setSimpleObjectProperty(GroupBox4)
            scr.setSimpleObjectProperty(GroupBox5)
            scr.setSimpleObjectProperty(GroupBox6)

            ' 未使用グループボックスを非表示にする
            GroupBoxCheck()

            '処理履歴
            Info.setProcHistory(Me.Text, "サブメニュー表示", 0)

            'データベースアクセスクラスの宣言
            engine = Info.DBECTL.getEngine("ORDERSHIP")

            'エンジンをスタートする
            If Not (IsNothing(engine)) AndAlso engine.engineStatus() = False Then
                ' The engine is started only if it exists and is not already running. OnClosing
                ' performs the matching stop.
                engine.engineStart(True) 'エンジン開始
            End If
        Catch ex As Exception

            '処理履歴
            MsgBox("画面の作成に失敗しました" & vbNewLine & ex.Message & vbNewLine & ex.StackTrace, MsgBoxStyle.Critical, Me.Text)
            ' The error entry uses a fixed screen title, not Me.Text, because the caption may not
            ' be set if loading failed early.
            Info.setProcHistory("受注・出荷業務メニュー", "画面表示処理エラー", 9)

            ' Disposing inside Load stops the window from appearing after the failure.
            Me.Dispose() '終了
        End Try
    End Sub

    ''' <summary>
    ''' 終了処理
    ''' </summary>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Protected Overrides Sub OnClosing(ByVal e As System.ComponentModel.CancelEventArgs)
        ' e.Cancel is never set, so an error here shows a message but the window still closes.
        Try

            '処理履歴
            Info.setProcHistory(Me.Text, "サブメニュー終了", 0)
            'エンジンを停止する
            If Not (IsNothing(engine)) AndAlso engine.engineStatus() = True Then
                ' The engine is stopped only if it is still running, which matches the conditional
                ' start in Load.
                engine.engineStop() 'エンジン停止
            End If

        Catch ex As Exception
            MsgBox("画面の終了に失敗しました" & vbNewLine & ex.Message & vbNewLine & ex.StackTrace, MsgBoxStyle.Critical, Me.Text)
        End Try
    End Sub

    ''' <summary>
    ''' 閉じるボタン押下
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub ctlToolBar_ButtonClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles ctlToolBar.ButtonClick
        ' The handler never checks which toolbar button was clicked, so any button closes the
        ' form.
        Me.Close()
    End Sub


    ''' <summary>
    ''' 集計表一覧
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        ' ShowDialog blocks until the child closes. The menu is then re-enabled and the child
        ' disposed, because WinForms does not dispose a form shown with ShowDialog when it closes.
        ' Every button handler below follows this same pattern.
        Dim form As New FrmV7PickOrderShipList(Info)
        form.ShowDialog() : Me.Enabled = True
        form.Dispose()
    End Sub

    ''' <summary>
    ''' 集計表差異一覧
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Dim form As New FrmV7PickDiffOrderShipList(Info)
        form.ShowDialog() : Me.Enabled = True
        form.Dispose()
    End Sub

    ''' <summary>
    ''' 受注データファイル出力
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub Button3_Click_1(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button3.Click
        Dim form As New FrmV7OrderDataOutput(Info)
        form.ShowDialog() : Me.Enabled = True
        form.Dispose()
    End Sub

    ''' <summary>
    ''' 集計表受注データファイル出力
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click
        Dim form As New FrmV7PickOrderDataOutput(Info)
        form.ShowDialog() : Me.Enabled = True
        form.Dispose()
    End Sub

    ''' <summary>
    ''' 現場力連携ファイル出力
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub Button5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button5.Click
        Dim form As New FrmV7GenbaryokuFileOutput(Info)
        form.ShowDialog() : Me.Enabled = True
        form.Dispose()
    End Sub

    ''' <summary>
    ''' 現場力連携ファイル入力
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub Button6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button6.Click
        Dim form As New FrmV7GenbaryokuDataInput(Info)
        form.ShowDialog() : Me.Enabled = True
        form.Dispose()
    End Sub

    ''' <summary>
    ''' 出荷送信
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub Button7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button7.Click
        ' This local frm hides the class field of the same name while the handler runs.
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
    Private Sub Button8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button8.Click
        Dim form As New FrmV7PrintOutDelvList(Info)
        form.ShowDialog() : Me.Enabled = True
        form.Dispose()
    End Sub

    ''' <summary>
    ''' プルーフリスト出力
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub Button9_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button9.Click
        Dim form As New FrmV7PrintOutPickProof(Info)
        form.ShowDialog() : Me.Enabled = True
        form.Dispose()
    End Sub

    ''' <summary>
    ''' 集計表リスト出力
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks>
    '''   2014/10/13　帳票デザイン及び項目の見直し対応　　
    '''   新規作成    　
    '''  
    '''</remarks>
    Private Sub Button10_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button10.Click
        ' Same modal pattern as the other buttons, here for the pick list print screen.
        Dim form As New FrmV7PrintOutPickList(Info)
        form.ShowDialog() : Me.Enabled = True
        form.Dispose()
    End Sub
    ''' <summary>
    ''' グループボックスの状態チェック
    ''' </summary>
    ''' <remarks></remarks>
    ''' <check>
    '''     2014/10/13  帳票デザイン及び項目の見直し対応
    '''                 新規作成
    '''     
    ''' </check>
    Private Sub GroupBoxCheck()
        ' Only group boxes placed directly on ctlPanel are checked, and within each one only its
        ' direct child buttons count. For example, a box whose two buttons are both hidden finds
        ' no visible button, so useFlag stays False and the box is hidden.
        Try
            'パネル上のオブジェクト
            For Each obj As Control In ctlPanel.Controls
                '種類がグループボックスのとき
                If TypeOf obj Is GroupBox Then
                    'フラグを未使用にする
                    Dim useFlag As Boolean = False
                    'グループボックス内のオブジェクト
                    For Each grp As Control In DirectCast(obj, GroupBox).Controls
                        '種類がボタンかつ可視のとき
                        If TypeOf grp Is Button AndAlso grp.Visible Then
                            'フラグを使用にする
                            useFlag = True
                            ' This leaves only the inner loop, so the scan carries on with the
                            ' next group box.
                            Exit For
                        End If
                    Next
                    '未使用のとき
                    If Not useFlag Then
                        '非表示
                        obj.Visible = False
                    End If
                End If
            Next
        Catch ex As Exception
            ' The error is rethrown with its message and stack text joined, and Load's handler
            ' reports it and disposes the form.
            Throw New Exception(ex.Message & vbCrLf & ex.StackTrace)
        End Try
    End Sub
    ''' <summary>
    ''' キーイベント
    ''' </summary>
    ''' <param name="msg"></param>
    ''' <param name="keyData"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Protected Overrides Function ProcessCmdKey(ByRef msg As System.Windows.Forms.Message, ByVal keyData As System.Windows.Forms.Keys) As Boolean

        Try
            ' The Finally block turns this back on, and it runs even after each Return below.
            KeyPreview = False 'イベントを発生させる側に設定

            Select Case keyData
                ' Returning True marks F4 and F10 as handled, so neither key reaches the focused
                ' control or default processing.
                Case Keys.F4
                    Return True
                Case Keys.F10
                    Return True
                Case Keys.F12
                    ' Close goes through OnClosing, so F12 also logs the exit and stops the
                    ' engine, just like the toolbar.
                    Me.Close()
                    Return True
                Case Else
                    ' Every other key gets normal processing.
                    Return MyBase.ProcessCmdKey(msg, keyData)
            End Select
        Catch ex As Exception
            ' After this message the function ends with no Return, so it returns False and the key
            ' counts as unhandled.
            MsgBox("画面処理に失敗しました" & vbNewLine & ex.Message & vbNewLine & ex.StackTrace, MsgBoxStyle.Critical, Me.Text)
        Finally
            KeyPreview = True 'イベントを発生させる側に設定
        End Try

    End Function
End Class
