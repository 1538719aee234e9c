' Implements the form's toolbar dispatch, database delete and update of the rows held in
' DelPlanDataSet, radio-button row selection and 12-rows-per-page paging of the list. Selection
' and paging share state: txtPageNow and txtPageMax hold the current and last page, ListDataRowAry
' is the full row list, and ListRowNo with rbPosition remember the selected row and the page it
' was chosen on. The radio handlers only fire after setHandleOn has attached them. The paging
' buttons never check the page range themselves; they rely on setPaging or setDelRowPaging having
' hidden the arrow that would go past the first or last page.
Imports IT2DBEngine
Imports IT2CommonLib

Partial Public Class FrmNonPackFixation
    Inherits System.Windows.Forms.Form

    '****************************************************************************
    'サーバー側①で使用する変数
    '一覧に存在するダミーでないデータ行を格納する.
    '****************************************************************************

    Private Function CodeListValue_String(ByVal tmpItem As String) As String

        ' Returns the text before the first colon, or the whole string if there is none. The
        ' suffix starts with that first colon and runs to the end, so the first match of Replace
        ' is always at the first colon: "10:Box:A" gives "10". Null input throws inside the Try
        ' and yields String.Empty.
        Try

            Dim intPos As Integer = tmpItem.IndexOf(":")
            If intPos <> -1 Then
                Dim strTmp As String = tmpItem.Substring(intPos + 1)
                Return tmpItem.Replace(":" & strTmp, "")
            End If
            Return tmpItem

        Catch ex As Exception
            Return String.Empty
        End Try

    End Function
#Region "ツールバー"
    ''' <summary>
    ''' The clicked button's index within ctlToolBer.Buttons is passed on, so the handlers depend on
    ''' button order. A NonPack.intSelectMode other than 0 or 1 ignores the click.
    ''' </summary>
    Private Sub ctlToolBer_ButtonClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles ctlToolBer.ButtonClick
        Select Case NonPack.intSelectMode
            Case 0 '新規モード
                procNewModeToolBer(ctlToolBer.Buttons.IndexOf(e.Button))
            Case 1 '削除一覧モード
                procDelModeToolBer(ctlToolBer.Buttons.IndexOf(e.Button))
        End Select
    End Sub
