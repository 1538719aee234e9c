' Payment submenu form: on load it reads its screen layout from a chain-specific XML file, applies
' settings to the label and three buttons, and hides any group box left without a visible button.
' It also obtains the "INVOICEPAYMENT" engine and starts it if it is not running, recording that
' in engineStartedHere so that OnClosing stops only an engine this menu started. Each button opens
' a different payment form modally with the shared Info, and function keys F12, F4 and F10 are
' handled before normal key routing.
Imports System.IO
Imports System.ComponentModel
Partial Public Class FrmV7SubMenuPay
    Private Info As IT2ShareInfo.clsShareInfo            '共有情報
    Private scr As IT2ScreenCtl.clsScreenCtl
    Private frm As System.Object

    Private Const DISPLAY_ID As String = "DISP_FrmV7InvoicePaymentMenuPay"
    ''' <summary>
    ''' Used as the history name if loading fails before the title is read; after a successful load
    ''' it holds the window title.
    ''' </summary>
    Private DISPLAY_NAME As String = "MelvoDex"

    Private engine As IT2DBEngine.clsBaseEngine
    ''' <summary>
    ''' Set only when this form calls engineStart, so an engine already running when the menu opened
    ''' is left running at close.
    ''' </summary>
    Private engineStartedHere As Boolean = False

    Sub New(ByRef prmInfo As IT2ShareInfo.clsShareInfo)
        '共有情報の制御
        Info = prmInfo
        'これは必須です。
        InitializeComponent()

    End Sub

    Private Sub FrmV7SubMenuPay_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try


            'スクリーンコントロールオブジェクトの初期化
            scr = New IT2ScreenCtl.clsScreenCtl(Info.DBECTL, Info.CHAIN_CODE, Info.USER_CODE)

            ' Every scr call below depends on this layout being loaded first.
            scr.initScreen(Path.Combine(Info.DIR_CHAIN_XML, "DISP_FrmV7InvoicePaymentMenuPay.xml"))
            '画面タイトルの設定
            Me.Text = scr.getMyTitle()
            DISPLAY_NAME = Me.Text

            'ラベル
            scr.setSimpleObjectProperty(lblMenu)
            scr.setSimpleObjectProperty(Button1)
            scr.setSimpleObjectProperty(Button2)
            scr.setSimpleObjectProperty(Button3)
            ' Runs after the property calls so it checks the button visibility those calls leave
            ' behind.
            GroupBoxCheck()
            Info.setProcHistory(Me.Text, "サブメニュー表示", HISTORY_SHORI_KBN.CLICK)

            ' getEngine may return Nothing, so the status check below is guarded by IsNothing.
            engine = Info.DBECTL.getEngine("INVOICEPAYMENT")
            If Not IsNothing(engine) AndAlso Not engine.engineStatus Then
                engine.engineStart()
                engineStartedHere = True
            End If

        Catch ex As Exception
            MsgBox("画面の作成に失敗しました" & vbNewLine & ex.Message & vbNewLine & ex.StackTrace, _
                    MsgBoxStyle.Critical, Me.Text)
            Info.setProcHistory(DISPLAY_NAME, "画面表示処理エラー", HISTORY_SHORI_KBN.ERR)
            ' On any load failure the form is disposed instead of being shown half-built.
            MyBase.Dispose()
        End Try
    End Sub
    Protected Overrides Sub OnClosing(ByVal e As System.ComponentModel.CancelEventArgs)
        Try
            Info.setProcHistory(Me.Text, "サブメニュー終了", HISTORY_SHORI_KBN.CLICK)
            ' The engine is stopped at close only when this menu started it and it is still
            ' running.
            If engineStartedHere AndAlso Not IsNothing(engine) AndAlso engine.engineStatus Then
                engine.engineStop()
                engineStartedHere = False

            End If

        Catch ex As Exception
            MsgBox(ex.Message & vbNewLine & ex.StackTrace, MsgBoxStyle.Critical, Me.Text)
        End Try
    End Sub

    Private Sub ctlToolBar_ButtonClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles ctlToolBar.ButtonClick
        '===================
        'Event時関数
        'ツールバーボタンをクリック後させる処理を記述してください
        '===================
        Try


            Me.Close()

        Catch ex As Exception
            '＊＊＊エラー処理＊＊＊
            MsgBox(ex.Message.ToString & vbNewLine & ex.StackTrace.ToString, MsgBoxStyle.Critical, Me.Text)
        End Try

    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Dim frmLst As New FrmV7PaymentList(Info)

        ' ShowDialog blocks until the child form closes, so the menu is re-enabled only after the
        ' user returns.
        frmLst.ShowDialog() : Me.Enabled = True
        frmLst.Dispose()
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Dim frmOut As New FrmV7PaymentDataOutput(Info)

        frmOut.ShowDialog() : Me.Enabled = True
        frmOut.Dispose()
    End Sub

    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        Dim frmDsp As New FrmV7PrintOutPayment(Info)

        frmDsp.ShowDialog() : Me.Enabled = True
        frmDsp.Dispose()
    End Sub


    ''' <summary>
    ''' Hides each group box directly on ctlPanel that has no visible Button among its immediate
    ''' children; a box holding only labels or other controls is hidden too.
    ''' </summary>
    Private Sub GroupBoxCheck()
        Try

            For Each panelObj As Control In Me.ctlPanel.Controls
                If TypeOf panelObj Is GroupBox Then
                    Dim grpObj As GroupBox = panelObj

                    Dim visibleFlg As Boolean = False
                    For Each grpObjChild As Control In grpObj.Controls
                        If TypeOf grpObjChild Is Button AndAlso grpObjChild.Visible Then
                            visibleFlg = True
                            Exit For
                        End If
                    Next

                    If Not visibleFlg Then
                        panelObj.Visible = False
                    End If
                End If
            Next

        Catch ex As Exception
            ' The rethrow keeps only the message and stack text as a plain Exception; the Load
            ' handler's Catch shows it and disposes the form.
            Throw New Exception(ex.Message & vbNewLine & ex.StackTrace)
        End Try

    End Sub

    '*--------------------------------------------------------------------------------------------------------------------------------*
    '* プロセスキー制御
    '*  機能：各ボタンへのアクセスキーを設定する
    '* 備考：ここで設定されているのは、ファンクションキーへのアクセスのみ
    '*--------------------------------------------------------------------------------------------------------------------------------*
    Protected Overrides Function ProcessCmdKey(ByRef msg As System.Windows.Forms.Message, ByVal keyData As System.Windows.Forms.Keys) As Boolean
        Try
            ' Preview is off while a key is handled and is turned back on in Finally, which runs
            ' even after each Return.
            Me.KeyPreview = False   ''キーのプレビューをしない。

            Select Case keyData
                ' F12 works like the toolbar button and closes the menu.
                Case System.Windows.Forms.Keys.F12
                    Me.Close()
                    Return True
                ' Returning True marks the key as handled, so F4 and F10 do nothing on this
                ' screen.
                Case System.Windows.Forms.Keys.F4
                    ''使用不可

                    Return True
                Case System.Windows.Forms.Keys.F10
                    ''使用不可
                    Return True

                Case Else
                    ' Any other key goes through normal form processing.
                    Return MyBase.ProcessCmdKey(msg, keyData)
            End Select

        Catch ex As Exception
            MsgBox("画面処理に失敗しました" & vbNewLine & ex.Message & vbNewLine & ex.StackTrace, _
                MsgBoxStyle.Critical, Me.Text)

        Finally
            Me.KeyPreview = True
        End Try
    End Function
End Class
