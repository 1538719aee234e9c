Namespace Global.ITZP

    ''' <summary>
    ''' メッセージ表示：iTeran設定の行 KUBUN = 'MSG', KEY1 = 番号, KEY2 = 種別(I/W/E/Q), VALUE = 文言（{0} に追加文言）
    ''' </summary>
    Public Class ClsITZ09C

        ''' <summary>
        ''' The configuration object is kept rather than its table, so each call reads the current
        ''' p_dsiTeranConf and sees a table reloaded by GetConfFile.
        ''' </summary>
        Private ReadOnly m_ITZ09E As ClsITZ09E

        Public Sub New(ByVal objITZ09E As ClsITZ09E)
            m_ITZ09E = objITZ09E
        End Sub

        Public Function ShowMsgBox(ByVal intMsgNo As Integer, ByVal strAddMsg As String, ByVal strTitle As String) As MsgBoxResult
            Dim strMsg As String = strAddMsg
            Dim style As MsgBoxStyle = MsgBoxStyle.Information
            ' Only the first matching row is used. With no row, strAddMsg alone is shown in an
            ' information box.
            Dim dr() As DataRow = m_ITZ09E.p_dsiTeranConf.Tables(0).Select("KUBUN = 'MSG' AND KEY1 = '" & intMsgNo & "'")
            If dr.Length > 0 Then
                strMsg = dr(0)("VALUE").ToString.Replace("{0}", strAddMsg).Replace("\n", vbCrLf)
                ' KEY2 is upper-cased, so "q" also gives Yes/No buttons and the caller gets Yes or
                ' No back. Any other KEY2 leaves the information style.
                Select Case dr(0)("KEY2").ToString.ToUpper
                    Case "W" : style = MsgBoxStyle.Exclamation
                    Case "E" : style = MsgBoxStyle.Critical
                    Case "Q" : style = MsgBoxStyle.Question Or MsgBoxStyle.YesNo
                End Select
            End If
            Return MsgBox(strMsg, style, strTitle)
        End Function

    End Class

End Namespace