#End Region
#Region "DB更新処理"
    Private Function dbDelData(ByRef MyEngine As IT2DBEngine.clsBaseEngine) As Boolean

        ' Deletes one row per entry of the first table, keyed by PACKING_INDEX with the value from
        ' that row's OLPACKING_INDEX column. A positive result from executeSQL counts as failure,
        ' so the loop stops at once and returns False. Any statements already executed before that
        ' point have already run against MyEngine.
        Try
            Dim WhereHash As IT2EXHashTable '取得条件
            Dim DeleteSQL As String
            Dim DeleteEngine As New IT2DBEngine.clsSQLEdit
            ' The loop bound is the count from Select(), but rows are read by position from Rows,
            ' so both must list rows in the same order.
            For intCount As Integer = 0 To DelPlanDataSet.Tables(0).Select.Length - 1
                WhereHash = New IT2EXHashTable
                WhereHash.Add(scr.getExtraValue("PACKING_INDEX"), _
                              DelPlanDataSet.Tables(0).Rows(intCount).Item(scr.getExtraValue("OLPACKING_INDEX")))
                '削除SQLの作成
                DeleteSQL = Nothing
                DeleteSQL = DeleteEngine.makeSelectDs2DeleteSQL(DelPlanDataSet, WhereHash)
                If MyEngine.executeSQL(DeleteSQL) > 0 Then
                    Return False
                End If
            Next

            Return True

        Catch ex As Exception
            MsgBox("更新処理に失敗しました" & vbCrLf & ex.Message & vbCrLf & ex.StackTrace, _
                    MsgBoxStyle.Exclamation, Me.Text)
            Return False
        End Try


    End Function
    Private Function dbUpdData(ByRef MyEngine As IT2DBEngine.clsBaseEngine) As Boolean

        ' Builds one UPDATE per row of DelPlanDataSet's first table. The WHERE map puts DBNull in
        ' OLPACKING_INDEX and OLSHIPFIX_DATE, and UpdateData carries the new values plus the row's
        ' OLPACKING_INDEX key. As in dbDelData, a positive executeSQL result or an exception
        ' returns False, and the remaining rows are skipped.
        Try
            Dim I As Integer
            Dim WhereHash As New IT2EXHashTable '取得条件
            Dim UpdateData As IT2EXHashTable
            Dim UpdateWhere As New IT2EXHashTable
            Dim UpdateExtra As IT2EXHashTable
            Dim UpdateSQL As String
            Dim UpdateRow As DataRow
            Dim UpdateEngine As New IT2DBEngine.clsSQLEdit
            UpdateWhere.Add(scr.getExtraValue("OLPACKING_INDEX"), DBNull.Value)
            UpdateWhere.Add(scr.getExtraValue("OLSHIPFIX_DATE"), DBNull.Value)
            For intCount As Integer = 0 To DelPlanDataSet.Tables(0).Select.Length - 1
                UpdateData = New IT2EXHashTable
                ' When lblColB shows a caption other than NonPack.sProc_Date_Name, the processing
                ' date fills the corrected direct-delivery date. Otherwise the row's own final
                ' delivery date is written back. Int drops any fractional part in both cases.
                If Not lblColB.Text = NonPack.sProc_Date_Name Then
                    UpdateData.Add(scr.getExtraValue("OLCORRECT_DIRCT_DELV_DATE"), Int(NonPack.sProc_Date))
                Else
                    UpdateData.Add(scr.getExtraValue("OLFINL_DELV_DATE"), Int(DelPlanDataSet.Tables(0).Rows(intCount).Item(scr.getExtraValue("OLFINL_DELV_DATE"))))
                End If
                ' Both OLCHAIN_CD and OLBUYER_CD receive Info.CHAIN_CODE.
                UpdateData.Add(scr.getExtraValue("OLCHAIN_CD"), Info.CHAIN_CODE)
                UpdateData.Add(scr.getExtraValue("OLBUYER_CD"), Info.CHAIN_CODE)
                UpdateData.Add(scr.getGroupBindDBColumnName("txtColC"), DelPlanDataSet.Tables(0).Rows(intCount).Item(scr.getGroupBindDBColumnName("txtColC")))
                UpdateData.Add(scr.getGroupBindDBColumnName("txtColD"), DelPlanDataSet.Tables(0).Rows(intCount).Item(scr.getGroupBindDBColumnName("txtColD")))
                UpdateData.Add(scr.getGroupBindDBColumnName("txtColE"), DelPlanDataSet.Tables(0).Rows(intCount).Item(scr.getGroupBindDBColumnName("txtColE")))
                UpdateData.Add(scr.getExtraValue("OLCLAIM_CD"), Info.USER_CODE)
                UpdateData.Add(scr.getExtraValue("OLSELLER_CD"), NonPack.pSellerCd)
                '更新対象の特定のためのキーを入れる
                UpdateData.Add(scr.getExtraValue("OLPACKING_INDEX"), DelPlanDataSet.Tables(0).Rows(intCount).Item(scr.getExtraValue("OLPACKING_INDEX")))

                '更新SQLの作成
                UpdateSQL = Nothing
                '更新SQLの作成
                MyEngine.makeDataRowUpdate(UpdateRow, "ORDERSHIP_LIST_UPDATE")
                ' makeSQLUpdate runs after makeDataRowUpdate has been called with UpdateRow and
                ' the ORDERSHIP_LIST_UPDATE name. UpdateExtra is passed as Nothing.
                UpdateSQL = UpdateEngine.makeSQLUpdate(UpdateRow, UpdateWhere, UpdateData, UpdateExtra)
                If MyEngine.executeSQL(UpdateSQL) > 0 Then
                    Return False
                End If
            Next
            Return True

        Catch ex As Exception
            MsgBox("更新処理に失敗しました" & vbCrLf & ex.Message & vbCrLf & ex.StackTrace, _
                     MsgBoxStyle.Exclamation, Me.Text)
            Return False
        End Try

    End Function

