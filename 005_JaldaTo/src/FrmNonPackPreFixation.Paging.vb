' Filters and pages the rows shown in the list group. The direct-delivery and service combo
' handlers build a column-to-value condition hash and query the grouped rows into the shared
' TempListDataRowAry, which then fills the dependent combos cboDelvService and cboFinalDelv.
' setPaging reads that same array's length to size pages of 12 rows. The previous/next handlers
' move txtPageNow, pass setListShow the offset of the page's first row and pass
' scr.setGroupObjectVisibleFlase the number of rows left, wrapping both calls between setHandleOff
' and setHandleOn.
Partial Public Class FrmNonPackPreFixation
    Inherits System.Windows.Forms.Form

    Public WithEvents toolbtnRelease As System.Windows.Forms.ToolBarButton
    Public WithEvents txtPageMax As IT2CommonLib.IT2EXCtextBox
    Public WithEvents picNext As System.Windows.Forms.PictureBox
    Public WithEvents txtPageNow As IT2CommonLib.IT2EXCtextBox
    Public WithEvents lblPaging As System.Windows.Forms.Label
    Public WithEvents picBefore As System.Windows.Forms.PictureBox

#Region "フォーカス制御用"

    Private Sub ctlToolBer_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ctlToolBer.MouseEnter
        Me.grpList.Focus()
    End Sub

#End Region

#Region "コンボチェン時"
    ''' <summary>
    ''' 直送マスタ参照コード名　コンボ変更時
    ''' </summary>
    Private Sub WhereDirctComboChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Try
            ' A blank selection, after trimming, returns before any query, so the dependent combos
            ' keep their current items.
            If cboDirectDelv.Text.Trim = String.Empty Then Exit Sub
            ' Called with False here and with True only after both dependent combos are refilled,
            ' so the SelectedIndex changes below fall between the two calls.
            setWhereAddComboHandle(False)

            Dim querySingleHash As New IT2CommonLib.IT2EXHashTable
            ' The hash key is the column name from getExtraValue, and the value is the code part
            ' of the combo text returned by CodeListValue_String.
            querySingleHash.Add(scr.getExtraValue("OLDIRCT_DELV_CD"), CodeListValue_String(cboDirectDelv.Text))

            ' The first query matches only the direct-delivery code, and its rows become the items
            ' of cboDelvService.
            scr.getGroupDBDataRowArray(TempListDataRowAry, Me.grpList.Name, querySingleHash)
            scr.setComboBoxItemFromDataRow(TempListDataRowAry, cboDelvService, False)
            Call DelvServiceAddCodeList()
            cboDelvService.Enabled = True
            ' Selecting index 0 makes the first service item the second query condition.
            cboDelvService.SelectedIndex = 0

            ' An empty service code is added as DBNull.Value rather than as an empty string.
            If CodeListValue_String(cboDelvService.Text) = String.Empty Then
                querySingleHash.Add(scr.getSingleBindDBColumnName(cboDelvService.Name), DBNull.Value)
            Else
                querySingleHash.Add(scr.getSingleBindDBColumnName("cboDelvService"), CodeListValue_String(cboDelvService.Text))
            End If

            ' The second query reuses the hash, now holding both conditions, and overwrites
            ' TempListDataRowAry, which setPaging and the paging handlers read later.
            scr.getGroupDBDataRowArray(TempListDataRowAry, Me.grpList.Name, querySingleHash)
            scr.setComboBoxItemFromDataRow(TempListDataRowAry, cboFinalDelv, False)
            cboFinalDelv.Enabled = True

            ' After a direct-delivery value is applied, that combo is locked and the release
            ' button is enabled.
            cboDirectDelv.Enabled = False
            toolbtnRelease.Enabled = True

            Call setWhereAddComboHandle(True)

            ' If the final combo received only one empty item while more than one service item
            ' exists, the first service item is removed, the next one is selected, and
            ' cboFinalDelv is filled again from the rows already in TempListDataRowAry, with no
            ' new query.
            If cboFinalDelv.Items.Count = 1 AndAlso cboFinalDelv.Items(0) = String.Empty AndAlso cboDelvService.Items.Count > 1 Then
                cboDelvService.Items.RemoveAt(0)
                cboDelvService.SelectedIndex = 0
                scr.setComboBoxItemFromDataRow(TempListDataRowAry, cboFinalDelv, False)
            End If

            cboFinalDelv.MySorted(0)

        Catch ex As Exception
            MsgBox("画面の作成に失敗しました" & vbCrLf & ex.Message & vbCrLf & ex.StackTrace _
                        , MsgBoxStyle.Exclamation, Me.Text)
        End Try
    End Sub

    ''' <summary>
    ''' サービス参照コード名　コンボ変更時
    ''' </summary>
    Private Sub WhereServiceComboChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Try
            Dim querySingleHash As New IT2CommonLib.IT2EXHashTable

            ' The direct-delivery condition is added only when that combo has text, but a service
            ' condition is always added, as DBNull when its code is empty.
            If cboDirectDelv.Text.Trim <> String.Empty Then
                querySingleHash.Add(scr.getExtraValue("OLDIRCT_DELV_CD"), CodeListValue_String(cboDirectDelv.Text))
            End If

            If CodeListValue_String(cboDelvService.Text) = String.Empty Then
                querySingleHash.Add(scr.getSingleBindDBColumnName(cboDelvService.Name), DBNull.Value)
            Else
                querySingleHash.Add(scr.getSingleBindDBColumnName("cboDelvService"), CodeListValue_String(cboDelvService.Text))
            End If

            scr.getGroupDBDataRowArray(TempListDataRowAry, Me.grpList.Name, querySingleHash)
            scr.setComboBoxItemFromDataRow(TempListDataRowAry, cboFinalDelv, False)

            cboFinalDelv.MySorted(0)

        Catch ex As Exception
            MsgBox("画面の作成に失敗しました" & vbCrLf & ex.Message & vbCrLf & ex.StackTrace _
                        , MsgBoxStyle.Exclamation, Me.Text)
        End Try
    End Sub
