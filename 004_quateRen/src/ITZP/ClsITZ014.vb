Imports System.IO

Namespace Global.ITZP

    ''' <summary>
    ''' 伝票設定画面：レポートの印刷設定（..\conf\<チェーン>\<レポートID>.xml の KUBUN = 'PRINTSETTING' の行）を編集する
    ''' </summary>
    Public Class ClsITZ014
        Inherits Form

        Private ReadOnly m_ITZ99Z As ClsITZ99Z
        ''' <summary>
        ''' ConfigReport must be called before the form is used. The save handler depends on the
        ''' path and the dataset that ConfigReport sets.
        ''' </summary>
        Private m_strConfFile As String
        Private m_strRptID As String
        Private m_dsConf As DataSet
        Private WithEvents grdSetting As New DataGridView
        Private WithEvents btnSave As New Button
        Private WithEvents btnClose As New Button
        Private lblReport As New Label

        Public Sub New(ByVal objITZ99Z As ClsITZ99Z)
            m_ITZ99Z = objITZ99Z
            Me.Text = "伝票設定"
            Me.ClientSize = New Size(480, 360)
            Me.StartPosition = FormStartPosition.CenterScreen
            Me.FormBorderStyle = FormBorderStyle.FixedDialog
            Me.MaximizeBox = False
            Me.MinimizeBox = False
            lblReport.SetBounds(12, 10, 456, 36)
            grdSetting.SetBounds(12, 50, 456, 256)
            grdSetting.AllowUserToAddRows = False
            grdSetting.AllowUserToDeleteRows = False
            grdSetting.RowHeadersVisible = False
            grdSetting.AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.Fill
            btnSave.SetBounds(268, 318, 96, 30)
            btnSave.Text = "保存"
            btnClose.SetBounds(372, 318, 96, 30)
            btnClose.Text = "閉じる"
            Me.Controls.AddRange(New Control() {lblReport, grdSetting, btnSave, btnClose})
        End Sub

        Public Sub ConfigReport(ByVal strRptPath As String, ByVal strRptID As String, ByVal dsSchema As DataSet)
            m_strRptID = strRptID
            m_strConfFile = m_ITZ99Z.Combine("..\conf", m_ITZ99Z.p_strChainCD & "\" & strRptID & ".xml")
            lblReport.Text = "レポート：" & strRptID & vbCrLf & strRptPath

            m_dsConf = New DataSet(strRptID & "Configuration")
            ' A missing file leaves the dataset empty. If the file is missing or holds no table, a
            ' table with the five string columns is created below.
            If File.Exists(m_strConfFile) Then m_dsConf.ReadXml(m_strConfFile)
            If m_dsConf.Tables.Count = 0 Then
                Dim dt As DataTable = m_dsConf.Tables.Add(strRptID & "Conf")
                For Each strCol As String In New String() {"KUBUN", "KEY1", "KEY2", "KEY3", "VALUE"}
                    dt.Columns.Add(strCol)
                Next
            End If
            ' The view shows only PRINTSETTING rows, sorted by KEY2. Edits pass through it to the
            ' underlying table, so the other rows are written back unchanged. With no such rows
            ' the grid stays empty, since rows cannot be added.
            Dim dv As New DataView(m_dsConf.Tables(0), "KUBUN = 'PRINTSETTING'", "KEY2", DataViewRowState.CurrentRows)
            grdSetting.DataSource = dv
            For Each col As DataGridViewColumn In grdSetting.Columns
                ' Only KEY2 and VALUE are shown, and only VALUE can be edited.
                col.Visible = (col.Name = "KEY2" OrElse col.Name = "VALUE")
                col.ReadOnly = (col.Name <> "VALUE")
            Next
            grdSetting.Columns("KEY2").HeaderText = "項目"
            grdSetting.Columns("VALUE").HeaderText = "設定値"
        End Sub

        Private Sub btnSave_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnSave.Click
            Try
                ' EndEdit commits the cell that is still being edited; without it, the last value
                ' typed would not be in the table when the file is written.
                grdSetting.EndEdit()
                m_dsConf.AcceptChanges()
                ' The chain folder is created if it is missing, and nothing changes if it already
                ' exists.
                Directory.CreateDirectory(Path.GetDirectoryName(m_strConfFile))
                m_dsConf.WriteXml(m_strConfFile)
                ' The call is made only after the file has been written. A failure in either step
                ' shows the error and leaves the form open.
                m_ITZ99Z.DenSet_Save(1)
                MsgBox("伝票設定を保存しました", MsgBoxStyle.Information, Me.Text)
                ' The form closes only after a successful save.
                Me.Close()
            Catch ex As Exception
                MsgBox("伝票設定の保存に失敗しました" & vbCrLf & ex.Message, MsgBoxStyle.Exclamation, Me.Text)
            End Try
        End Sub

        Private Sub btnClose_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnClose.Click
            Me.Close()
        End Sub

    End Class

End Namespace