#End Region
#Region "一覧選択時イベント"
    Private Sub rdoColA_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)

        ' Attached to each rdoColA button's Click by setHandleOn. The button number is its Name
        ' with the Tag text removed. It is turned into an overall row number by adding the rows of
        ' earlier pages: "rdoColA3" with Tag "rdoColA" on page 2 gives "3" + 12 = 15. rbPosition
        ' stores that page, so the paging handlers can re-check the button later.
        Try

            If IsNothing(ListDataRowAry) Then
                MsgBox("データが正しく取得できていません", _
                         MsgBoxStyle.Exclamation, Me.Text)
                Return
            End If

            If IsNumeric(sender.name.ToString.Replace(sender.tag, "")) Then
                ListRowNo = sender.name.ToString.Replace(sender.tag, "") + _
                        CDbl((txtPageNow.ValueText - 1) * 12)
                rbPosition = CInt(txtPageNow.ValueText)
            Else

                MsgBox("データの取得に失敗しました", _
                           MsgBoxStyle.Exclamation, Me.Text)
            End If

        Catch ex As Exception
            MsgBox("画面の作成に失敗しました" & vbCrLf & ex.Message & _
                  vbCrLf & ex.StackTrace, _
                  MsgBoxStyle.Exclamation, Me.Text)
        End Try


    End Sub
    ''' <summary>
    ''' Adds the Click handler to every control in grpShipmentTarget whose name contains "rdoColA".
    ''' Calling this twice without setHandleOff attaches the handler twice, and each click then runs
    ''' it twice.
    ''' </summary>
    Private Function setHandleOn() As Boolean
        Try
            For Each DspObj As Object In Me.grpShipmentTarget.Controls
                If DspObj.name.ToString.IndexOf("rdoColA") >= 0 Then
                    AddHandler CType(DspObj, RadioButton).Click, AddressOf rdoColA_CheckedChanged
                End If
            Next

        Catch ex As Exception
            MsgBox("画面の作成に失敗しました" & vbCrLf & ex.Message & _
                  vbCrLf & ex.StackTrace, _
                  MsgBoxStyle.Exclamation, Me.Text)
        End Try
    End Function
    ''' <summary>
    ''' Detaches the handler from the same set of controls that setHandleOn uses. Removing a handler
    ''' that is not attached has no effect.
    ''' </summary>
    Private Function setHandleOff() As Boolean
        Try
            For Each DspObj As Object In Me.grpShipmentTarget.Controls
                If DspObj.name.ToString.IndexOf("rdoColA") >= 0 Then
                    RemoveHandler CType(DspObj, RadioButton).Click, AddressOf rdoColA_CheckedChanged
                End If
            Next

        Catch ex As Exception
            MsgBox("画面の作成に失敗しました" & vbCrLf & ex.Message & _
                  vbCrLf & ex.StackTrace, _
                  MsgBoxStyle.Exclamation, Me.Text)
        End Try
    End Function
#End Region
#Region "ページング"
    Private Sub setPaging()
        ' Called for a freshly loaded list. It always starts on page 1 with the previous arrow
        ' hidden. With 12 rows or fewer, only the controls are hidden; the page values are left as
        ' they were.
        Try

            '1ページ最大数=12
            'Page表示数=Listのアイテム数÷12
            If 12 < ListDataRowAry.Length Then
                Dim objMath As New IT2CommonLib.ClsFuncMathematics
                ' The row count divided by 12 goes to RoundUp with 0 decimal places. For 30 rows
                ' the quotient is 2.5.
                txtPageMax.ValueText = objMath.RoundUp(CDbl(ListDataRowAry.Length) / 12, 0)
                txtPageNow.ValueText = 1
                txtPageMax.Visible = True
                txtPageNow.Visible = True
                lblPaging.Visible = True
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
            MsgBox("画面の作成に失敗しました(ページング機能)" & vbCrLf & ex.Message & _
                     vbCrLf & ex.StackTrace, _
                     MsgBoxStyle.Exclamation, Me.Text)
        End Try
    End Sub
    Private Sub setPagingOff()
        ' Unlike the short-list branch of setPaging, this also resets both page numbers to 1. That
        ' keeps later offset calculations such as (page - 1) * 12 at zero.
        Try
            'ページングの数を1にする
            txtPageNow.ValueText = 1
            txtPageMax.ValueText = 1
            txtPageMax.Visible = False
            txtPageNow.Visible = False
            lblPaging.Visible = False
            picBefore.Visible = False
            picNext.Visible = False
        Catch ex As Exception
            MsgBox("画面の作成に失敗しました(ページング機能)" & vbCrLf & ex.Message & _
                     vbCrLf & ex.StackTrace, _
                     MsgBoxStyle.Exclamation, Me.Text)
        End Try
    End Sub
    Private Sub picBefore_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles picBefore.Click
        Try

            ' No lower-bound check is made here, because the previous arrow is hidden on page 1.
            txtPageNow.ValueText -= 1
            '一番上に来た時に戻るマークを消す
            If txtPageNow.ValueText <= 1 Then
                picBefore.Visible = False
                picNext.Visible = True
            Else
                picNext.Visible = True
                picBefore.Visible = True
            End If
            ' Shows the page whose first row has offset (page - 1) * 12. The visibility call gets
            ' the rows left from that offset: 30 rows on page 3 gives 30 - 24 = 6.
            setListShow(CInt((txtPageNow.ValueText - 1) * 12))
            scr.setGroupObjectVisibleFlase(grpShipmentTarget.Name, CInt(ListDataRowAry.Length - (txtPageNow.ValueText - 1) * 12))

            '選択されている行がある場合、再設定する
            If txtPageNow.ValueText = rbPosition And 0 < ListRowNo Then
                Dim RdoBtn As String
                RdoBtn = "rdoColA" + CStr(ListRowNo - (12 * (rbPosition - 1)))
                CObj(scr.getGroupObject(grpShipmentTarget.Name, RdoBtn)).Checked = True
            Else
                Dim objCtl As Object
                For Each objCtl In ctlList
                    If objCtl.visible = True Then
                        objCtl.checked = False
                    End If
                Next objCtl
            End If

        Catch ex As Exception
            MsgBox("画面の制御に失敗しました(ページング機能)" & vbCrLf & ex.Message & _
                    vbCrLf & ex.StackTrace, _
                    MsgBoxStyle.Exclamation, Me.Text)
        End Try
    End Sub
    Private Sub picNext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles picNext.Click
        Try
            ' No upper-bound check is made here, because the next arrow is hidden once the last
            ' page is reached.
            txtPageNow.ValueText += 1
            If txtPageNow.ValueText >= txtPageMax.ValueText Then
                picNext.Visible = False
                picBefore.Visible = True
            Else
                picNext.Visible = True
                picBefore.Visible = True
            End If
            ' Same offset and remaining-row rule as in picBefore_Click.
            setListShow(CInt((txtPageNow.ValueText - 1) * 12))
            scr.setGroupObjectVisibleFlase(grpShipmentTarget.Name, CInt(ListDataRowAry.Length - (txtPageNow.ValueText - 1) * 12))

            ' Same selection restore as in picBefore_Click: the button is re-checked only on page
            ' rbPosition, and otherwise visible controls are cleared.
            If txtPageNow.ValueText = rbPosition And 0 < ListRowNo Then
                Dim RdoBtn As String
                RdoBtn = "rdoColA" + CStr(ListRowNo - (12 * (rbPosition - 1)))
                CObj(scr.getGroupObject(grpShipmentTarget.Name, RdoBtn)).Checked = True
            Else

                Dim objCtl As Object
                For Each objCtl In ctlList
                    If objCtl.visible = True Then
                        objCtl.checked = False
                    End If
                Next objCtl

            End If

        Catch ex As Exception
            MsgBox("画面の制御に失敗しました(ページング機能)" & vbCrLf & ex.Message & _
                    vbCrLf & ex.StackTrace, _
                    MsgBoxStyle.Exclamation, Me.Text)
        End Try
    End Sub
    Private Sub setDelRowPaging()
        ' Recomputes paging while keeping the current page, counting one row fewer than
        ' ListDataRowAry holds. With 25 rows, 24 / 12 gives 2 pages. With 13 rows, 12 / 12 gives 1
        ' page, so all paging controls are hidden.
        Try

            'ページング機能
            '1ページ最大数=12
            'Page表示数=Listのアイテム数÷12
            If 12 < ListDataRowAry.Length Then
                Dim objMath As New IT2CommonLib.ClsFuncMathematics
                txtPageMax.ValueText = objMath.RoundUp(CDbl(ListDataRowAry.Length - 1) / 12, 0)
                ' If the page count shrank below the current page, the current page is clamped to
                ' the last one.
                If txtPageMax.ValueText < txtPageNow.ValueText Then
                    txtPageNow.ValueText = txtPageMax.ValueText
                End If
                ' The arrows are then set from the clamped position: only the previous arrow on
                ' the last page, only the next arrow on page 1, and both in between.
                If txtPageMax.ValueText = 1 Then
                    txtPageMax.Visible = False
                    txtPageNow.Visible = False
                    lblPaging.Visible = False
                    picBefore.Visible = False
                    picNext.Visible = False
                ElseIf txtPageMax.ValueText = txtPageNow.ValueText Then
                    picNext.Visible = False
                    picBefore.Visible = True
                ElseIf txtPageNow.ValueText < txtPageMax.ValueText Then
                    If txtPageNow.ValueText = 1 Then
                        picNext.Visible = True
                        picBefore.Visible = False
                    Else
                        picNext.Visible = True
                        picBefore.Visible = True
                    End If
                End If
            Else
                ' With 12 or fewer rows, the list fits on one page, so both values are reset to 1
                ' and every paging control is hidden.
                txtPageMax.ValueText = 1
                txtPageNow.ValueText = 1
                txtPageMax.Visible = False
                txtPageNow.Visible = False
                lblPaging.Visible = False
                picBefore.Visible = False
                picNext.Visible = False
            End If

        Catch ex As Exception
            MsgBox("画面の作成に失敗しました(ページング機能)" & vbCrLf & ex.Message & _
                     vbCrLf & ex.StackTrace, _
                     MsgBoxStyle.Exclamation, Me.Text)
        End Try
    End Sub
#End Region
End Class
