Namespace IT2ScreenCtl
    Partial Public Class frmBaseListMR
        Inherits System.Windows.Forms.Form

        Protected components As System.ComponentModel.IContainer
        Protected Friend WithEvents cboWhere1 As IT2CommonLib.IT2EXCcmbBox
        Protected Friend WithEvents cboWhere2 As IT2CommonLib.IT2EXCcmbBox
        Protected Friend WithEvents cboWhere3 As IT2CommonLib.IT2EXCcmbBox
        Protected Friend WithEvents cboWhere4 As IT2CommonLib.IT2EXCcmbBox
        Protected Friend WithEvents cboWhere5 As IT2CommonLib.IT2EXCcmbBox
        Protected Friend WithEvents GrpWhereDate As GroupBox
        Protected Friend WithEvents lblWhereDate As Label
        Protected Friend WithEvents txtDateFrom As IT2CommonLib.IT2EXCtextBox
        Protected Friend WithEvents txtDateTo As IT2CommonLib.IT2EXCtextBox
        Protected Friend WithEvents grpList As GroupBox
        Protected Friend WithEvents GrpWhereAdd As GroupBox
        Protected Friend WithEvents ctlImageList As ImageList
        Protected Friend WithEvents oemImageList As ImageList
        Protected Friend WithEvents GcMultiRow1 As IT2EXECMultiRow.GcMultiRow
        Protected Friend WithEvents ctlGamen As Panel
        Protected Friend WithEvents Label1 As Label
        Protected Friend WithEvents lblWhere1 As Label
        Protected Friend WithEvents lblWhere2 As Label
        Protected Friend WithEvents lblWhere3 As Label
        Protected Friend WithEvents lblWhere4 As Label
        Protected Friend WithEvents lblWhere5 As Label
        Protected Friend WithEvents ctlToolBer_Exit As ToolBar
        Protected Friend WithEvents btnSearch As Button

        '部品の生成と配置 (派生画面のデザイナーが名前・位置・表示を上書きする)
        Private Sub InitializeComponent()
            components = New System.ComponentModel.Container()
            cboWhere1 = New IT2CommonLib.IT2EXCcmbBox() : cboWhere1.Name = "cboWhere1"
            cboWhere2 = New IT2CommonLib.IT2EXCcmbBox() : cboWhere2.Name = "cboWhere2"
            cboWhere3 = New IT2CommonLib.IT2EXCcmbBox() : cboWhere3.Name = "cboWhere3"
            cboWhere4 = New IT2CommonLib.IT2EXCcmbBox() : cboWhere4.Name = "cboWhere4"
            cboWhere5 = New IT2CommonLib.IT2EXCcmbBox() : cboWhere5.Name = "cboWhere5"
            GrpWhereDate = New GroupBox() : GrpWhereDate.Name = "GrpWhereDate"
            lblWhereDate = New Label() : lblWhereDate.Name = "lblWhereDate"
            txtDateFrom = New IT2CommonLib.IT2EXCtextBox() : txtDateFrom.Name = "txtDateFrom"
            txtDateTo = New IT2CommonLib.IT2EXCtextBox() : txtDateTo.Name = "txtDateTo"
            grpList = New GroupBox() : grpList.Name = "grpList"
            GrpWhereAdd = New GroupBox() : GrpWhereAdd.Name = "GrpWhereAdd"
            ctlImageList = New ImageList(components)
            oemImageList = New ImageList(components)
            GcMultiRow1 = New IT2EXECMultiRow.GcMultiRow() : GcMultiRow1.Name = "GcMultiRow1"
            ctlGamen = New Panel() : ctlGamen.Name = "ctlGamen"
            Label1 = New Label() : Label1.Name = "Label1"
            lblWhere1 = New Label() : lblWhere1.Name = "lblWhere1"
            lblWhere2 = New Label() : lblWhere2.Name = "lblWhere2"
            lblWhere3 = New Label() : lblWhere3.Name = "lblWhere3"
            lblWhere4 = New Label() : lblWhere4.Name = "lblWhere4"
            lblWhere5 = New Label() : lblWhere5.Name = "lblWhere5"
            ctlToolBer_Exit = New ToolBar() : ctlToolBer_Exit.Name = "ctlToolBer_Exit"
            btnSearch = New Button() : btnSearch.Name = "btnSearch"
            cboWhere1.Location = New Point(8, 16) : cboWhere1.Size = New Size(110, 20)
            GrpWhereAdd.Controls.Add(cboWhere1)
            cboWhere2.Location = New Point(128, 16) : cboWhere2.Size = New Size(110, 20)
            GrpWhereAdd.Controls.Add(cboWhere2)
            cboWhere3.Location = New Point(248, 16) : cboWhere3.Size = New Size(110, 20)
            GrpWhereAdd.Controls.Add(cboWhere3)
            cboWhere4.Location = New Point(368, 16) : cboWhere4.Size = New Size(110, 20)
            GrpWhereAdd.Controls.Add(cboWhere4)
            cboWhere5.Location = New Point(488, 16) : cboWhere5.Size = New Size(110, 20)
            GrpWhereAdd.Controls.Add(cboWhere5)
            GrpWhereDate.Location = New Point(8, 88) : GrpWhereDate.Size = New Size(600, 50)
            ctlGamen.Controls.Add(GrpWhereDate)
            lblWhereDate.Location = New Point(8, 16) : lblWhereDate.Size = New Size(110, 20)
            GrpWhereDate.Controls.Add(lblWhereDate)
            txtDateFrom.Location = New Point(128, 16) : txtDateFrom.Size = New Size(110, 20)
            GrpWhereDate.Controls.Add(txtDateFrom)
            txtDateTo.Location = New Point(248, 16) : txtDateTo.Size = New Size(110, 20)
            GrpWhereDate.Controls.Add(txtDateTo)
            grpList.Location = New Point(8, 90) : grpList.Size = New Size(980, 300)
            ctlGamen.Controls.Add(grpList)
            GrpWhereAdd.Location = New Point(8, 4) : GrpWhereAdd.Size = New Size(980, 80)
            ctlGamen.Controls.Add(GrpWhereAdd)
            GcMultiRow1.Location = New Point(8, 16) : GcMultiRow1.Size = New Size(960, 230) : GcMultiRow1.Anchor = AnchorStyles.Top Or AnchorStyles.Left Or AnchorStyles.Right Or AnchorStyles.Bottom
            grpList.Controls.Add(GcMultiRow1)
            ctlGamen.Location = New Point(0, 56) : ctlGamen.Size = New Size(1000, 600)
            Me.Controls.Add(ctlGamen)
            Label1.Location = New Point(8, 560) : Label1.Size = New Size(110, 20)
            ctlGamen.Controls.Add(Label1)
            lblWhere1.Location = New Point(608, 16) : lblWhere1.Size = New Size(110, 20)
            GrpWhereAdd.Controls.Add(lblWhere1)
            lblWhere2.Location = New Point(728, 16) : lblWhere2.Size = New Size(110, 20)
            GrpWhereAdd.Controls.Add(lblWhere2)
            lblWhere3.Location = New Point(848, 16) : lblWhere3.Size = New Size(110, 20)
            GrpWhereAdd.Controls.Add(lblWhere3)
            lblWhere4.Location = New Point(8, 38) : lblWhere4.Size = New Size(110, 20)
            GrpWhereAdd.Controls.Add(lblWhere4)
            lblWhere5.Location = New Point(128, 38) : lblWhere5.Size = New Size(110, 20)
            GrpWhereAdd.Controls.Add(lblWhere5)
            ctlToolBer_Exit.Dock = DockStyle.None : ctlToolBer_Exit.Appearance = ToolBarAppearance.Flat : ctlToolBer_Exit.ButtonSize = New Size(60, 50) : ctlToolBer_Exit.Location = New Point(8, 0) : ctlToolBer_Exit.Size = New Size(70, 55)
            Me.Controls.Add(ctlToolBer_Exit)
            btnSearch.Location = New Point(248, 38) : btnSearch.Size = New Size(110, 20)
            GrpWhereAdd.Controls.Add(btnSearch)
            ctlToolBer_Exit.Buttons.Add(New ToolBarButton("終了"))
            Me.ClientSize = New Size(1000, 660) : Me.KeyPreview = True : Me.StartPosition = FormStartPosition.CenterScreen
        End Sub

    End Class

End Namespace
