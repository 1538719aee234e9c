Namespace Global.ITXP

    ''' <summary>
    ''' システム基本メニュー：チェーンのライセンス確認と、メニューボタンから設定の機能を開く
    ''' ボタンの機能はシステム設定の行 KUBUN = 画面名, KEY1 = ボタン名, KEY2 = 'TARGET'
    ''' </summary>
    Public Class ClsITX000

        Private ReadOnly m_ITZ99Z As ITZP.ClsITZ99Z

        Public Sub New(ByVal objITZ99Z As ITZP.ClsITZ99Z)
            m_ITZ99Z = objITZ99Z
        End Sub

        ''' <summary>
        ''' パターンファイルライセンス：登録済みか、未登録なら登録画面の後、登録済みまたは試用期間内ならTrue
        ''' </summary>
        Public Function CheckLicense(ByVal strChainID As String) As Boolean
            Dim license As New PriroTia.clsLicenseCheck
            If license.checkChainLicense(strChainID) Then Return True

            Using frm As New PriroTia.frmChainLicenseInput(strChainID, m_ITZ99Z.p_strChainNM)
                frm.ShowDialog()
            End Using

            If license.checkChainLicense(strChainID) Then Return True
            Dim datLimit As Date
            Return license.checkChainTrialLimit(strChainID, datLimit)
        End Function

        Public Sub ShowFromITERANGM(ByVal strButtonName As String)
            ShowTarget("quateRenGM", strButtonName)
        End Sub

        Public Sub ShowFromITERANTM(ByVal strButtonName As String)
            ShowTarget("quateRenTM", strButtonName)
        End Sub

        Private Sub ShowTarget(ByVal strFormName As String, ByVal strButtonName As String)
            Dim strTarget As String = ConfValue(strFormName, strButtonName, "TARGET")
            Dim strCaption As String = ConfValue(strFormName, strButtonName, "TEXT")
            If strTarget = String.Empty Then
                MsgBox("「" & strCaption & "」の機能が設定されていません。", MsgBoxStyle.Exclamation, "quateRen/AE")
                Exit Sub
            End If
            Select Case strTarget
                Case Else
                    MsgBox("「" & strCaption & "」（" & strTarget & "）はこのシステムでは利用できません。", MsgBoxStyle.Exclamation, "quateRen/AE")
            End Select
        End Sub

        Private Function ConfValue(ByVal strFormName As String, ByVal strButtonName As String, ByVal strKey2 As String) As String
            Dim dr() As DataRow = m_ITZ99Z.p_ITZ09E.p_dsSysConf.Tables(0).Select("KUBUN = '" & strFormName & "' AND KEY1 = '" & strButtonName & "' AND KEY2 = '" & strKey2 & "'")
            If dr.Length = 0 Then Return String.Empty
            Return dr(0)("VALUE").ToString
        End Function

    End Class

End Namespace
