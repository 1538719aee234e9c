Namespace Global.ITGP

    ''' <summary>
    ''' 履歴照会画面：選択中のチェーン・取引先の操作履歴（表 ITOPHIS）を新しい順に表示する
    ''' </summary>
    Public Class ClsITG011
        Inherits Form

        ''' <summary>
        ''' Shared context passed in by the caller and only read here; it supplies the selected
        ''' chain and vendor codes and names, plus the query helper used in OnLoad.
        ''' </summary>
        Private ReadOnly m_ITZ99Z As ITZP.ClsITZ99Z
        Private lblTitle As New Label
        Private grdHistory As New DataGridView
        Private WithEvents btnClose As New Button

        Public Sub New(ByVal objITZ99Z As ITZP.ClsITZ99Z)
            m_ITZ99Z = objITZ99Z
            Me.Text = "履歴照会"
            Me.ClientSize = New Size(720, 440)
            Me.StartPosition = FormStartPosition.CenterScreen
            Me.FormBorderStyle = FormBorderStyle.FixedDialog
            Me.MaximizeBox = False
            Me.MinimizeBox = False
            lblTitle.SetBounds(12, 12, 696, 20)
            grdHistory.SetBounds(12, 38, 696, 350)
            grdHistory.ReadOnly = True
            grdHistory.AllowUserToAddRows = False
            grdHistory.RowHeadersVisible = False
            grdHistory.SelectionMode = DataGridViewSelectionMode.FullRowSelect
            grdHistory.AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.Fill
            btnClose.SetBounds(612, 398, 96, 30)
            btnClose.Text = "閉じる"
            Me.Controls.AddRange(New Control() {lblTitle, grdHistory, btnClose})
        End Sub

        Protected Overrides Sub OnLoad(ByVal e As EventArgs)
            MyBase.OnLoad(e)
            ' The title and the history are read in OnLoad rather than in the constructor, so they
            ' use the chain and vendor that are selected when the form is first shown.
            lblTitle.Text = m_ITZ99Z.p_strChainNM & "　／　" & m_ITZ99Z.p_strVenderNM
            Try
                ' The chain code and vendor code follow the SQL text as the values for @p0 and
                ' @p1. Entries with the same OPH_DATE are ordered by OPH_NO descending.
                grdHistory.DataSource = m_ITZ99Z.p_ITZ09D.GetDataTable(
                    "SELECT OPH_DATE, OPH_GAMEN, OPH_NAIYO FROM ITOPHIS WHERE OPH_SYA_CD = @p0 AND OPH_TRI_CD = @p1 ORDER BY OPH_DATE DESC, OPH_NO DESC",
                    m_ITZ99Z.p_strChainCD, m_ITZ99Z.p_strVenderCD)
                ' Renaming the columns has to follow the DataSource assignment, because the grid
                ' generates its columns from the returned table. If a column name is absent,
                ' Columns(...) returns Nothing and the resulting exception is caught below.
                grdHistory.Columns("OPH_DATE").HeaderText = "日時"
                grdHistory.Columns("OPH_DATE").DefaultCellStyle.Format = "yyyy/MM/dd HH:mm:ss"
                grdHistory.Columns("OPH_GAMEN").HeaderText = "画面"
                grdHistory.Columns("OPH_NAIYO").HeaderText = "内容"
            Catch ex As Exception
                ' A failure in the query or in the column setup is only reported. The form stays
                ' open with whatever the grid already holds.
                MsgBox("履歴の取得に失敗しました" & vbCrLf & ex.Message, MsgBoxStyle.Exclamation, Me.Text)
            End Try
        End Sub

        Private Sub btnClose_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnClose.Click
            Me.Close()
        End Sub

    End Class

End Namespace
