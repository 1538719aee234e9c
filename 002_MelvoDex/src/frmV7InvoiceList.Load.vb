' Builds and drives an invoice list screen with three multi-row grids (corporations, accounting
' entries, invoices) and switches it between a browse state and an edit state. Loading sets up the
' screen controller from a chain-specific XML layout, binds each grid to its display dataset,
' fills combos and totals, then sets EDI button states and the view mode from the chain's claim
' EDI type. Toolbar clicks are routed by toolbar name and button index to enter edit mode or save,
' reset, open master dialogs or show the list. LP_InitForm returns the form to browse state after
' a save or reset.
Partial Public Class frmV7InvoiceList
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' A failure in the base load is reported with its message and stack trace, and the form is
    ''' disposed. MakeInitDisplay catches and reports its own failures the same way.
    ''' </summary>
    Protected Overrides Sub OnLoad(e As System.EventArgs)
        Try
            MyBase.OnLoad(e)
            MakeInitDisplay()
        Catch ex As Exception
            MsgBox("画面の作成に失敗しました" & vbCrLf & ex.Message & vbCrLf & ex.StackTrace, MsgBoxStyle.Critical, Text)
            MyBase.Dispose()
        End Try
    End Sub

    Private Sub MakeInitDisplay()
        Try
            ' scr is used by every later setup step and by the toolbar handlers, so it must be
            ' created first.
            scr = New IT2ScreenCtl.clsScreenCtl(Info.DBECTL, Info.CHAIN_CODE, Info.USER_CODE)
            scr.initScreen(System.IO.Path.Combine(Info.DIR_CHAIN_XML, "DISP_FrmV7InvoiceList.xml"))
            Me.Text = scr.getMyTitle()
            scr.setGroupBoxAllObjectProperty(GrpInvoiceSumList, False)
            scr.setGroupBoxAllObjectProperty(GrpWhereAdd, False)
            scr.setGroupBoxAllObjectProperty(grpInvoiceList, False)
            SetComboWhereGroup()
            ' The templates are kept so the same objects can be passed to setMultiRow again, as
            ' when the invoice grid is rebound after a master dialog closes.
            g_MyHojinTemplate = GcMRHojinList.Template
            g_MyKeijyoTemplate = GcMRKeizyoList.Template
            g_MyInvoiceTemplate = GcMRInvoiceList.Template
            MakeTradeInfoCmb()
            MakeComboPayerCd()
            MakeComboShipLoc()
            scr.setMultiRow(GcMRHojinList, g_MyHojinTemplate, g_DspDsHojinList.Tables(0), "mrTmpl_HojinList", "")
            scr.setMultiRow(GcMRKeizyoList, g_MyKeijyoTemplate, g_DspDsKeizyoList.Tables(0), "mrTmpl_KeijyoList", "")
            scr.setMultiRow(GcMRInvoiceList, g_MyInvoiceTemplate, g_DspDsInvoiceList.Tables(0), "mrTmpl_EDIList", g_ViewMode.ToString())
            ' The screen opens in browse state until the first ToolBar1 button is pressed.
            SetListEnabled(False)
            SetButtonEnabled(False)
            SetTotalGroup()
            GetInvoiceTotal()
            GetInvoiceHojin()
            GetInvoiceKeijo()
            scr.setComboBoxItem(CObj(cmbInvoiceKbn), Nothing)
            scr.setComboBoxItem(CObj(cmbInvoiceNaiyo), Nothing)
            cmbInvoiceKbn.SelectedIndex = 0
            cmbInvoiceNaiyo.SelectedIndex = 0
            cmbHojin.Text = String.Empty
            cmbKeijyoBusyo.Text = String.Empty
            cmbKeijyoFrom.Text = String.Empty
            cmbKeijyoTo.Text = String.Empty
            cmbToriCDFrom.Text = String.Empty
            cmbToriCDTo.Text = String.Empty
            ' Type 0 enables both EDI buttons. Type 1 enables only btnEDI. Type 2 enables only
            ' btnEDIGA and shows the row-add button. The active button is drawn white on blue, and
            ' g_ViewMode becomes 0 for types 0 and 1 and 1 for type 2. Any other value leaves
            ' buttons and g_ViewMode unchanged.
            Select Case Info.CHAIN_CLAIM_EDI_TYPE
                Case 0
                    btnEDI.Enabled = True
                    btnEDIGA.Enabled = True
                    btnRowAdd.Visible = False
                    btnEDI.BackColor = System.Drawing.Color.Blue
                    btnEDI.ForeColor = System.Drawing.Color.White
                    g_ViewMode = 0
                Case 1
                    btnEDI.Enabled = True
                    btnEDIGA.Enabled = False
                    btnRowAdd.Visible = False
                    btnEDI.BackColor = System.Drawing.Color.Blue
                    btnEDI.ForeColor = System.Drawing.Color.White
                    g_ViewMode = 0
                Case 2
                    btnEDI.Enabled = False
                    btnEDIGA.Enabled = True
                    btnRowAdd.Visible = True
                    btnEDIGA.BackColor = System.Drawing.Color.Blue
                    btnEDIGA.ForeColor = System.Drawing.Color.White
                    g_ViewMode = 1
            End Select
            Info.setProcHistory(Me.Text, "画面開始", 0)
        Catch ex As Exception
            MsgBox("画面の作成に失敗しました" & vbCrLf & ex.Message & vbCrLf & ex.StackTrace, MsgBoxStyle.Critical, Me.Text)
            MyBase.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' The sender's control Name picks the action, and the button's index within that toolbar picks
    ''' the sub-action. If IndexOf does not find the button it returns -1, which matches no case in
    ''' the called methods.
    ''' </summary>
    Protected Sub ctlToolBar_ButtonClick(sender As Object, e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles ToolBar1.ButtonClick, ToolBar2.ButtonClick, ToolBar3.ButtonClick, ToolBar4.ButtonClick, ctlToolBar_Exit.ButtonClick
        Try
            Select Case CType(sender, System.Windows.Forms.ToolBar).Name
                Case "ctlToolBar_Exit"
                    Close()
                Case "ToolBar1"
                    LP_ControlEvent_NEW(ToolBar1.Buttons.IndexOf(e.Button))
                Case "ToolBar2"
                    LP_InitForm()
                Case "ToolBar3"
                    LP_ControlEvent_Master(ToolBar3.Buttons.IndexOf(e.Button))
                Case "ToolBar4"
                    LP_ControlEvent_List(ToolBar4.Buttons.IndexOf(e.Button))
            End Select
        Catch ex As Exception
            MsgBox("画面の作成に失敗しました" & vbCrLf & ex.Message & vbCrLf & ex.StackTrace, MsgBoxStyle.Critical, Text)
            MyBase.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Index 0 switches to edit state. Index 1 validates and saves, and it resets the form only
    ''' when LP_UpdateProc returns True.
    ''' </summary>
    Private Sub LP_ControlEvent_NEW(intBtnIndex As Integer)
        Try
            Select Case intBtnIndex
                Case 0
                    toolbtnInvoiceMst.Enabled = False
                    toolbtnNew.Enabled = False
                    toolbtnSave.Enabled = True
                    toolbtnHome.Enabled = True
                    GrpWhereAdd.Enabled = True
                    grpInvoiceList.Enabled = True
                    If g_ViewMode = 0 Then
                        btnRowAdd.Visible = False
                    Else
                        btnRowAdd.Visible = True
                    End If
                    ' Enables the button cell on every accounting row. With zero rows the loop
                    ' does nothing.
                    For rowIndex As Integer = 0 To GcMRKeizyoList.RowCount - 1
                        GcMRKeizyoList(rowIndex, "Btn_Cell4").Enabled = True
                    Next
                    SetComboItems()
                    GetInvoiceDATA()
                    ' The cell-leave and combo handlers are attached after the data is loaded, so
                    ' the loading steps run without them.
                    SetCellLeaveHandle(True)
                    SetWhereAddComboHandle(True)
                Case 1
                    ' EndEdit commits the cell being edited into the grid before validation reads
                    ' it.
                    GcMRInvoiceList.EndEdit()
                    If IsCheckInputError() Then
                        ' Returning here skips the TradeNoLIstFlag reset below.
                        Return
                    End If
                    If Not LP_UpdateProc() Then
                        MsgBox("データ更新に失敗しました", MsgBoxStyle.Exclamation, Text)
                    Else
                        LP_InitForm()
                    End If
            End Select
            TradeNoLIstFlag = False
        Catch ex As Exception
            MsgBox("画面の作成に失敗しました" & vbCrLf & ex.Message & vbCrLf & ex.StackTrace, MsgBoxStyle.Critical, Text)
            MyBase.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Index 0 opens the store master and index 1 opens the payer master. Each opens as a modal
    ''' dialog only after input passes validation. Afterwards the matching combo is rebuilt so
    ''' changes made in the dialog appear.
    ''' </summary>
    Private Sub LP_ControlEvent_Master(intBtnIndex As Integer)
        Try
            Select Case intBtnIndex
                Case 0
                    If IsCheckInputError() Then
                        Return
                    End If
                    Dim frmStore As New CyveVex.FrmV7StoreMasterList(Info)
                    frmStore.ShowDialog()
                    frmStore.Dispose() : Me.Enabled = True
                    MakeComboShipLoc()
                Case 1
                    If IsCheckInputError() Then
                        Return
                    End If
                    Dim frmPayer As New CyveVex.FrmV7PayerMaster(Info)
                    frmPayer.ShowDialog()
                    frmPayer.Dispose() : Me.Enabled = True
                    MakeComboPayerCd()
            End Select
            ' An input error returns before this rebind. Any other index still rebinds.
            scr.setMultiRow(GcMRInvoiceList, g_MyInvoiceTemplate, g_DspDsInvoiceList.Tables(0), "mrTmpl_EDIList", g_ViewMode.ToString())
            ' toolbtnNew is disabled only in edit state, so the invoice list is re-shown only
            ' then. The cell-leave and combo handlers are detached while it refreshes and
            ' reattached afterwards.
            If Not toolbtnNew.Enabled Then
                SetWhereAddComboHandle(False)
                GrpWhereAdd.Focus()
                SetCellLeaveHandle(False)
                SetInvoiceDataListShow(False)
                SetCellLeaveHandle(True)
                SetWhereAddComboHandle(True)
            End If
        Catch ex As Exception
            MsgBox("画面の作成に失敗しました" & vbCrLf & ex.Message & vbCrLf & ex.StackTrace, MsgBoxStyle.Critical, Me.Text)
            MyBase.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' para is not used, so every ToolBar4 button shows the invoice list.
    ''' </summary>
    Private Sub LP_ControlEvent_List(para As Integer)
        LP_InvoiceList()
    End Sub

    ''' <summary>
    ''' Detaches handlers, disables lists and buttons, re-reads totals and lists, clears accounting
    ''' and invoice rows, empties search fields, and restores the view mode and EDI colours from the
    ''' claim EDI type.
    ''' </summary>
    Private Sub LP_InitForm()
        Try
            g_IsEditFlg = False
            toolbtnNew.Enabled = True
            toolbtnInvoiceMst.Enabled = True
            SetCellLeaveHandle(False)
            ' Removing a handler that is not attached has no effect, so this also works on the
            ' first reset.
            RemoveHandler GcMRInvoiceList.RowEnter, AddressOf GcMRInvoiceList_RowEnter
            SetWhereAddComboHandle(False)
            SetListEnabled(False)
            SetButtonEnabled(False)
            GetInvoiceTotal()
            GetInvoiceHojin()
            GetInvoiceKeijo()
            lblHojinCDNM.Text = String.Empty
            g_DspDsKeizyoList.Tables(0).Rows.Clear()
            g_DspDsInvoiceList.Tables(0).Rows.Clear()
            cmbHojin.Text = String.Empty
            cmbKeijyoBusyo.Text = String.Empty
            cmbKeijyoFrom.Text = String.Empty
            cmbKeijyoTo.Text = String.Empty
            cmbToriCDFrom.Text = String.Empty
            cmbToriCDTo.Text = String.Empty
            ' Types 0 and 1 are treated alike here. The inactive button is reset to black on light
            ' grey, and enabled states are left as they are.
            Select Case Info.CHAIN_CLAIM_EDI_TYPE
                Case 0, 1
                    g_ViewMode = 0
                    btnEDI.BackColor = System.Drawing.Color.Blue
                    btnEDI.ForeColor = System.Drawing.Color.White
                    btnEDIGA.BackColor = System.Drawing.Color.LightGray
                    btnEDIGA.ForeColor = System.Drawing.Color.Black
                Case 2
                    g_ViewMode = 1
                    btnEDI.BackColor = System.Drawing.Color.LightGray
                    btnEDI.ForeColor = System.Drawing.Color.Black
                    btnEDIGA.BackColor = System.Drawing.Color.Blue
                    btnEDIGA.ForeColor = System.Drawing.Color.White
            End Select
            ' Clears error marks left from the last edit so they do not show in browse state.
            GcMRInvoiceList.ValidateErrorCells.Clear()
            TradeNoLIstFlag = False
        Catch ex As Exception
            ' A failure here only shows the message and keeps the form open.
            MsgBox("画面の作成に失敗しました" & vbCrLf & ex.Message & vbCrLf & ex.StackTrace, MsgBoxStyle.Critical, Text)
        End Try
    End Sub
End Class
