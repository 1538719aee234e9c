Namespace Global.ITXP

    ''' <summary>
    ''' 業務メニュー（受注・出荷、請求・支払、マスタ等）：システム設定の行 KUBUN = メニュー名（MENU_*）。
    ''' KEY1 = 'FORM' は画面タイトル、他の KEY1 はボタン名で TEXT / VISIBLE / TARGET を持ち、行の順に並べる。
    ''' </summary>
    Public Class ClsITX010
        Inherits Form

        ''' <summary>
        ''' Button clicks are sent through ShowTarget, so they get the same lookup, history entry,
        ''' error handling and disposal as the main menu.
        ''' </summary>
        Private ReadOnly m_ITX000 As ClsITX000
        Private ReadOnly m_strMenu As String
        ''' <summary>
        ''' The Info from the caller is reused for every button, so all screens opened from this
        ''' menu share one object.
        ''' </summary>
        Private ReadOnly m_Info As IT2ShareInfo.clsShareInfo
        Private lblMenu As New Label
        Private WithEvents btnClose As New Button

        Public Sub New(ByVal objITX000 As ClsITX000, ByVal objITZ99Z As ITZP.ClsITZ99Z, ByVal strMenu As String, ByRef Info As IT2ShareInfo.clsShareInfo)
            m_ITX000 = objITX000
            m_strMenu = strMenu
            m_Info = Info
            Me.Name = strMenu
            Me.StartPosition = FormStartPosition.CenterScreen
            Me.FormBorderStyle = FormBorderStyle.FixedDialog
            Me.MaximizeBox = False
            Me.MinimizeBox = False
            Me.Font = New Font("MS UI Gothic", 11.25!)
            lblMenu.SetBounds(20, 12, 500, 24)
            Me.Controls.Add(lblMenu)
            Dim dtConf As DataTable = objITZ99Z.p_ITZ09E.p_dsSysConf.Tables(0)
            Dim intNo As Integer = 0
            ' Rows are taken in table order. The FORM row only carries the title, and a repeated
            ' KEY1 is skipped through ContainsKey, so each button name gets a single button.
            For Each dr As DataRow In dtConf.Select("KUBUN = '" & strMenu.Replace("'", "''") & "'")
                Dim strKey1 As String = dr("KEY1").ToString
                If strKey1.ToUpper = "FORM" OrElse Me.Controls.ContainsKey(strKey1) Then Continue For
                Dim btn As New Button
                btn.Name = strKey1
                ' The buttons form two columns. With intNo 0 the button is at (20,48), with 1 at
                ' (280,48), with 2 at (20,98) and with 3 at (280,98).
                btn.SetBounds(20 + (intNo Mod 2) * 260, 48 + (intNo \ 2) * 50, 250, 42)
                AddHandler btn.Click, AddressOf cmd_Click
                Me.Controls.Add(btn)
                intNo += 1
            Next
            ' The Close button is placed below the last row of buttons. With 3 buttons, (3+1)\2 =
            ' 2 rows gives a top of 158; with no buttons the top is 58.
            btnClose.SetBounds(430, 58 + ((intNo + 1) \ 2) * 50, 100, 34)
            btnClose.Text = "閉じる"
            Me.Controls.Add(btnClose)
            ' The height follows the Close button, with a 12-pixel margin below it.
            Me.ClientSize = New Size(550, btnClose.Bottom + 12)
            objITZ99Z.p_ITZ09E.SetFrmProp(strMenu, Me, dtConf)
            ' The label copies Me.Text only after SetFrmProp, because the title is not set
            ' anywhere before that call in this constructor.
            lblMenu.Text = Me.Text
        End Sub

        Private Sub cmd_Click(ByVal sender As Object, ByVal e As EventArgs)
            ' The sender's Name is the KEY1 button name, so ShowTarget looks up TARGET and TEXT
            ' under this menu's KUBUN.
            m_ITX000.ShowTarget(m_strMenu, CType(sender, Button).Name, m_Info)
        End Sub

        Private Sub btnClose_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnClose.Click
            Me.Close()
        End Sub

    End Class

End Namespace
