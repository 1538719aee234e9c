Namespace Global.ITXP

    ''' <summary>
    ''' 初期設定画面：チェーンの取引先（表 ITMTRI）を登録・削除する
    ''' </summary>
    Public Class ClsITX091
        Inherits Form

        Private ReadOnly m_ITZ99Z As ITZP.ClsITZ99Z
        Private lblChain As New Label
        Private WithEvents cboChain As New ComboBox
        Private grdVender As New DataGridView
        Private lblCode As New Label
        Private txtCode As New TextBox
        Private lblName As New Label
        Private txtName As New TextBox
        Private WithEvents btnEntry As New Button
        Private WithEvents btnDelete As New Button
        Private WithEvents btnClose As New Button

        Public Sub New(ByVal objITZ99Z As ITZP.ClsITZ99Z)
            m_ITZ99Z = objITZ99Z
            Me.Text = "初期設定（取引先登録）"
            Me.ClientSize = New Size(520, 420)
            Me.StartPosition = FormStartPosition.CenterScreen
            Me.FormBorderStyle = FormBorderStyle.FixedDialog
            Me.MaximizeBox = False
            Me.MinimizeBox = False
            lblChain.SetBounds(12, 15, 80, 20) : lblChain.Text = "チェーン"
            cboChain.SetBounds(96, 12, 412, 20) : cboChain.DropDownStyle = ComboBoxStyle.DropDownList
            grdVender.SetBounds(12, 44, 496, 250)
            grdVender.ReadOnly = True
            grdVender.AllowUserToAddRows = False
            grdVender.RowHeadersVisible = False
            grdVender.SelectionMode = DataGridViewSelectionMode.FullRowSelect
            grdVender.AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.Fill
            lblCode.SetBounds(12, 307, 80, 20) : lblCode.Text = "取引先コード"
            txtCode.SetBounds(96, 304, 160, 20) : txtCode.MaxLength = 20
            lblName.SetBounds(12, 337, 80, 20) : lblName.Text = "取引先名称"
            txtName.SetBounds(96, 334, 412, 20) : txtName.MaxLength = 100
            btnEntry.SetBounds(200, 378, 96, 30) : btnEntry.Text = "登録"
            btnDelete.SetBounds(306, 378, 96, 30) : btnDelete.Text = "削除"
            btnClose.SetBounds(412, 378, 96, 30) : btnClose.Text = "閉じる"
            Me.Controls.AddRange(New Control() {lblChain, cboChain, grdVender, lblCode, txtCode, lblName, txtName, btnEntry, btnDelete, btnClose})
            ' The selection handler copies the selected vendor into the edit boxes.
            AddHandler grdVender.SelectionChanged, AddressOf grdVender_SelectionChanged
        End Sub

        Protected Overrides Sub OnLoad(ByVal e As EventArgs)
            MyBase.OnLoad(e)
            ' objCD is passed as Nothing, and the loop below relies on GetCboString having filled
            ' it.
            Dim objCD() As Object = Nothing
            Dim objITZ09G As New ITZP.ClsITZ09G(m_ITZ99Z.p_ITZ09D, m_ITZ99Z.p_strChainCD, m_ITZ99Z.p_strVenderCD)
            objITZ09G.GetCboString(objCD, 1, "SELECT DISTINCT BST_SYA_CD, BST_BST_NM FROM ITMBST WHERE BST_DATA_KBN = '0' AND BST_DEL_F = 0 ORDER BY BST_SYA_CD", False)
            For Each obj As Object In objCD
                ' Empty entries are skipped. The remaining items are treated below as "code:name"
                ' strings.
                If CStr(obj) <> String.Empty Then cboChain.Items.Add(obj)
            Next
            For i As Integer = 0 To cboChain.Items.Count - 1
                ' If several items match the current chain, the last match wins. Setting
                ' SelectedIndex raises SelectedIndexChanged, which loads the vendor grid.
                If CStr(cboChain.Items(i)).Split(":"c)(0) = m_ITZ99Z.p_strChainCD Then cboChain.SelectedIndex = i
            Next
            ' If no item matches the current chain, the first chain is selected. With no items
            ' nothing is selected, and the grid stays empty.
            If cboChain.SelectedIndex < 0 AndAlso cboChain.Items.Count > 0 Then cboChain.SelectedIndex = 0
        End Sub

        ''' <summary>
        ''' Returns the text before the first ':' of the selected item; for "0012:ABC" it returns
        ''' "0012". With no selection it returns an empty string, which the buttons check.
        ''' </summary>
        Private Function ChainCD() As String
            If cboChain.SelectedIndex < 0 Then Return String.Empty
            Return CStr(cboChain.SelectedItem).Split(":"c)(0)
        End Function

        ''' <summary>
        ''' Returns the text after the first ':'; "0012:ABC" gives "ABC". An item without ':' gives
        ''' the whole string, because IndexOf returns -1 and Substring(0) is used. It is only called
        ''' after ChainCD has confirmed a selection.
        ''' </summary>
        Private Function ChainNM() As String
            Dim strItem As String = CStr(cboChain.SelectedItem)
            Return strItem.Substring(strItem.IndexOf(":") + 1)
        End Function

        Private Sub ShowVender()
            ' Only vendors with TRI_DEL_F = 0 are listed, ordered by code.
            Dim dt As DataTable = m_ITZ99Z.p_ITZ09D.GetDataTable("SELECT TRI_TRI_CD, TRI_TRI_NM FROM ITMTRI WHERE TRI_SYA_CD = @p0 AND TRI_DEL_F = 0 ORDER BY TRI_TRI_CD", ChainCD)
            grdVender.DataSource = dt
            grdVender.Columns("TRI_TRI_CD").HeaderText = "取引先コード"
            grdVender.Columns("TRI_TRI_NM").HeaderText = "取引先名称"
        End Sub

        Private Sub cboChain_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles cboChain.SelectedIndexChanged
            ShowVender()
        End Sub

        Private Sub grdVender_SelectionChanged(ByVal sender As Object, ByVal e As EventArgs)
            If grdVender.CurrentRow Is Nothing Then Exit Sub
            ' The selected row fills the boxes, so Entry renames and Delete removes the selected
            ' vendor unless the user overwrites the code.
            txtCode.Text = grdVender.CurrentRow.Cells("TRI_TRI_CD").Value.ToString
            txtName.Text = grdVender.CurrentRow.Cells("TRI_TRI_NM").Value.ToString
        End Sub

        Private Sub btnEntry_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnEntry.Click
            If ChainCD() = String.Empty Then
                MsgBox("チェーンを選択して下さい。", MsgBoxStyle.Exclamation, Me.Text)
                Exit Sub
            End If
            ' The code must be non-blank and must not contain ':'. Both values are trimmed before
            ' they are stored.
            If txtCode.Text.Trim = String.Empty OrElse txtName.Text.Trim = String.Empty OrElse txtCode.Text.Contains(":") Then
                MsgBox("取引先コードと取引先名称を入力して下さい。", MsgBoxStyle.Exclamation, Me.Text)
                Exit Sub
            End If
            Try
                Dim strCode As String = txtCode.Text.Trim
                Dim strName As String = txtName.Text.Trim
                ' The UPDATE both renames the vendor and revives a soft-deleted row by resetting
                ' TRI_DEL_F to 0. Only when it affects zero rows is a new row inserted. For
                ' example, re-registering a deleted code brings back the old row.
                If m_ITZ99Z.p_ITZ09D.ExecuteSQL("UPDATE ITMTRI SET TRI_TRI_NM = @p2, TRI_DEL_F = 0 WHERE TRI_SYA_CD = @p0 AND TRI_TRI_CD = @p1", ChainCD, strCode, strName) = 0 Then
                    m_ITZ99Z.p_ITZ09D.ExecuteSQL("INSERT INTO ITMTRI (TRI_SYA_CD, TRI_TRI_CD, TRI_TRI_NM, TRI_DEL_F) VALUES (@p0, @p1, @p2, 0)", ChainCD, strCode, strName)
                End If
                ' The history is written only after the database write succeeds. A failure in any
                ' step skips it and shows the message.
                m_ITZ99Z.p_ITZ09F.WriteOPHistory(3, ChainCD, ChainNM, strCode, strName, "初期設定", "取引先登録")
                ShowVender()
            Catch ex As Exception
                MsgBox("取引先の登録に失敗しました" & vbCrLf & ex.Message, MsgBoxStyle.Exclamation, Me.Text)
            End Try
        End Sub

        Private Sub btnDelete_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnDelete.Click
            If ChainCD() = String.Empty OrElse txtCode.Text.Trim = String.Empty Then Exit Sub
            If MsgBox("取引先「" & txtCode.Text.Trim & "」を削除します。宜しいですか？", MsgBoxStyle.Question Or MsgBoxStyle.YesNo, Me.Text) <> MsgBoxResult.Yes Then Exit Sub
            Try
                ' The delete is soft: the row is kept with TRI_DEL_F = 1. It drops out of the
                ' list, and registering the same code again revives it through the UPDATE.
                m_ITZ99Z.p_ITZ09D.ExecuteSQL("UPDATE ITMTRI SET TRI_DEL_F = 1 WHERE TRI_SYA_CD = @p0 AND TRI_TRI_CD = @p1", ChainCD, txtCode.Text.Trim)
                m_ITZ99Z.p_ITZ09F.WriteOPHistory(3, ChainCD, ChainNM, txtCode.Text.Trim, txtName.Text.Trim, "初期設定", "取引先削除")
                txtCode.Text = String.Empty
                txtName.Text = String.Empty
                ShowVender()
            Catch ex As Exception
                MsgBox("取引先の削除に失敗しました" & vbCrLf & ex.Message, MsgBoxStyle.Exclamation, Me.Text)
            End Try
        End Sub

        Private Sub btnClose_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnClose.Click
            Me.Close()
        End Sub

    End Class

End Namespace
