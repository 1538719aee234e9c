Namespace IT2ScreenCtl

    Partial Public Class frmBaseListMR
        Inherits System.Windows.Forms.Form

        Protected components As System.ComponentModel.IContainer
        Protected Friend WithEvents cboWhere1, cboWhere2, cboWhere3, cboWhere4, cboWhere5 As IT2CommonLib.IT2EXCcmbBox
        Protected Friend WithEvents GrpWhereDate, grpList, GrpWhereAdd As GroupBox
        Protected Friend WithEvents lblWhereDate, Label1, lblWhere1, lblWhere2, lblWhere3, lblWhere4, lblWhere5 As Label
        Protected Friend WithEvents txtDateFrom, txtDateTo As IT2CommonLib.IT2EXCtextBox
        Protected Friend WithEvents ctlImageList, oemImageList As ImageList
        Protected Friend WithEvents GcMultiRow1 As IT2EXECMultiRow.GcMultiRow
        Protected Friend WithEvents ctlGamen As Panel
        Protected Friend WithEvents ctlToolBer_Exit As ToolBar
        Protected Friend WithEvents btnSearch As Button

        Private Function Put(Of T As Control)(ByVal c As T, ByVal name As String, ByVal parent As Control, ByVal x As Integer, ByVal y As Integer, ByVal w As Integer, ByVal h As Integer) As T
            c.Name = name : c.SetBounds(x, y, w, h) : parent.Controls.Add(c)
            Return c
        End Function

        Private Function Bar(ByVal name As String, ByVal x As Integer) As ToolBar
            Dim b As New ToolBar With {.Dock = DockStyle.None, .Appearance = ToolBarAppearance.Flat, .ButtonSize = New Size(60, 50), .ShowToolTips = True}
            Return Put(b, name, Me, x, 0, 70, 55)
        End Function

        '部品の生成と配置 (派生画面のデザイナーが名前・位置・表示を上書きする)
        Private Sub InitializeComponent()
            components = New System.ComponentModel.Container()
            ctlGamen = Put(New Panel, "ctlGamen", Me, 0, 56, 1006, 556)
            GrpWhereDate = Put(New GroupBox, "GrpWhereDate", ctlGamen, 8, 4, 980, 56)
            grpList = Put(New GroupBox, "grpList", ctlGamen, 8, 132, 980, 420)
            GrpWhereAdd = Put(New GroupBox, "GrpWhereAdd", ctlGamen, 8, 62, 980, 68)
            cboWhere1 = Put(New IT2CommonLib.IT2EXCcmbBox, "cboWhere1", GrpWhereAdd, 8, 40, 165, 20)
            cboWhere2 = Put(New IT2CommonLib.IT2EXCcmbBox, "cboWhere2", GrpWhereAdd, 184, 40, 165, 20)
            cboWhere3 = Put(New IT2CommonLib.IT2EXCcmbBox, "cboWhere3", GrpWhereAdd, 360, 40, 165, 20)
            cboWhere4 = Put(New IT2CommonLib.IT2EXCcmbBox, "cboWhere4", GrpWhereAdd, 536, 40, 165, 20)
            cboWhere5 = Put(New IT2CommonLib.IT2EXCcmbBox, "cboWhere5", GrpWhereAdd, 712, 40, 165, 20)
            lblWhereDate = Put(New Label, "lblWhereDate", GrpWhereDate, 8, 26, 110, 20)
            txtDateFrom = Put(New IT2CommonLib.IT2EXCtextBox, "txtDateFrom", GrpWhereDate, 128, 24, 110, 20)
            txtDateTo = Put(New IT2CommonLib.IT2EXCtextBox, "txtDateTo", GrpWhereDate, 266, 24, 110, 20)
            ctlImageList = New ImageList(components)
            oemImageList = New ImageList(components)
            GcMultiRow1 = Put(New IT2EXECMultiRow.GcMultiRow, "GcMultiRow1", grpList, 8, 16, 960, 266)
            Label1 = Put(New Label With {.AutoSize = True}, "Label1", GrpWhereDate, 242, 26, 20, 20)
            lblWhere1 = Put(New Label, "lblWhere1", GrpWhereAdd, 8, 16, 165, 20)
            lblWhere2 = Put(New Label, "lblWhere2", GrpWhereAdd, 184, 16, 165, 20)
            lblWhere3 = Put(New Label, "lblWhere3", GrpWhereAdd, 360, 16, 165, 20)
            lblWhere4 = Put(New Label, "lblWhere4", GrpWhereAdd, 536, 16, 165, 20)
            lblWhere5 = Put(New Label, "lblWhere5", GrpWhereAdd, 712, 16, 165, 20)
            ctlToolBer_Exit = Bar("ctlToolBer_Exit", 936)
            btnSearch = Put(New Button, "btnSearch", GrpWhereDate, 388, 22, 80, 24)
            GcMultiRow1.Anchor = AnchorStyles.Top Or AnchorStyles.Left Or AnchorStyles.Right Or AnchorStyles.Bottom
            ctlToolBer_Exit.Buttons.Add(New ToolBarButton("終了"))
            Me.ClientSize = New Size(1006, 612) : Me.KeyPreview = True : Me.StartPosition = FormStartPosition.CenterScreen
        End Sub

    End Class

End Namespace
