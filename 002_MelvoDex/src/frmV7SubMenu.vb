' Runs the invoicing and payment submenu: on Load it reads a chain-specific XML screen definition
' through clsScreenCtl, applies it to the form's controls, shows optional button groups according
' to extra values in that definition, then hides any group box left without a visible button. Load
' also logs the display, starts the shared "INVOICEPAYMENT" engine if it is not already running,
' and runs claim creation. Each button opens one child form modally with the same shared Info and
' disposes it afterwards. Closing by toolbar, F12 or the window logs the end and stops the engine
' only when this form started it.
Imports System.ComponentModel

''' <summary>
''' 請求・支払業務SubMenu Form
''' </summary>
''' <remarks>
''' </remarks>
''' <history>
''' 2019.06.01　エクセル生成にPOIを利用するための改修
''' </history>
Partial Public Class FrmV7SubMenu
    Inherits System.Windows.Forms.Form

    'メンバー定数定義
    Const DISPLAY_ID As String = "DISP_FrmV7InvoicePaymentMenu" 'for DISP key

    ''' <summary>
    ''' Shared state handed in by the caller; Load reads its DB control, chain code, user code and
    ''' XML folder from it, and every child form receives this same object.
    ''' </summary>
    Private Info As IT2ShareInfo.clsShareInfo
    ''' <summary>
    ''' Created in Load; later calls to getExtraValueNonErr and setSimpleObjectProperty depend on
    ''' the definition it loaded there.
    ''' </summary>
    Private scr As IT2ScreenCtl.clsScreenCtl
    Private frm As Object

    'メンバー変数定義
    Dim DISPLAY_NAME As String = "MelvoDex"

    Dim engine As IT2DBEngine.clsBaseEngine
    ''' <summary>
    ''' Set True only when Load itself started the engine; OnClosing and Load's error path both test
    ''' it, so an engine that was already running is left running.
    ''' </summary>
    Dim engineStartedHere As Boolean = False

    ''' <summary>
    ''' コンストラクタ
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub New(ByRef prmInfo As IT2ShareInfo.clsShareInfo)  '呼び元からの引数主にinfo
        ' Info must be set here because Load, which fires after construction, reads it straight
        ' away.
        MyBase.New()
        Info = prmInfo
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' FrmV7SubMenu load  
    ''' １）FormLoad
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub FrmV7SubMenu_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Holds a file name relative to DIR_CHAIN_XML, read from the FUNC_FILE extra value.
        Dim funcFile As String

        Try
            '画面項目設定
            scr = New IT2ScreenCtl.clsScreenCtl(Info.DBECTL, Info.CHAIN_CODE, Info.USER_CODE)
            ' The definition path is DIR_CHAIN_XML joined with DISPLAY_ID plus ".xml", ending in
            ' DISP_FrmV7InvoicePaymentMenu.xml; it must load before the title and control
            ' properties are read.
            scr.initScreen(System.IO.Path.Combine(Info.DIR_CHAIN_XML, DISPLAY_ID & ".xml"))
            Me.Text = scr.getMyTitle()
            DISPLAY_NAME = Me.Text
            ' Buttons 1 to 8 and the label are always configured; Button9, Button10 and GroupBox6
            ' are configured only inside the FUNC_FILE check below.
            scr.setSimpleObjectProperty(Me.lblMenu)
            scr.setSimpleObjectProperty(Me.Button1)
            scr.setSimpleObjectProperty(Me.Button2)
            scr.setSimpleObjectProperty(Me.Button3)
            scr.setSimpleObjectProperty(Me.Button4)
            scr.setSimpleObjectProperty(Me.Button5)
            scr.setSimpleObjectProperty(Me.Button6)
            scr.setSimpleObjectProperty(Me.Button7)
            scr.setSimpleObjectProperty(Me.Button8)

            funcFile = scr.getExtraValueNonErr("FUNC_FILE")
            ' Buttons 9 and 10 are made visible only when FUNC_FILE is non-empty and names a file
            ' that exists; otherwise they keep the visibility the Designer gave them.
            If funcFile <> String.Empty Then
                If System.IO.File.Exists(System.IO.Path.Combine(Info.DIR_CHAIN_XML, funcFile)) Then
                    Button9.Visible = True
                    Button10.Visible = True
                    scr.setSimpleObjectProperty(Me.GroupBox6)
                    scr.setSimpleObjectProperty(Me.Button9)
                    scr.setSimpleObjectProperty(Me.Button10)
                End If
            End If
            ' Unlike the groups around it, GroupBox7 and Button11 are configured with no
            ' condition.
            scr.setSimpleObjectProperty(Me.GroupBox7)
            scr.setSimpleObjectProperty(Me.Button11)

            ' ToUpper makes the test case-insensitive, so "true", "True" and "TRUE" all show the
            ' option group; any other value, empty included, takes the Else branch.
            If scr.getExtraValueNonErr("INVOICE_OPTION_USE_FLAG").ToUpper.Equals("TRUE") Then
                ' The option group is the Designer's last row: the form keeps its Designer size
                ' (as autoscaling made it).
                GroupBox8.Visible = True
                scr.setSimpleObjectProperty(Me.GroupBox8)
                scr.setSimpleObjectProperty(Me.Button12)
                scr.setSimpleObjectProperty(Me.Button13)
                scr.setSimpleObjectProperty(Me.Button14)
            Else
                ' Without it the panel and the form lose the group's height.
                Me.Height -= GroupBox8.Height
                ' Worked example: with GroupBox8 at 60 pixels high and the form at 400, the form
                ' becomes 340 and the panel shrinks by the same 60.
                ctlPanel.Height -= GroupBox8.Height
                GroupBox8.Visible = False
            End If

            ' Must run after every visibility decision above, because it judges each group by the
            ' buttons that are visible at this point.
            Me.GroupBoxCheck()

            ' Status 0 marks a normal display; the error path below logs status 9.
            Info.setProcHistory(Me.Text, "サブメニュー表示", 0)

            ' The engine is started only if it is not already running. OnClosing stops it only if
            ' this menu started it, since other screens share its connection.
            engine = Info.DBECTL.getEngine("INVOICEPAYMENT")
            ' When getEngine returns Nothing, nothing is started, the flag stays False and closing
            ' stops nothing.
            If Not IsNothing(engine) Then
                If engine.engineStatus() = False Then
                    Call engine.engineStart(True)
                    engineStartedHere = True
                End If
            End If

            '2014/3/19 請求データ作成
            Try
                ' Claim creation runs each time the menu opens, after the engine step; a False
                ' result only warns and the menu stays open, while an exception reaches the outer
                ' Catch.
                Dim bmsClaimcreate As New BMS13ClaimCreate.clsClaimCreate(Info)
                If bmsClaimcreate.ClaimCreate() = False Then
                    MsgBox("請求元データ作成処理エラー", MsgBoxStyle.OkOnly + MsgBoxStyle.Exclamation, Me.Text)
                End If
            Catch ex As Exception
                Throw ex
            End Try

        Catch excp As Exception
            ' On any failure in Load: show the error, log status 9 under a fixed title, stop the
            ' engine only if this form started it, then dispose the form.
            MsgBox("画面の作成に失敗しました" & vbCrLf & excp.Message & vbCrLf & excp.StackTrace, MsgBoxStyle.OkOnly + MsgBoxStyle.Critical, Me.Text)  '画面タイトルを渡す
            Info.setProcHistory("請求・支払業務メニュー", "画面表示処理エラー", 9)
            Try
                ' Same condition as in OnClosing, so a failed Load never stops an engine that was
                ' already running.
                If engineStartedHere AndAlso Not IsNothing(engine) Then
                    If engine.engineStatus() = True Then
                        Call engine.engineStop()
                    End If
                End If
            Catch ex As Exception
                ' An error while stopping is only shown, so Dispose below still runs.
                MsgBox(ex.Message & vbCrLf & ex.StackTrace, MsgBoxStyle.OkOnly + MsgBoxStyle.Critical, Me.Text)
            End Try
            Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' F12のON/OFF検知復活
    ''' 画面終了処理
    ''' </summary>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Protected Overrides Sub OnClosing(ByVal e As System.ComponentModel.CancelEventArgs)
        Try
            ' Logs with status 0, matching the display entry written in Load.
            Info.setProcHistory(Me.Text, "サブメニュー終了", 0)
            If engineStartedHere AndAlso Not IsNothing(engine) Then
                If engine.engineStatus() = True Then
                    Call engine.engineStop()
                End If
            End If

        Catch excp As Exception
            MsgBox(excp.Message & vbCrLf & excp.StackTrace, MsgBoxStyle.OkOnly + MsgBoxStyle.Critical, Me.Text)  '画面タイトルを渡す
        End Try
    End Sub

    ''' <summary>
    ''' ToolBarボタンクリック
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub ctlToolBar_ButtonClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles ctlToolBar.ButtonClick
        Try
            ' Every toolbar button closes the menu; Close goes through OnClosing, which does the
            ' logging and engine stop.
            Me.Close()
        Catch excp As Exception
            MsgBox(excp.Message.ToString & vbCrLf & excp.StackTrace.ToString, MsgBoxStyle.OkOnly + MsgBoxStyle.Critical, Me.Text)     '2005/03/08 異常系メッセージ修正
        End Try
    End Sub

    ''' <summary>
    ''' 画面遷移　請求予定データ作成
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        ' This local frm hides the class field of the same name, as in every button handler.
        Dim frm As frmV7InvoiceListGeneral
        frm = New frmV7InvoiceListGeneral(Info)
        ' ShowDialog blocks until the child closes; the menu is then re-enabled, and Dispose is
        ' needed because a form shown with ShowDialog is not disposed when it closes.
        frm.ShowDialog() : Me.Enabled = True
        frm.Dispose()
    End Sub

    ''' <summary>
    ''' 画面遷移　請求ファイル入力
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Dim frm As FrmV7InvoiceDataInput
        frm = New FrmV7InvoiceDataInput(Info)
        frm.ShowDialog() : Me.Enabled = True
        frm.Dispose()
    End Sub

    ''' <summary>
    ''' 画面遷移　請求確定/送信
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        Dim frm As FrmV7InvoiceFixSend
        frm = New FrmV7InvoiceFixSend(Info)
        frm.ShowDialog() : Me.Enabled = True
        frm.Dispose()
    End Sub

    ''' <summary>
    ''' 画面遷移　請求リスト出力
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click
        Dim frm As FrmV7PrintOutInvoice
        frm = New FrmV7PrintOutInvoice(Info)
        frm.ShowDialog() : Me.Enabled = True
        frm.Dispose()
    End Sub

    ''' <summary>
    ''' 画面遷移　請求ファイル出力
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub Button5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button5.Click
        Dim frm As FrmV7InvoiceDataOutput
        frm = New FrmV7InvoiceDataOutput(Info)
        frm.ShowDialog() : Me.Enabled = True
        frm.Dispose()
    End Sub

    ''' <summary>
    ''' 画面遷移　支払一覧
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub Button6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button6.Click
        Dim frm As FrmV7PaymentList
        frm = New FrmV7PaymentList(Info)
        frm.ShowDialog() : Me.Enabled = True
        frm.Dispose()
    End Sub

    ''' <summary>
    ''' 画面遷移　支払リスト出力
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub Button7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button7.Click
        Dim frm As FrmV7PrintOutPayment
        frm = New FrmV7PrintOutPayment(Info)
        frm.ShowDialog() : Me.Enabled = True
        frm.Dispose()
    End Sub

    ''' <summary>
    ''' 画面遷移　振込データ作成
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub Button8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button8.Click
        Dim frm As FrmV7PaymentDataOutput
        frm = New FrmV7PaymentDataOutput(Info)
        frm.ShowDialog() : Me.Enabled = True
        frm.Dispose()
    End Sub

    ''' <summary>
    ''' 画面遷移　振込入金通知データ出力
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub Button9_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button9.Click
        ' Reachable only when the FUNC_FILE check in Load made Button9 visible.
        Dim frm As New FrmV7CamtDataOutput(Info)
        frm.ShowDialog() : Me.Enabled = True
        frm.Dispose()
    End Sub

    ''' <summary>
    ''' 画面遷移　総合振込データ送信
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub Button10_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button10.Click
        Dim frm As FrmV7PainDataSend
        ' Like Button9, this button is shown only when the FUNC_FILE file exists.
        frm = New FrmV7PainDataSend(Info)
        frm.ShowDialog() : Me.Enabled = True
        frm.Dispose()
    End Sub

    ''' <summary>
    ''' 画面遷移　5063用請求ファイル出力
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <history>2019.06.01　エクセル生成にPOIを利用するための改修</history>
    Private Sub Button11_Click(sender As Object, e As EventArgs) Handles Button11.Click
        Dim frm As FrmV7InvoiceDataOutputForNorritro
        ' GroupBox7 and Button11 are configured unconditionally, but GroupBoxCheck still hides the
        ' group if no button inside it is visible.
        frm = New FrmV7InvoiceDataOutputForNorritro(Info)
        frm.ShowDialog() : Me.Enabled = True
        frm.Dispose()
    End Sub

    ''' <summary>
    ''' GroupBoxチェック
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub GroupBoxCheck()
        Try
            ' Only direct children of ctlPanel are scanned, and only direct Button children of
            ' each GroupBox are tested; controls nested deeper are not seen.
            For Each c As Control In Me.ctlPanel.Controls
                If TypeOf c Is GroupBox Then
                    Dim FlgDLV As Boolean = False
                    For Each c2 As Control In DirectCast(c, GroupBox).Controls
                        ' One visible button is enough to keep the group shown, so the loop stops
                        ' at the first one.
                        If TypeOf c2 Is Button AndAlso c2.Visible Then
                            FlgDLV = True
                            Exit For
                        End If
                    Next
                    If FlgDLV = False Then
                        ' Groups are only ever hidden here, never made visible again.
                        c.Visible = False
                    End If
                End If
            Next
        Catch ex As Exception
            ' The rethrown exception carries the message and stack as text, and Load's outer Catch
            ' shows it.
            Throw New Exception(ex.Message & vbCrLf & ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' キープレス処理
    ''' 本システムは請求支払メニュー画面は[F12]のみ有効。
    ''' </summary>
    ''' <param name="msg"></param>
    ''' <param name="keyData"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Protected Overrides Function ProcessCmdKey(ByRef msg As Message, ByVal keyData As Keys) As Boolean
        Try
            ' KeyPreview is off while a key is handled and restored in Finally on every path,
            ' including after an exception.
            Me.KeyPreview = False
            Select Case keyData
                Case Keys.F4        'F4無効
                    ' Returning True marks the key as handled, so F4 and F10 do nothing on this
                    ' menu.
                    Return True
                Case Keys.F10       'F10無効
                    Return True
                Case Keys.F12       'F12
                    ' F12 closes through the same OnClosing path as the toolbar.
                    Me.Close()
                    Return True
                Case Else
                    Return MyBase.ProcessCmdKey(msg, keyData)
            End Select

        Catch excp As Exception
            ' After an exception the function returns the default False, so the key is treated as
            ' not handled.
            MsgBox("画面処理に失敗しました" & vbCrLf & excp.Message & vbCrLf & excp.StackTrace, MsgBoxStyle.OkOnly + MsgBoxStyle.Critical, Me.Text)     'メッセージを表示
        Finally
            Me.KeyPreview = True
        End Try
    End Function

    Private Sub Button12_Click(sender As Object, e As EventArgs) Handles Button12.Click
        ' Reachable only when INVOICE_OPTION_USE_FLAG made GroupBox8 visible; Buttons 13 and 14
        ' share that condition.
        Dim frm As FrmV7InvoiceOptionFixSend
        frm = New FrmV7InvoiceOptionFixSend(Info)
        frm.ShowDialog() : Me.Enabled = True
        frm.Dispose()
    End Sub

    Private Sub Button13_Click(sender As Object, e As EventArgs) Handles Button13.Click
        Dim frm As FrmV7PrintOutInvoiceOption
        ' Uses the same modal open, re-enable and dispose steps as the other buttons.
        frm = New FrmV7PrintOutInvoiceOption(Info)
        frm.ShowDialog() : Me.Enabled = True
        frm.Dispose()
    End Sub

    Private Sub Button14_Click(sender As Object, e As EventArgs) Handles Button14.Click
        Dim frm As FrmV7InvoiceOptionDataOutput
        ' Last of the option-group buttons; it also follows the modal open, re-enable and dispose
        ' pattern.
        frm = New FrmV7InvoiceOptionDataOutput(Info)
        frm.ShowDialog() : Me.Enabled = True
        frm.Dispose()
    End Sub
End Class
