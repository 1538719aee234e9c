Namespace Global.ITXP

    ''' <summary>
    ''' お知らせ表示画面：閉じるとき newDate までを既読にする
    ''' </summary>
    Public Class ClsITX033
        Inherits Form

        ''' <summary>
        ''' The caller sets this value. While it is empty, closing the form marks nothing as read.
        ''' </summary>
        Public newDate As String = String.Empty
        Private ReadOnly m_ITZ99Z As ITZP.ClsITZ99Z
        Private grdInfo As New DataGridView
        Private txtText As New TextBox
        Private WithEvents btnClose As New Button

        Public Sub New(ByVal objITZ99Z As ITZP.ClsITZ99Z)
            m_ITZ99Z = objITZ99Z
            Me.Text = "お知らせ"
            Me.ClientSize = New Size(600, 420)
            Me.StartPosition = FormStartPosition.CenterScreen
            Me.FormBorderStyle = FormBorderStyle.FixedDialog
            Me.MaximizeBox = False
            Me.MinimizeBox = False
            grdInfo.SetBounds(12, 12, 576, 160)
            grdInfo.ReadOnly = True
            grdInfo.AllowUserToAddRows = False
            grdInfo.RowHeadersVisible = False
            grdInfo.SelectionMode = DataGridViewSelectionMode.FullRowSelect
            grdInfo.AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.Fill
            txtText.SetBounds(12, 180, 576, 190)
            txtText.Multiline = True
            txtText.ReadOnly = True
            txtText.ScrollBars = ScrollBars.Vertical
            btnClose.SetBounds(492, 380, 96, 30)
            btnClose.Text = "閉じる"
            Me.Controls.AddRange(New Control() {grdInfo, txtText, btnClose})
            AddHandler grdInfo.SelectionChanged, AddressOf grdInfo_SelectionChanged
        End Sub

        Protected Overrides Sub OnLoad(ByVal e As EventArgs)
            MyBase.OnLoad(e)
            ' The list is bound before the ClsGETINFO object is disposed, and the grid keeps the
            ' returned table after disposal.
            Using info As New INFORMATION.ClsGETINFO
                grdInfo.DataSource = info.getInfoList(m_ITZ99Z.p_strChainCD)
            End Using
            ' CHAIN and TEXT are hidden. The selected row's TEXT is shown in the text box instead.
            grdInfo.Columns("CHAIN").Visible = False
            grdInfo.Columns("TEXT").Visible = False
            grdInfo.Columns("DATE").HeaderText = "日付"
            grdInfo.Columns("TITLE").HeaderText = "件名"
            ' Only the title column is set to Fill individually; the date column keeps the
            ' grid-wide fill mode.
            grdInfo.Columns("TITLE").AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
        End Sub

        Private Sub grdInfo_SelectionChanged(ByVal sender As Object, ByVal e As EventArgs)
            ' CurrentRow is Nothing while the grid has no rows, for example before the list is
            ' bound.
            If grdInfo.CurrentRow Is Nothing Then Exit Sub
            ' Literal backslash-n sequences stored in the text are turned into CRLF line breaks
            ' for the multiline box.
            txtText.Text = grdInfo.CurrentRow.Cells("TEXT").Value.ToString.Replace("\n", vbCrLf)
        End Sub

        Protected Overrides Sub OnClosed(ByVal e As EventArgs)
            ' Writing the read date in OnClosed covers every way of closing, not only the Close
            ' button. It happens before the base call raises the Closed event.
            If newDate <> String.Empty Then
                Using info As New INFORMATION.ClsGETINFO
                    info.setReadDate(m_ITZ99Z.p_strChainCD, m_ITZ99Z.p_strVenderCD, newDate)
                End Using
            End If
            MyBase.OnClosed(e)
        End Sub

        Private Sub btnClose_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnClose.Click
            Me.Close()
        End Sub

    End Class

End Namespace