#End Region

#Region "画面制御"
    ''' <summary>
    ''' 表示ページング用
    ''' </summary>
    Private Sub setPaging()
        Try
            ' Paging controls appear only above 12 rows. For example, 30 rows give 30 / 12 = 2.5,
            ' rounded up to 3 pages, while exactly 12 rows hide everything.
            If 12 < Me.TempListDataRowAry.Length Then
                Dim OrjMath As New IT2CommonLib.ClsFuncMathematics
                txtPageMax.ValueText = OrjMath.RoundUp(CDec(Me.TempListDataRowAry.Length / 12), 0)
                txtPageNow.ValueText = 1
                txtPageMax.Visible = True
                txtPageNow.Visible = True
                lblPaging.Visible = True
                ' Display starts on page 1, so only the next arrow is shown.
                picBefore.Visible = False
                picNext.Visible = True
            Else
                txtPageMax.Visible = False
                txtPageNow.Visible = False
                lblPaging.Visible = False
                picBefore.Visible = False
                picNext.Visible = False
            End If
        Catch ex As Exception
            MsgBox("画面の作成に失敗しました(ページング機能)" & vbCrLf & ex.Message & vbCrLf & ex.StackTrace _
                        , MsgBoxStyle.Exclamation, Me.Text)
        End Try
    End Sub
    ''' <summary>
    ''' Resets both page counters to 1 and hides every paging control, whatever the row count.
    ''' </summary>
    Private Sub setPagingOff()
        Try
            txtPageNow.ValueText = 1
            txtPageMax.ValueText = 1
            txtPageMax.Visible = False
            txtPageNow.Visible = False
            lblPaging.Visible = False
            picBefore.Visible = False
            picNext.Visible = False
        Catch ex As Exception
            MsgBox("画面の作成に失敗しました(ページング機能)" & vbCrLf & ex.Message _
                       & vbCrLf & ex.StackTrace, MsgBoxStyle.Exclamation, Me.Text)
        End Try
    End Sub
#End Region

#Region "ページング"
    ''' <summary>
    ''' 「前を表示」
    ''' </summary>
    Private Sub picBefore_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles picBefore.Click
        Try
            ' Handlers stay off while the page is redrawn and are switched back on after the list
            ' has been refilled.
            setHandleOff()

            txtPageNow.ValueText -= 1
            ' At page 1 or below, the previous arrow is hidden. Any other page shows both arrows.
            If txtPageNow.ValueText <= 1 Then
                picBefore.Visible = False
                picNext.Visible = True
            Else
                picNext.Visible = True
                picBefore.Visible = True
            End If

            ' For page 3 of 30 rows, setListShow gets the offset (3 - 1) * 12 = 24, and the
            ' visibility call gets 30 - 24 = 6 remaining rows.
            setListShow(Convert.ToInt32((txtPageNow.ValueText - 1) * 12))
            scr.setGroupObjectVisibleFlase(grpList.Name, Convert.ToInt32(Me.TempListDataRowAry.Length - ((txtPageNow.ValueText - 1) * 12)))
            Me.setHandleOn()
        Catch ex As Exception
            MsgBox("画面の制御に失敗しました(ページング機能)" & vbCrLf & ex.Message _
                       & vbCrLf & ex.StackTrace, MsgBoxStyle.Exclamation, Me.Text)
        End Try
    End Sub
    ''' <summary>
    ''' 「次を表示」
    ''' </summary>
    Private Sub picNext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles picNext.Click
        Try
            setHandleOff()

            txtPageNow.ValueText += 1
            ' Reaching or passing txtPageMax hides the next arrow. Below it, both arrows are
            ' shown.
            If txtPageNow.ValueText >= txtPageMax.ValueText Then
                picNext.Visible = False
                picBefore.Visible = True
            Else
                picNext.Visible = True
                picBefore.Visible = True
            End If

            ' Uses the same offset and remaining-row arithmetic as the previous-page handler.
            setListShow(Convert.ToInt32((txtPageNow.ValueText - 1) * 12))
            scr.setGroupObjectVisibleFlase(grpList.Name, Convert.ToInt32(Me.TempListDataRowAry.Length - ((txtPageNow.ValueText - 1) * 12)))
            Me.setHandleOn()
        Catch ex As Exception
            MsgBox("画面の制御に失敗しました(ページング機能)" & vbCrLf & ex.Message _
                       & vbCrLf & ex.StackTrace, MsgBoxStyle.Exclamation, Me.Text)
        End Try
    End Sub
#End Region

End Class
