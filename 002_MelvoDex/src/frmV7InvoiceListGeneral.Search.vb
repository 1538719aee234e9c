' Runs the invoice list's search, its printing and its switch between automatic and manual search.
' Every search goes through SearchEvent. It checks the grid for input errors, then reloads the
' list with the where-combo and cell-leave handlers detached, and puts them back in Finally
' blocks. The manual/automatic setting is stored in an XML file, keyed by user code and
' DISPLAY_ID. A stored 1 means manual search with the button enabled.
Imports System.IO

Partial Public Class frmV7InvoiceListGeneral
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Returns 0 for DBNull, for text that fails to parse and for any exception, since TryParse
    ''' leaves ReturnVal at 0 on failure. For example, "12" gives 12 and "abc" gives 0.
    ''' </summary>
    Private Function GetIntegerItem(ByVal obj As Object) As Integer
        Try
            Dim ReturnVal As Integer = 0

            If IsDBNull(obj) = False Then
                Integer.TryParse(obj, ReturnVal)
            End If

            Return ReturnVal

        Catch ex As Exception
            Return 0
        End Try
    End Function
    ''' <summary>
    ''' Nothing makes ToString throw, so both Nothing and DBNull come back as an empty string.
    ''' </summary>
    Private Function GetStringItem(ByVal obj As Object) As String

        Try

            If IsDBNull(obj) Then Return String.Empty

            Return obj.ToString()

        Catch ex As Exception
            Return String.Empty
        End Try

    End Function


    ''' <summary>
    ''' Returns True after showing one message, either for a grid validation error or for the first
    ''' message from the required-field check. Callers stop when it returns True.
    ''' </summary>
    Private Function IsCheckInputError() As Boolean
        Try
            'エラーがあったら
            If GcMRInvoiceList.ValidateError Then
                MsgBox("入力エラーが存在します" & vbCrLf & _
                       "エラー箇所を修正してください", MsgBoxStyle.Exclamation, Me.Text)
                Return True
            End If
            Dim chkAyr As ArrayList = scr.checkInputMultiRowMustBe(Me.GcMRInvoiceList, "mrTmpl_EDIList")
            If chkAyr.Count > 0 Then
                MsgBox(chkAyr(0), MsgBoxStyle.Exclamation, Me.Text)
                Return True
            End If
            Return False
        Catch ex As Exception
            '呼び元にスロー
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' マルチロー データエラーイベント
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    Private Sub gcMultiRow1_DataError(ByVal sender As Object, ByVal e As GrapeCity.Win.MultiRow.DataErrorEventArgs) Handles GcMRInvoiceList.DataError
        Try

            ' Validation(例外処理を含む)でエラーになった場合は設定値を戻す
            If GcMRInvoiceList.IsCurrentCellInEditMode Then
                ' Putting DBNull in the edited cell clears the rejected value. Errors here are
                ' swallowed so the grid keeps working.
                GcMRInvoiceList.SetValue(GcMRInvoiceList.CurrentCell.RowIndex, _
                    GcMRInvoiceList.CurrentCell.CellIndex, DBNull.Value)
            End If

        Catch ex As Exception
            '動作継続
        End Try

    End Sub

    ''' <summary>
    ''' The steps run in a set order: initPrint, then makePrintDataSet, then a check that the first
    ''' table has rows, then makeXsdDs, then startPrintOut. If any step fails, the method returns
    ''' before printing.
    ''' </summary>
    Private Sub LP_InvoiceList()
        Try
            Dim pc As New SelsaRex.clsPrintOutProc(Info)
            Dim frm As New SelsaRex.FrmV7BasePrintOut(Info, "DISP_RptV7PrintOutInvoice")

            'ＩＤの初期化
            If pc.initPrint(scr.getExtraValue(ex_INVOICE_REPORT_ID)) = False Then
                MsgBox("印刷処理に失敗しました" & vbCrLf & pc.ERR_MSG)
                Exit Sub
            End If

            'DS作成
            If frm.makePrintDataSet(pc) = False Then Exit Sub

            'DSの行数が0なら抜ける
            If frm.ParentDs.Tables(0).Rows.Count = 0 Then
                MsgBox("該当データは存在しません", MsgBoxStyle.Information, Me.Text)
                Exit Sub
            End If

            'XSD作成
            If frm.makeXsdDs(pc) = False Then Exit Sub

            Me.Cursor = System.Windows.Forms.Cursors.Arrow

            '印刷
            pc.startPrintOut(True)

            pc = Nothing
            frm = Nothing

            GC.Collect()

        Catch ex As Exception
            MsgBox("画面の作成に失敗しました" & vbCrLf & _
                   ex.Message & vbCrLf & _
                   ex.StackTrace, MsgBoxStyle.Critical, Me.Text)
            ' On an exception the error and stack trace are shown, and then the form is disposed.
            Me.Dispose()
        End Try
    End Sub

    Private Sub chkManualWhere_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkManualWhere.CheckedChanged
        Try
            ' Checking the box turns on manual mode by enabling the button. Unchecking it runs a
            ' search at once and then greys out the button, so the list is refreshed on the return
            ' to automatic mode.
            If CType(sender, CheckBox).Checked Then
                Me.btnSearch.Enabled = True
                Me.btnSearch.BackColor = System.Drawing.Color.Salmon
            Else
                SearchEvent()
                Me.btnSearch.Enabled = False
                Me.btnSearch.BackColor = System.Drawing.Color.Gainsboro
            End If
        Catch ex As Exception
            MsgBox("手動／自動検索切り替えにてエラーが発生しました" & vbCrLf & _
                   ex.Message & vbCrLf & _
                   ex.StackTrace, MsgBoxStyle.Critical, Me.Text)
        End Try
    End Sub

    Private Sub btnSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSearch.Click
        Try
            SearchEvent()
        Catch ex As Exception
            MsgBox("画面の作成に失敗しました" & vbCrLf & _
                   ex.Message & vbCrLf & _
                   ex.StackTrace, MsgBoxStyle.Critical, Me.Text)
        End Try
    End Sub

    Private Sub SearchEvent()
        Try
            ' The where-combo handlers stay off for the whole search, including an early exit on
            ' an input error. The outer Finally re-attaches them.
            SetWhereAddComboHandle(False)

            '検索ボタンで一覧再表示を行う
            'エラーチェック
            If Me.IsCheckInputError = True Then Exit Sub
            ' The cell-leave handlers are off only while the list reloads. The inner Finally
            ' restores them even if loading throws.
            Me.SetCellLeaveHandle(False)
            Try
                Me.SetInvoiceDataListShow(True)

            Finally
                'ハンドルセット
                Me.SetCellLeaveHandle(True)
            End Try

        Catch ex As Exception
            '呼び元にスロー
            Throw ex
        Finally
            SetWhereAddComboHandle(True)
        End Try
    End Sub

    Private Sub getWhereSwitch()
        Try
            Dim clsXml As IT2CommonLib.clsGeneralXml
            Dim cntDr() As System.Data.DataRow = Nothing
            Dim SwitchVal As Integer

            clsXml = New IT2CommonLib.clsGeneralXml(Path.Combine(Info.DIR_CHAIN_XML, "GN_INVOICE_WHERE_SWITCH.xml"))
            If clsXml.initWriteXml Then
                clsXml.getDataRowAry(cntDr, Info.USER_CODE, DISPLAY_ID)
                ' If the user has no row for this screen yet, one is written with "0" (automatic),
                ' so the getValue that follows has something to read.
                If cntDr.Length = 0 Then
                    clsXml.setEditValue(Info.USER_CODE, DISPLAY_ID, "0")
                    clsXml.xmlFileMake()
                End If

                cntDr = Nothing
            End If

            SwitchVal = GetIntegerItem(clsXml.getValue(Info.USER_CODE, DISPLAY_ID))
            ' Any value other than 1 selects automatic mode, including text that won't parse.
            ' Setting Checked raises CheckedChanged when the value changes, so a switch to
            ' automatic also runs a search.
            If SwitchVal = 1 Then
                chkManualWhere.Checked = True
                btnSearch.BackColor = System.Drawing.Color.Salmon
                btnSearch.Enabled = True
            Else
                chkManualWhere.Checked = False
                btnSearch.BackColor = System.Drawing.Color.Gainsboro
                btnSearch.Enabled = False
            End If

            clsXml = Nothing

        Catch ex As Exception
            Throw New Exception("自動／手動検索設定取得に失敗しました" & vbCrLf & ex.Message)
        End Try
    End Sub

    Private Sub setWhereSwitch()
        Try
            Dim clsXml As IT2CommonLib.clsGeneralXml
            Dim SaveVal As Integer = 0

            ' Writes 1 for manual and 0 for automatic under the same key that getWhereSwitch
            ' reads.
            If chkManualWhere.Checked = True Then SaveVal = 1

            clsXml = New IT2CommonLib.clsGeneralXml(Path.Combine(Info.DIR_CHAIN_XML, "GN_INVOICE_WHERE_SWITCH.xml"))
            If clsXml.initWriteXml Then
                clsXml.setEditValue(Info.USER_CODE, DISPLAY_ID, SaveVal)
                clsXml.xmlFileMake()
            End If

            clsXml = Nothing
        Catch ex As Exception
            Throw New Exception("自動／手動検索設定保存に失敗しました" & vbCrLf & ex.Message)
        End Try
    End Sub

    '外部受入ボタン表示切替戦場に出す
    Private Sub btnRowAdd_VisibleChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRowAdd.VisibleChanged
        Try
            ' The attention label follows the add button's visibility only in this chain mode. Any
            ' error is ignored.
            If Info.CHAIN_MODE = 20001 Then
                Me.lblAttention.Visible = CType(sender, Button).Visible
            End If
        Catch ex As Exception
            '動作継続
        End Try
    End Sub

End Class
