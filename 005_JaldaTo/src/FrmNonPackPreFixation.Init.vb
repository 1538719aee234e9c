' FrmNonPackPreFixation のデザイナ部品配置（InitializeComponent）
Partial Public Class FrmNonPackPreFixation

    ''' <summary>
    ''' Builds a textbox at (x, y) with width w and a fixed height of 19, optionally read-only, adds
    ''' it to p and returns it so the caller can keep it in a field.
    ''' </summary>
    Private Function T(ByVal p As Control, ByVal nm As String, ByVal x As Integer, ByVal y As Integer, ByVal w As Integer, Optional ByVal ro As Boolean = False) As IT2CommonLib.IT2EXCtextBox
        Dim c As New IT2CommonLib.IT2EXCtextBox
        c.Name = nm : c.Location = New Point(x, y) : c.Size = New Size(w, 19) : c.ReadOnly = ro
        p.Controls.Add(c)
        Return c
    End Function

    ''' <summary>
    ''' Builds a label of height 19 with text aligned middle-left, adds it to p and returns it.
    ''' </summary>
    Private Function L(ByVal p As Control, ByVal nm As String, ByVal txt As String, ByVal x As Integer, ByVal y As Integer, ByVal w As Integer) As Label
        Dim c As New Label
        c.Name = nm : c.Text = txt : c.Location = New Point(x, y) : c.Size = New Size(w, 19) : c.TextAlign = ContentAlignment.MiddleLeft
        p.Controls.Add(c)
        Return c
    End Function

    ''' <summary>
    ''' Builds a combo box of height 20 at (x, y) with width w, adds it to p and returns it.
    ''' </summary>
    Private Function Cb(ByVal p As Control, ByVal nm As String, ByVal x As Integer, ByVal y As Integer, ByVal w As Integer) As IT2CommonLib.IT2EXCcmbBox
        Dim c As New IT2CommonLib.IT2EXCcmbBox
        c.Name = nm : c.Location = New Point(x, y) : c.Size = New Size(w, 20)
        p.Controls.Add(c)
        Return c
    End Function

    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.SuspendLayout()
        Me.ImageList1 = New ImageList(Me.components)
        Me.oemImageList = New ImageList(Me.components)
        Me.ContextMenu1 = New ContextMenu
        Me.pnlWhere = New Panel With {.Name = "pnlWhere", .Dock = DockStyle.Top, .Height = 150}
        Me.pnlList = New Panel With {.Name = "pnlList", .Dock = DockStyle.Fill}
        Me.grpSearchCondition = New GroupBox With {.Name = "grpSearchCondition", .Text = "検索条件", .Location = New Point(8, 40), .Size = New Size(470, 104)}
        Me.grpShipmentPackingInfo = New GroupBox With {.Name = "grpShipmentPackingInfo", .Text = "出荷梱包情報", .Location = New Point(486, 40), .Size = New Size(420, 104)}
        Me.grpList = New GroupBox With {.Name = "grpList", .Text = "明細", .Location = New Point(8, 4), .Size = New Size(898, 316)}
        Me.pnlWhere.Controls.AddRange(New Control() {Me.grpSearchCondition, Me.grpShipmentPackingInfo})
        Me.pnlList.Controls.Add(Me.grpList)

        '検索条件
        Dim g As GroupBox = Me.grpSearchCondition
        Me.lblProcDate = L(g, "lblProcDate", "処理日", 8, 18, 70)
        Me.txtProcDate = T(g, "txtProcDate", 80, 18, 90, True)
        Me.lblProcDateName = L(g, "lblProcDateName", "日付区分", 180, 18, 70)
        Me.txtProcDateName = T(g, "txtProcDateName", 250, 18, 100, True)
        Me.lblDirectDelv = L(g, "lblDirectDelv", "直納先", 8, 42, 70)
        Me.cboDirectDelv = Cb(g, "cboDirectDelv", 80, 42, 380)
        Me.lblDelvService = L(g, "lblDelvService", "運送便", 8, 64, 70)
        Me.cboDelvService = Cb(g, "cboDelvService", 80, 64, 380)
        Me.lblFinalDelv = L(g, "lblFinalDelv", "最終納品先", 8, 86, 70)
        Me.cboFinalDelv = Cb(g, "cboFinalDelv", 80, 86, 380)
        g.Height = 112 : Me.grpShipmentPackingInfo.Height = 112 : Me.pnlWhere.Height = 158

        '出荷梱包情報
        g = Me.grpShipmentPackingInfo
        Me.lblCagotena = L(g, "lblCagotena", "カゴテナ", 8, 18, 70)
        Me.txtCagotena = T(g, "txtCagotena", 80, 18, 100)
        Me.lblShipDate = L(g, "lblShipDate", "出荷日", 8, 42, 70)
        Me.txtShipDate = T(g, "txtShipDate", 80, 42, 100)
        Me.btnPackingAdd = New Button With {.Name = "btnPackingAdd", .Text = "梱包No.新規発行", .Location = New Point(8, 70), .Size = New Size(172, 26)}
        g.Controls.Add(Me.btnPackingAdd)
        Me.lblPackageNoList = L(g, "lblPackageNoList", "梱包No.", 190, 18, 60)
        Me.LstPackageNoList = New ListBox With {.Name = "LstPackageNoList", .Location = New Point(250, 18), .Size = New Size(160, 60)}
        g.Controls.Add(Me.LstPackageNoList)
        Me.lblPackageCount = L(g, "lblPackageCount", "梱包数", 190, 84, 60)
        Me.txtPackageCount = T(g, "txtPackageCount", 250, 84, 60, True)
        Me.lblPiece = L(g, "lblPiece", "個", 312, 84, 30)

        'ツールバー
        Me.toolbtnTmpFix = New ToolBarButton With {.Text = "仮確定"}
        Me.toolbtnRelease = New ToolBarButton With {.Text = "解除"}
        Me.toolbtnAllCheck = New ToolBarButton With {.Text = "全選択"}
        Me.toolbtnAllClear = New ToolBarButton With {.Text = "全解除"}
        Me.toolbtnFix = New ToolBarButton With {.Text = "確定"}
        Me.toolbtnExit = New ToolBarButton With {.Text = "閉じる"}
        Me.ctlToolBer = New ToolBar With {.Name = "ctlToolBer", .Dock = DockStyle.None, .Location = New Point(8, 4), .Size = New Size(160, 36), .ButtonSize = New Size(70, 26), .Appearance = ToolBarAppearance.Flat}
        Me.ctlToolBer.Buttons.AddRange(New ToolBarButton() {Me.toolbtnTmpFix, Me.toolbtnRelease})
        Me.ctlToolBer2 = New ToolBar With {.Name = "ctlToolBer2", .Dock = DockStyle.None, .Location = New Point(176, 4), .Size = New Size(160, 36), .ButtonSize = New Size(70, 26), .Appearance = ToolBarAppearance.Flat}
        Me.ctlToolBer2.Buttons.AddRange(New ToolBarButton() {Me.toolbtnAllCheck, Me.toolbtnAllClear})
        Me.ToolBar2 = New ToolBar With {.Name = "ToolBar2", .Dock = DockStyle.None, .Location = New Point(344, 4), .Size = New Size(80, 36), .ButtonSize = New Size(70, 26), .Appearance = ToolBarAppearance.Flat}
        Me.ToolBar2.Buttons.Add(Me.toolbtnFix)
        Me.ToolBar1 = New ToolBar With {.Name = "ToolBar1", .Dock = DockStyle.None, .Location = New Point(826, 4), .Size = New Size(80, 36), .ButtonSize = New Size(70, 26), .Appearance = ToolBarAppearance.Flat}
        Me.ToolBar1.Buttons.Add(Me.toolbtnExit)
        Me.pnlWhere.Controls.AddRange(New Control() {Me.ctlToolBer, Me.ctlToolBer2, Me.ToolBar2, Me.ToolBar1})

        '一覧: 見出し lblColA..K、行 1..12、ページング
        g = Me.grpList
        Const W As Integer = 76
        Me.lblColA = L(g, "lblColA", "", 8, 16, W) : Me.lblColB = L(g, "lblColB", "", 28 + W, 16, W) : Me.lblColC = L(g, "lblColC", "", 28 + W * 2, 16, W)
        Me.lblColD = L(g, "lblColD", "", 28 + W * 3, 16, W) : Me.lblColE = L(g, "lblColE", "", 28 + W * 4, 16, W) : Me.lblColF = L(g, "lblColF", "", 28 + W * 5, 16, W)
        Me.lblColG = L(g, "lblColG", "", 28 + W * 6, 16, W) : Me.lblColH = L(g, "lblColH", "", 28 + W * 7, 16, W) : Me.lblColI = L(g, "lblColI", "", 28 + W * 8, 16, W)
        Me.lblColJ = L(g, "lblColJ", "", 28 + W * 9, 16, W) : Me.lblColK = L(g, "lblColK", "", 28 + W * 10, 16, W)
        For Each h As Control In g.Controls : h.Height = 35 : Next   '見出しは二行（直接納品先名称 などは列の幅に一行で入らない）
        Me.chkColA1 = C(1) : Me.chkColA2 = C(2) : Me.chkColA3 = C(3) : Me.chkColA4 = C(4) : Me.chkColA5 = C(5) : Me.chkColA6 = C(6)
        Me.chkColA7 = C(7) : Me.chkColA8 = C(8) : Me.chkColA9 = C(9) : Me.chkColA10 = C(10) : Me.chkColA11 = C(11) : Me.chkColA12 = C(12)
        Me.txtColA1 = X("A", 1) : Me.txtColB1 = X("B", 1) : Me.txtColC1 = X("C", 1) : Me.txtColD1 = X("D", 1) : Me.txtColE1 = X("E", 1) : Me.txtColF1 = X("F", 1) : Me.txtColG1 = X("G", 1) : Me.txtColH1 = X("H", 1) : Me.txtColI1 = X("I", 1) : Me.txtColJ1 = X("J", 1) : Me.txtColK1 = X("K", 1)
        Me.txtColA2 = X("A", 2) : Me.txtColB2 = X("B", 2) : Me.txtColC2 = X("C", 2) : Me.txtColD2 = X("D", 2) : Me.txtColE2 = X("E", 2) : Me.txtColF2 = X("F", 2) : Me.txtColG2 = X("G", 2) : Me.txtColH2 = X("H", 2) : Me.txtColI2 = X("I", 2) : Me.txtColJ2 = X("J", 2) : Me.txtColK2 = X("K", 2)
        Me.txtColA3 = X("A", 3) : Me.txtColB3 = X("B", 3) : Me.txtColC3 = X("C", 3) : Me.txtColD3 = X("D", 3) : Me.txtColE3 = X("E", 3) : Me.txtColF3 = X("F", 3) : Me.txtColG3 = X("G", 3) : Me.txtColH3 = X("H", 3) : Me.txtColI3 = X("I", 3) : Me.txtColJ3 = X("J", 3) : Me.txtColK3 = X("K", 3)
        Me.txtColA4 = X("A", 4) : Me.txtColB4 = X("B", 4) : Me.txtColC4 = X("C", 4) : Me.txtColD4 = X("D", 4) : Me.txtColE4 = X("E", 4) : Me.txtColF4 = X("F", 4) : Me.txtColG4 = X("G", 4) : Me.txtColH4 = X("H", 4) : Me.txtColI4 = X("I", 4) : Me.txtColJ4 = X("J", 4) : Me.txtColK4 = X("K", 4)
        Me.txtColA5 = X("A", 5) : Me.txtColB5 = X("B", 5) : Me.txtColC5 = X("C", 5) : Me.txtColD5 = X("D", 5) : Me.txtColE5 = X("E", 5) : Me.txtColF5 = X("F", 5) : Me.txtColG5 = X("G", 5) : Me.txtColH5 = X("H", 5) : Me.txtColI5 = X("I", 5) : Me.txtColJ5 = X("J", 5) : Me.txtColK5 = X("K", 5)
        Me.txtColA6 = X("A", 6) : Me.txtColB6 = X("B", 6) : Me.txtColC6 = X("C", 6) : Me.txtColD6 = X("D", 6) : Me.txtColE6 = X("E", 6) : Me.txtColF6 = X("F", 6) : Me.txtColG6 = X("G", 6) : Me.txtColH6 = X("H", 6) : Me.txtColI6 = X("I", 6) : Me.txtColJ6 = X("J", 6) : Me.txtColK6 = X("K", 6)
        Me.txtColA7 = X("A", 7) : Me.txtColB7 = X("B", 7) : Me.txtColC7 = X("C", 7) : Me.txtColD7 = X("D", 7) : Me.txtColE7 = X("E", 7) : Me.txtColF7 = X("F", 7) : Me.txtColG7 = X("G", 7) : Me.txtColH7 = X("H", 7) : Me.txtColI7 = X("I", 7) : Me.txtColJ7 = X("J", 7) : Me.txtColK7 = X("K", 7)
        Me.txtColA8 = X("A", 8) : Me.txtColB8 = X("B", 8) : Me.txtColC8 = X("C", 8) : Me.txtColD8 = X("D", 8) : Me.txtColE8 = X("E", 8) : Me.txtColF8 = X("F", 8) : Me.txtColG8 = X("G", 8) : Me.txtColH8 = X("H", 8) : Me.txtColI8 = X("I", 8) : Me.txtColJ8 = X("J", 8) : Me.txtColK8 = X("K", 8)
        Me.txtColA9 = X("A", 9) : Me.txtColB9 = X("B", 9) : Me.txtColC9 = X("C", 9) : Me.txtColD9 = X("D", 9) : Me.txtColE9 = X("E", 9) : Me.txtColF9 = X("F", 9) : Me.txtColG9 = X("G", 9) : Me.txtColH9 = X("H", 9) : Me.txtColI9 = X("I", 9) : Me.txtColJ9 = X("J", 9) : Me.txtColK9 = X("K", 9)
        Me.txtColA10 = X("A", 10) : Me.txtColB10 = X("B", 10) : Me.txtColC10 = X("C", 10) : Me.txtColD10 = X("D", 10) : Me.txtColE10 = X("E", 10) : Me.txtColF10 = X("F", 10) : Me.txtColG10 = X("G", 10) : Me.txtColH10 = X("H", 10) : Me.txtColI10 = X("I", 10) : Me.txtColJ10 = X("J", 10) : Me.txtColK10 = X("K", 10)
        Me.txtColA11 = X("A", 11) : Me.txtColB11 = X("B", 11) : Me.txtColC11 = X("C", 11) : Me.txtColD11 = X("D", 11) : Me.txtColE11 = X("E", 11) : Me.txtColF11 = X("F", 11) : Me.txtColG11 = X("G", 11) : Me.txtColH11 = X("H", 11) : Me.txtColI11 = X("I", 11) : Me.txtColJ11 = X("J", 11) : Me.txtColK11 = X("K", 11)
        Me.txtColA12 = X("A", 12) : Me.txtColB12 = X("B", 12) : Me.txtColC12 = X("C", 12) : Me.txtColD12 = X("D", 12) : Me.txtColE12 = X("E", 12) : Me.txtColF12 = X("F", 12) : Me.txtColG12 = X("G", 12) : Me.txtColH12 = X("H", 12) : Me.txtColI12 = X("I", 12) : Me.txtColJ12 = X("J", 12) : Me.txtColK12 = X("K", 12)
        Me.ScrollBar = New System.Windows.Forms.VScrollBar With {.Name = "ScrollBar", .Location = New Point(28 + W * 11 + 4, 52), .Size = New Size(17, 252), .Maximum = 30, .LargeChange = 12, .Visible = False}
        g.Controls.Add(Me.ScrollBar)
        Me.picBefore = New PictureBox With {.Name = "picBefore", .Location = New Point(616, 324), .Size = New Size(32, 16), .BorderStyle = BorderStyle.FixedSingle, .Image = IT2ScreenCtl.PageArrowImage(False), .SizeMode = PictureBoxSizeMode.StretchImage, .Visible = False}
        Me.txtPageNow = T(Me.pnlList, "txtPageNow", 656, 324, 32, True)
        Me.lblPaging = L(Me.pnlList, "lblPaging", "／", 688, 324, 16)
        Me.txtPageMax = T(Me.pnlList, "txtPageMax", 704, 324, 32, True)
        Me.txtPageNow.TextMode = 1 : Me.txtPageNow.Text = "1" : Me.txtPageMax.TextMode = 1 : Me.txtPageMax.Text = "1"
        Me.txtPageNow.Visible = False : Me.txtPageMax.Visible = False : Me.lblPaging.Visible = False
        Me.picNext = New PictureBox With {.Name = "picNext", .Location = New Point(744, 324), .Size = New Size(32, 16), .BorderStyle = BorderStyle.FixedSingle, .Image = IT2ScreenCtl.PageArrowImage(True), .SizeMode = PictureBoxSizeMode.StretchImage, .Visible = False}
        Me.pnlList.Controls.AddRange(New Control() {Me.picBefore, Me.picNext})

        Me.ClientSize = New Size(914, 516)
        Me.Controls.Add(Me.pnlList)
        Me.Controls.Add(Me.pnlWhere)
        Me.Name = "FrmNonPackPreFixation"
        Me.StartPosition = FormStartPosition.CenterScreen
        Me.Text = "FrmNonPackPreFixation"
        Me.ResumeLayout(False)
    End Sub

    ''' <summary>
    ''' Builds the checkbox for row n in grpList, 21 pixels per row from y 52 (row 3 gives y 94), so
    ''' grpList must already exist. Its name is chkColA plus n, which is how OnLoad and the handler
    ''' methods find it.
    ''' </summary>
    Private Function C(ByVal n As Integer) As CheckBox
        Dim c1 As New CheckBox
        c1.Name = "chkColA" & n : c1.Tag = "chkColA" : c1.Location = New Point(8, 52 + (n - 1) * 21) : c1.Size = New Size(16, 19)
        grpList.Controls.Add(c1)
        Return c1
    End Function

    ''' <summary>
    ''' Builds the read-only cell for column letter col and row n, 76 pixels per column from x 28.
    ''' For example, ("C", 2) gives x 180 and y 73.
    ''' </summary>
    Private Function X(ByVal col As String, ByVal n As Integer) As IT2CommonLib.IT2EXCtextBox
        Return T(grpList, "txtCol" & col & n, 28 + (Asc(col) - Asc("A")) * 76, 52 + (n - 1) * 21, 76, True)
    End Function

End Class
