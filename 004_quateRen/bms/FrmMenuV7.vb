Imports System.IO

''' <summary>
''' BMS対応システムのメニュー（V7の業務メニュー）。見出しと表示はチェーンの画面定義（DISP_FrmMenuV7.xml、
''' マスタメニューは DISP_FrmV7MasterMenu.xml）の OBJECT（NAME = 項目名）で決まる。
''' メインメニューはチェーンを選ぶ：BMSチェーンはこのメニューで、非BMSチェーンは quateRen に戻って開く。
''' </summary>
Public Class FrmMenuV7
    Inherits Form

    ''' <summary>
    ''' Nothing in the main menu until a chain is chosen; the buttons stay hidden until then, so
    ''' cmd_Click is not reached without it.
    ''' </summary>
    Private Info As IT2ShareInfo.clsShareInfo
    Private scr As IT2ScreenCtl.clsScreenCtl
    ''' <summary>
    ''' Screen definition name, read as &lt;name&gt;.xml from the chain's XML folder and also used
    ''' as the form Name.
    ''' </summary>
    Private ReadOnly m_strDispID As String
    Private ReadOnly m_strStartChain As String
    Private ReadOnly m_blnTrial As Boolean
    Private ReadOnly m_btns As New List(Of Button)
    Private lblMenu As New Label
    ''' <summary>
    ''' Created only by the main menu constructor, so Nothing marks a submenu in OnLoad and
    ''' Relayout.
    ''' </summary>
    Private WithEvents cboChain As ComboBox
    Private WithEvents btnClose As New Button
    ''' <summary>
    ''' Suffix that both shows a chain as non-BMS in the list and is tested with EndsWith when one
    ''' is chosen.
    ''' </summary>
    Private Const c_OLD_SYSTEM As String = "  [非BMS対応システム]"

    ''' <summary>戻り先の quateRen に渡すチェーン（Nothing なら戻らない）</summary>
    Public p_strBackChain As String = Nothing

    'メインメニュー
    Public Sub New(ByVal strChainCode As String, ByVal blnTrial As Boolean)
        ' The submenu constructor runs first with no Info; the chain list then goes into the space
        ' above the first button row at y 80.
        Me.New(Nothing, "DISP_FrmMenuV7", BmsMenu.MAIN_KEYS)
        m_strStartChain = strChainCode
        m_blnTrial = blnTrial
        cboChain = New ComboBox
        cboChain.DropDownStyle = ComboBoxStyle.DropDownList
        cboChain.SetBounds(20, 44, 510, 24)
        Me.Controls.Add(cboChain)
    End Sub

    'サブメニュー（マスタメンテナンス）
    Public Sub New(ByRef prmInfo As IT2ShareInfo.clsShareInfo, ByVal strDispID As String, ByVal strKeys() As String)
        Info = prmInfo
        m_strDispID = strDispID
        Me.Name = strDispID
        Me.StartPosition = FormStartPosition.CenterScreen
        Me.FormBorderStyle = FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.Font = New Font("MS UI Gothic", 11.25!)
        lblMenu.Name = "lblMenu"
        lblMenu.SetBounds(20, 12, 510, 24)
        Me.Controls.Add(lblMenu)
        For i As Integer = 0 To strKeys.Length - 1
            Dim btn As New Button
            btn.Name = strKeys(i)
            btn.Text = strKeys(i)
            ' Two columns 260 apart and rows 50 apart: key 0 at (20, 80), key 1 at (280, 80), key
            ' 2 at (20, 130).
            btn.SetBounds(20 + (i Mod 2) * 260, 80 + (i \ 2) * 50, 250, 42)
            AddHandler btn.Click, AddressOf cmd_Click
            m_btns.Add(btn)
        Next
        Me.Controls.AddRange(m_btns.ToArray)
        ' Placed under the last row: 5 keys give (5 + 1) \ 2 = 3 rows, so the button's top is 90 +
        ' 150 = 240.
        btnClose.SetBounds(430, 90 + ((strKeys.Length + 1) \ 2) * 50, 100, 34)
        btnClose.Text = "閉じる"
        Me.Controls.Add(btnClose)
        Me.ClientSize = New Size(550, btnClose.Bottom + 12)
    End Sub

    Protected Overrides Sub OnShown(ByVal e As EventArgs)
        MyBase.OnShown(e)
        ' A child's Visible reads False while its form is not shown, so the layout that skips
        ' hidden buttons can only run after the form appears.
        Relayout()
    End Sub

    '表示する項目を２列に詰めて並べる
    Private Sub Relayout()
        Dim intNo As Integer = 0
        ' Submenus have no chain list, so their buttons start higher.
        Dim intTop As Integer = If(cboChain Is Nothing, 48, 80)
        For Each btn As Button In m_btns
            If Not btn.Visible Then Continue For
            ' Only visible buttons take a slot, so hidden ones leave no gap; three visible buttons
            ' take two rows.
            btn.Location = New Point(20 + (intNo Mod 2) * 260, intTop + (intNo \ 2) * 50)
            intNo += 1
        Next
        ' With three visible buttons, (3 + 1) \ 2 = 2 rows put the close button 110 below intTop.
        btnClose.Top = intTop + 10 + ((intNo + 1) \ 2) * 50
        Me.ClientSize = New Size(550, btnClose.Bottom + 12)
    End Sub

    Protected Overrides Sub OnLoad(ByVal e As EventArgs)
        MyBase.OnLoad(e)
        ' A submenu already has Info, so its definition is applied at once.
        If cboChain Is Nothing Then
            SetScreen()
            Exit Sub
        End If
        Me.Text = "BMS対応システム" & If(m_blnTrial, "　【試用版】", String.Empty)
        lblMenu.Text = "チェーンを選択して下さい。"
        For Each btn As Button In m_btns
            btn.Visible = False
        Next
        Dim db As ITZP.ClsITZ09D = BmsMenu.ITZ99Z.p_ITZ09D
        ' BST_FIL_NUM2 <> 2 sorts false before true, so BMS chains (value 2) come first, then by
        ' code; each item reads "code:name", with the suffix added for non-BMS chains.
        For Each dr As DataRow In db.GetDataTable("SELECT DISTINCT BST_SYA_CD, BST_BST_NM, BST_FIL_NUM2 FROM ITMBST WHERE BST_DATA_KBN = '0' AND BST_DEL_F = 0 ORDER BY BST_FIL_NUM2 <> 2, BST_SYA_CD").Rows
            cboChain.Items.Add(dr(0).ToString & ":" & dr(1).ToString & If(CInt(dr(2)) = 2, String.Empty, c_OLD_SYSTEM))
        Next
        For i As Integer = 0 To cboChain.Items.Count - 1
            ' Only a BMS chain whose code matches the start argument is preselected; setting
            ' SelectedIndex raises SelectedIndexChanged, which builds Info and the screen.
            If CStr(cboChain.Items(i)).StartsWith(m_strStartChain & ":") AndAlso Not CStr(cboChain.Items(i)).EndsWith(c_OLD_SYSTEM) Then cboChain.SelectedIndex = i
        Next
    End Sub

    Private Sub cboChain_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles cboChain.SelectedIndexChanged
        Dim strItem As String = CStr(cboChain.SelectedItem)
        ' The chain code is the text before the first ":" of the item.
        Dim strChain As String = strItem.Substring(0, strItem.IndexOf(":"))
        If strItem.EndsWith(c_OLD_SYSTEM) Then
            '非BMSチェーン：quateRen をそのチェーンで起動して終わる
            p_strBackChain = strChain
            Me.Close()
            Exit Sub
        End If
        ' A new Info is built for each chosen chain, with the chain's first vendor as its user.
        Dim strRoot As String = BmsMenu.ITZ99Z.Combine("..", String.Empty)
        Info = New IT2ShareInfo.clsShareInfo(strRoot, strChain, BmsMenu.FirstVendor(BmsMenu.ITZ99Z.p_ITZ09D, strChain))
        SetScreen()
    End Sub

    '画面定義から見出しと表示を設定する
    Private Sub SetScreen()
        Try
            ' scr is rebuilt for each chain, so CreateScreen always reads the current chain's
            ' definition.
            scr = New IT2ScreenCtl.clsScreenCtl(Info.DBECTL, Info.CHAIN_CODE, Info.USER_CODE)
            scr.initScreen(Path.Combine(Info.DIR_CHAIN_XML, m_strDispID & ".xml"))
            Me.Text = scr.getMyTitle() & If(m_blnTrial, "　【試用版】", String.Empty)
            scr.setSimpleObjectProperty(lblMenu)
            For Each btn As Button In m_btns
                ' Buttons are made visible again before the definition is applied, so a failure
                ' from the previous chain does not carry over.
                btn.Visible = True
                scr.setSimpleObjectProperty(btn)
            Next
            ' During OnLoad the form is not visible yet; OnShown does the layout then.
            If Me.Visible Then Relayout()
        Catch ex As Exception
            ' On failure no button is left to open a screen with a definition that was not loaded.
            For Each btn As Button In m_btns
                btn.Visible = False
            Next
            MsgBox("画面の作成に失敗しました" & vbNewLine & ex.Message, MsgBoxStyle.Critical, Me.Text)
        End Try
    End Sub

    Private Sub cmd_Click(ByVal sender As Object, ByVal e As EventArgs)
        ' An empty user code is what FirstVendor gives when the chain has no vendor.
        If Info.USER_CODE = String.Empty Then
            MsgBox("初期設定画面より取引先を登録して下さい。", MsgBoxStyle.Information, Me.Text)
            Exit Sub
        End If
        Dim frm As Form = Nothing
        Try
            ' The button's Name holds its menu key; its Text is the caption from the definition.
            frm = BmsMenu.CreateScreen(CType(sender, Button).Name, Info, scr)
            If frm Is Nothing Then Exit Sub
            ' History is recorded only when a screen was actually created.
            Info.setProcHistory(Me.Text, CType(sender, Button).Text)
            ITXP.ClsITX000.ShowScreen(frm)
        Catch ex As Exception
            MsgBox("画面を開けませんでした" & vbNewLine & ex.Message, MsgBoxStyle.Critical, Me.Text)
        Finally
            ' The screen is disposed whether ShowScreen returned or threw.
            If frm IsNot Nothing Then frm.Dispose()
        End Try
    End Sub

    Private Sub btnClose_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

End Class
