Imports System.IO

Namespace Global.ITXP

    ''' <summary>
    ''' システム基本メニュー：チェーンのライセンス確認と、メニューボタンから設定の機能を開く
    ''' ボタンの機能はシステム設定の行 KUBUN = 画面名, KEY1 = ボタン名, KEY2 = 'TARGET'（画面クラス名、または業務メニュー MENU_*）
    ''' </summary>
    Public Class ClsITX000

        ''' <summary>
        ''' Shared context supplied by the caller. It provides the selected chain and vendor, the
        ''' system settings table, the history writer and the log.
        ''' </summary>
        Private ReadOnly m_ITZ99Z As ITZP.ClsITZ99Z

        Public Sub New(ByVal objITZ99Z As ITZP.ClsITZ99Z)
            m_ITZ99Z = objITZ99Z
            ' Removing the handler before adding it keeps exactly one subscription however many
            ' instances are created. ScreenError is Shared, so every delegate to it compares equal
            ' and RemoveHandler finds the earlier one.
            RemoveHandler Application.ThreadException, AddressOf ScreenError
            AddHandler Application.ThreadException, AddressOf ScreenError
        End Sub

        ''' <summary>
        ''' 画面が捕まえなかった例外（Load 中など）を知らせ、メニューは続ける。
        ''' 受け手がないと Mono は Application.Exit に進み、メニューの終了確認（既定の答えで終了）を出す
        ''' </summary>
        Public Shared Sub ScreenError(ByVal sender As Object, ByVal e As System.Threading.ThreadExceptionEventArgs)
            ' Handling ThreadException here means the message and stack trace are shown and the
            ' application keeps running.
            MsgBox("画面の処理に失敗しました" & vbCrLf & e.Exception.Message & vbCrLf & e.Exception.StackTrace, MsgBoxStyle.Critical, "quateRen/AE")
        End Sub

        ''' <summary>
        ''' パターンファイルライセンス：登録済みか、未登録なら登録画面の後、登録済みまたは試用期間内ならTrue
        ''' </summary>
        Public Function CheckLicense(ByVal strChainID As String) As Boolean
            ' The registration check runs up to twice: once before the input dialog and once after
            ' it. Only if both checks fail is the trial period consulted.
            Dim license As New PriroTia.clsLicenseCheck
            If license.checkChainLicense(strChainID) Then Return True

            ' The dialog's own result is ignored, because the license is checked again below.
            ' Using disposes the dialog whichever way it was closed.
            Using frm As New PriroTia.frmChainLicenseInput(strChainID, m_ITZ99Z.p_strChainNM)
                frm.ShowDialog()
            End Using

            If license.checkChainLicense(strChainID) Then Return True
            Dim datLimit As Date
            ' datLimit is passed to the trial check, and its value is not used afterwards here.
            Return license.checkChainTrialLimit(strChainID, datLimit)
        End Function

        Public Sub ShowFromITERANGM(ByVal strButtonName As String)
            ' The KUBUN value passed for this menu screen is fixed as the form name, so ConfValue
            ' looks up rows under "quateRenGM".
            ShowTarget("quateRenGM", strButtonName)
        End Sub

        Public Sub ShowFromITERANTM(ByVal strButtonName As String)
            ShowTarget("quateRenTM", strButtonName)
        End Sub

        '選択中のチェーン・取引先の共有情報（ルートは実行フォルダの親）
        Public Function MakeShareInfo() As IT2ShareInfo.clsShareInfo
            ' The share info is built from the chain and vendor codes as they are at the moment of
            ' the call.
            Return New IT2ShareInfo.clsShareInfo(m_ITZ99Z.Combine("..", String.Empty), m_ITZ99Z.p_strChainCD, m_ITZ99Z.p_strVenderCD)
        End Function

        ''' <summary>
        ''' Reads TARGET and TEXT for the button, creates the screen, writes the history entry and
        ''' shows the screen modally. An empty or unknown target produces a message naming the
        ''' caption and the target. Menus pass their own Info, so the screens opened from one menu
        ''' share one object; otherwise Info is created here only when a target exists.
        ''' </summary>
        Friend Sub ShowTarget(ByVal strFormName As String, ByVal strButtonName As String, Optional ByVal Info As IT2ShareInfo.clsShareInfo = Nothing)
            Dim strTarget As String = ConfValue(strFormName, strButtonName, "TARGET")
            Dim strCaption As String = ConfValue(strFormName, strButtonName, "TEXT")
            Dim frm As Form = Nothing
            Try
                ' TARGET is empty when no settings row exists or its VALUE is empty. In that case
                ' creation is skipped and frm stays Nothing.
                If strTarget <> String.Empty Then
                    If Info Is Nothing Then Info = MakeShareInfo()
                    frm = CreateFromButton(strFormName, strButtonName, Info)
                End If
                If frm Is Nothing Then
                    MsgBox("「" & strCaption & "」（" & strTarget & "）はこのシステムでは利用できません。", MsgBoxStyle.Exclamation, "quateRen/AE")
                    Exit Sub
                End If
                ' The history entry is written before the screen is shown, so the opening is
                ' recorded even if the screen later fails.
                m_ITZ99Z.p_ITZ09F.WriteOPHistory(3, m_ITZ99Z.p_strChainCD, m_ITZ99Z.p_strChainNM, m_ITZ99Z.p_strVenderCD, m_ITZ99Z.p_strVenderNM, strCaption, "画面表示")
                ShowScreen(frm)
            Catch ex As Exception
                ' Exceptions from creation or display are logged with the target and the full
                ' exception text, then shown to the user.
                m_ITZ99Z.WriteLog(New String() {"ClsITX000", "ShowTarget", strTarget, ex.ToString})
                MsgBox("「" & strCaption & "」を開けませんでした。" & vbCrLf & ex.Message, MsgBoxStyle.Critical, "quateRen/AE")
            Finally
                ' Finally disposes the screen on every path, including a screen that already
                ' disposed itself, because ShowDialog does not dispose it.
                If frm IsNot Nothing Then frm.Dispose()
            End Try
        End Sub

        ''' <summary>
        ''' 画面をモーダルで開く。画面が表示中に自ら破棄したときは（Load のエラー等。Mono の ShowDialog は例外になる）、
        ''' 終了の通知が呼出し元のモーダル表示を終わらせ、呼出し元を無効のまま残すので、通知を処理して有効に戻す
        ''' </summary>
        Public Shared Sub ShowScreen(ByVal frm As Form)
            ' The forms that are enabled are captured before ShowDialog disables them, so exactly
            ' these forms can be re-enabled later.
            Dim lstEnabled As List(Of Form) = Application.OpenForms.Cast(Of Form).Where(Function(f) f.Enabled).ToList
            Try
                frm.ShowDialog()
            Catch ex As ObjectDisposedException
            End Try
            ' After a normal close the forms are re-enabled without any action here. Only a
            ' self-disposed screen needs DoEvents to handle the pending end notification before
            ' the saved forms are re-enabled.
            If frm.IsDisposed Then
                Application.DoEvents()
                For Each f As Form In lstEnabled
                    f.Enabled = True
                Next
            End If
        End Sub

        ''' <summary>
        ''' ボタンの設定（TARGET）の画面を作る。設定のないボタン・不明な機能はNothing
        ''' </summary>
        Public Function CreateFromButton(ByVal strFormName As String, ByVal strButtonName As String, ByRef Info As IT2ShareInfo.clsShareInfo) As Form
            ' This repeats ShowTarget's TARGET lookup; Info is passed ByRef straight through to
            ' CreateScreen.
            Return CreateScreen(ConfValue(strFormName, strButtonName, "TARGET"), Info)
        End Function

        ''' <summary>
        ''' 機能名から画面を作る（非BMSチェーンの画面）。MENU_* は設定の行から項目を作る業務メニュー。不明はNothing
        ''' </summary>
        Public Function CreateScreen(ByVal strTarget As String, ByRef Info As IT2ShareInfo.clsShareInfo) As Form
            ' A MENU_ target returns Nothing unless at least one row exists with that KUBUN, so an
            ' unconfigured menu gives the "not available" message instead of an empty window.
            ' Single quotes are doubled so that the name cannot break the filter expression.
            If strTarget.StartsWith("MENU_") Then
                If m_ITZ99Z.p_ITZ09E.p_dsSysConf.Tables(0).Select("KUBUN = '" & strTarget.Replace("'", "''") & "'").Length = 0 Then Return Nothing
                Return New ClsITX010(Me, m_ITZ99Z, strTarget, Info)
            End If
            ' The strings must match the configured TARGET values exactly as written, including
            ' capitalisation. Any other value falls through to Nothing.
            Select Case strTarget
                '受注・出荷
                Case "FrmOrderShipList" : Return New JaldaTo.FrmOrderShipList(Info)
                Case "FrmTradeGoodsCorrect" : Return New JaldaTo.FrmTradeGoodsCorrect(Info)
                Case "FrmTradeTelephone" : Return New JaldaTo.FrmTradeTelephone(Info)
                Case "frmOrderDataInput" : Return New JaldaTo.frmOrderDataInput(Info)
                Case "frmOrderDataOutput" : Return New JaldaTo.frmOrderDataOutput(Info)
                Case "frmShipmentDataInput" : Return New JaldaTo.frmShipmentDataInput(Info)
                Case "frmShipmentDataOutput" : Return New JaldaTo.frmShipmentDataOutput(Info)
                Case "FrmShipmentFixation" : Return New JaldaTo.FrmShipmentFixation(Info)
                Case "frmPrintOutOrderPick" : Return New JaldaTo.frmPrintOutOrderPick(Info)
                Case "frmPrintOutDelvList" : Return New JaldaTo.frmPrintOutDelvList(Info)
                Case "frmPrintOutProof" : Return New JaldaTo.frmPrintOutProof(Info)
                Case "frmDsDataInput" : Return New JaldaTo.frmDsDataInput(Info)
                Case "frmDsDataOutput" : Return New JaldaTo.frmDsDataOutput(Info)
                Case "FrmNonPackSelect" : Return New JaldaTo.FrmNonPackSelect(Info)
                '請求・支払
                Case "FrmInvoiceList" : Return New MelvoDex.FrmInvoiceList(Info)
                Case "FrmInvoiceFixDataInput" : Return New MelvoDex.FrmInvoiceFixDataInput(Info)
                Case "FrmInvoiceFix" : Return New MelvoDex.FrmInvoiceFix(Info)
                Case "FrmInvoiceFixCancel" : Return New MelvoDex.FrmInvoiceFixCancel(Info)
                Case "FrmInvoiceDataSend" : Return New MelvoDex.FrmInvoiceDataSend(Info)
                Case "frmPrintOutInvoice" : Return New MelvoDex.frmPrintOutInvoice(Info)
                Case "FrmInvoiceDataOutput" : Return New MelvoDex.FrmInvoiceDataOutput(Info)
                Case "FrmPaymentList" : Return New MelvoDex.FrmPaymentList(Info)
                Case "frmPrintOutPayment" : Return New MelvoDex.frmPrintOutPayment(Info)
                Case "FrmPaymentDataOutput" : Return New MelvoDex.FrmPaymentDataOutput(Info)
                Case "FrmInvoicePaymentDiffList" : Return New MelvoDex.FrmInvoicePaymentDiffList(Info)
                'マスタ
                Case "FrmStoreMaster" : Return New CyveVex.FrmStoreMaster(Info)
                Case "FrmItemMaster" : Return New CyveVex.FrmItemMaster(Info)
                ' The two seller master screens take an extra argument of 2 in addition to Info.
                Case "FrmSellerMaster" : Return New CyveVex.FrmSellerMaster(Info, 2)
                Case "FrmSimpleSellerMaster" : Return New CyveVex.FrmSimpleSellerMaster(Info, 2)
                Case "FrmChainManage" : Return New CyveVex.FrmChainManage(Info)
                Case "FrmAutoNumberingMaster" : Return New CyveVex.FrmAutoNumberingMaster(Info)
                'データ受信・プリンタ設定
                Case "frmReceive" : Return New BrariLio.frmReceive(Info)
                Case "frmPrintSet" : Return New SelsaRex.frmPrintSet(Info)
            End Select
            Return Nothing
        End Function

        ''' <summary>
        ''' Returns the VALUE of the first row matching all three keys, or an empty string when none
        ''' matches. If rows are duplicated, only the first in table order is used. For example,
        ''' ConfValue("quateRenGM", "btnA", "TEXT") returns that button's caption.
        ''' </summary>
        Friend Function ConfValue(ByVal strFormName As String, ByVal strButtonName As String, ByVal strKey2 As String) As String
            Dim dr() As DataRow = m_ITZ99Z.p_ITZ09E.p_dsSysConf.Tables(0).Select("KUBUN = '" & strFormName & "' AND KEY1 = '" & strButtonName & "' AND KEY2 = '" & strKey2 & "'")
            If dr.Length = 0 Then Return String.Empty
            Return dr(0)("VALUE").ToString
        End Function

    End Class

End Namespace
