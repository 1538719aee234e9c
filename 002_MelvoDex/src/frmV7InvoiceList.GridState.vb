' Partial form code for the invoice list that ties the search-condition combos to refreshing the
' invoice grid and locks or unlocks grid rows based on imported EDI data. Combo
' SelectedIndexChanged and Enter-key handlers rebuild the list through SetInvoiceDataListShow.
' While that runs, they detach themselves and the grid's cell-leave handlers so that changes made
' during the rebuild do not start another refresh. CheckSet matches each displayed row against the
' domestic or foreign-currency EDI dataset, chosen by g_ViewMode, and hands matched rows to
' SetMultirowProperty to be made read-only. Other helpers enable or disable the group boxes, the
' toolbar buttons and the trade-number combo build.
Imports IT2ScreenCtl.clsScreenCtl
Imports System.Windows.Forms
Imports IT2Printout.clsPrintOut
Imports GrapeCity.Win.MultiRow
Imports IT2Communication.SockData
Imports IT2CommonLib.Constant.ScreenConst

Imports System.Data.SqlClient

Imports IT2ScreenCtl
Imports IT2InOutCtl
Imports IT2DBCtl.DBCTL
Imports MelvoDex.MelvoDexClass
Imports IT2Logger.clsLogger
Imports IT2CommonLib


Partial Public Class frmV7InvoiceList
    Inherits System.Windows.Forms.Form

    'EDIデータ格納用

    ''' <summary>
    ''' WHERE条件の連動コンボのイベントを外します
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub SetWhereAddComboHandle(ByVal blnOnFlg As Boolean)
        ' The flag attaches all handlers when True and detaches them when False. Callers pair a
        ' False call with a later True call so that each handler stays attached exactly once. A
        ' second True call without a False call in between would attach it again, and it would
        ' then fire twice.
        Try
            If blnOnFlg = True Then

                ' Every condition combo refreshes the list on selection change. Only the two
                ' trade-code combos also react to Enter, so that a typed value can be applied.
                AddHandler cmbInvoiceKbn.SelectedIndexChanged, AddressOf WhereAddComboChanged
                AddHandler cmbInvoiceNaiyo.SelectedIndexChanged, AddressOf WhereAddComboChanged
                AddHandler cmbHojin.SelectedIndexChanged, AddressOf WhereAddComboChanged
                AddHandler cmbKeijyoBusyo.SelectedIndexChanged, AddressOf WhereAddComboChanged
                AddHandler cmbKeijyoFrom.SelectedIndexChanged, AddressOf WhereAddComboChanged
                AddHandler cmbKeijyoTo.SelectedIndexChanged, AddressOf WhereAddComboChanged
                AddHandler cmbToriCDFrom.SelectedIndexChanged, AddressOf WhereAddComboChanged
                AddHandler cmbToriCDFrom.KeyDown, AddressOf WhereAddComboEnter
                AddHandler cmbToriCDTo.SelectedIndexChanged, AddressOf WhereAddComboChanged
                AddHandler cmbToriCDTo.KeyDown, AddressOf WhereAddComboEnter

            Else

                RemoveHandler cmbInvoiceKbn.SelectedIndexChanged, AddressOf WhereAddComboChanged
                RemoveHandler cmbInvoiceNaiyo.SelectedIndexChanged, AddressOf WhereAddComboChanged
                RemoveHandler cmbHojin.SelectedIndexChanged, AddressOf WhereAddComboChanged
                RemoveHandler cmbKeijyoBusyo.SelectedIndexChanged, AddressOf WhereAddComboChanged
                RemoveHandler cmbKeijyoFrom.SelectedIndexChanged, AddressOf WhereAddComboChanged
                RemoveHandler cmbKeijyoTo.SelectedIndexChanged, AddressOf WhereAddComboChanged
                RemoveHandler cmbToriCDFrom.SelectedIndexChanged, AddressOf WhereAddComboChanged
                RemoveHandler cmbToriCDFrom.KeyDown, AddressOf WhereAddComboEnter
                RemoveHandler cmbToriCDTo.SelectedIndexChanged, AddressOf WhereAddComboChanged
                RemoveHandler cmbToriCDTo.KeyDown, AddressOf WhereAddComboEnter

            End If
        Catch ex As Exception
            MsgBox("画面の作成に失敗しました" & vbCrLf & ex.Message & vbCrLf & ex.StackTrace, MsgBoxStyle.Critical, Me.Text)
        End Try
    End Sub

    ''' <summary>
    ''' WHERE条件の連動コンボが変わったときに発生
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub WhereAddComboChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' Handlers are detached first, so any combo selection changed while the list is rebuilt
        ' cannot re-enter this method. The Finally block reattaches them even when the input check
        ' exits early or an exception occurs.
        Try
            SetWhereAddComboHandle(False)

            ' On invalid search input, the method returns without refreshing and the current list
            ' stays on screen.
            If IsCheckInputError() Then
                Exit Sub
            End If

            ' Cell-leave handling is suspended around the rebuild, so grid cells replaced by
            ' SetInvoiceDataListShow do not fire leave logic on stale rows.
            SetCellLeaveHandle(False)
            SetInvoiceDataListShow(True)
            SetCellLeaveHandle(True)

        Catch ex As Exception
            MsgBox("画面の作成に失敗しました" & vbCrLf & ex.Message & vbCrLf & ex.StackTrace, MsgBoxStyle.Critical, Me.Text)
        Finally
            SetWhereAddComboHandle(True)
        End Try
    End Sub

    ''' <summary>
    ''' Binds the first table of g_DspDsInvoiceList to GcMRInvoiceList through scr.setMultiRow. It
    ''' uses the shared template, the "mrTmpl_EDIList" name and the current view mode as text, then
    ''' shows the list with False passed to SetInvoiceDataListShow. Cell-leave handling is switched
    ''' off before the binding.
    ''' </summary>
    Private Sub SetEDIMultirow(ByVal AddWHash As IT2EXHashTable)
        Try
            SetCellLeaveHandle(False)

            scr.setMultiRow(GcMRInvoiceList, g_MyInvoiceTemplate, g_DspDsInvoiceList.Tables(0), "mrTmpl_EDIList", g_ViewMode.ToString())

            SetInvoiceDataListShow(False)

        Catch ex As Exception
            MsgBox("画面の作成に失敗しました" & vbCrLf & ex.Message & vbCrLf & ex.StackTrace, MsgBoxStyle.Critical, Me.Text)
        End Try
    End Sub

    ''' <summary>
    ''' EDIデータ取込処理
    ''' 状態チェック、色、プロパティセット
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub CheckSet()


        ' The loop goes by data-table row count, but it indexes grid rows with the same i. Grid
        ' row i must therefore correspond to table row i.
        Try
            If GcMRInvoiceList.RowCount > 0 Then
                Dim i As Integer
                Dim drEDIData() As DataRow

                For i = 0 To g_DspDsInvoiceList.Tables(0).Rows.Count - 1

                    If g_ViewMode = 0 Then

                        '上代用である場合
                        '該当する状態のデータを表示する対象データセットから抽出
                        drEDIData = g_EdiDataSet.Tables(0).Select(scr.getExtraValue("INDEX") & "='" & g_DspDsInvoiceList.Tables(0).Rows(i)("Column26") & "'")

                        If drEDIData.Length > 0 Then
                            ' Only the first matching EDI row is examined. A row is locked when
                            ' its INVOICEFLG equals 1, and rows with no match stay editable.
                            If drEDIData(0)("INVOICEFLG") = 1 Then
                                '1件でもデータが取り込めればオブジェクトをDisabled
                                SetMultirowProperty(i)

                            End If

                        End If

                    Else
                        '外貨用
                        drEDIData = g_EdiGaiDataSet.Tables(0).Select(scr.getExtraValue("INDEX") & "='" & g_DspDsInvoiceList.Tables(0).Rows(i)("Column26") & "'")

                        If drEDIData.Length > 0 Then
                            If drEDIData(0)("INVOICEFLG") = 1 Then
                                '1件でもデータが取り込めればオブジェクトをDisabled
                                SetMultirowProperty(i)

                            End If

                        End If
                    End If
                Next i

            End If

        Catch ex As Exception
            MsgBox("画面の作成に失敗しました" & vbCrLf & ex.Message & vbCrLf & ex.StackTrace, MsgBoxStyle.Critical, Me.Text)
        End Try

    End Sub

    ''' <summary>
    ''' Locks grid row i: it disables the button cell, colors the row and its editable cells
    ''' LemonChiffon, makes them read-only and clears their validators. Clearing the validators
    ''' keeps locked cells from raising validation errors on values the user can no longer change.
    ''' Mode 1 locks a further set of cells.
    ''' </summary>
    Private Sub SetMultirowProperty(ByVal i As Integer)
        Try
            Dim rowColor As Color

            rowColor = Color.LemonChiffon

            GcMRInvoiceList.Rows(i)("Btn_Cell12").Enabled = False
            GcMRInvoiceList.Rows(i).BackColor = rowColor

            ''コンボ2,4のデータをクリアする Not null対応
            For Each mrCell As Cell In GcMRInvoiceList.Rows(i).Cells
                If mrCell.Name = "Cbo_Cell9" Then
                    GcMRInvoiceList.Rows(i)("Cbo_Cell9").ReadOnly = True
                    GcMRInvoiceList.Rows(i)("Cbo_Cell9").Style.BackColor = rowColor
                    GcMRInvoiceList.Rows(i)("Cbo_Cell9").Validators.Clear()
                    Exit For
                End If
            Next

            ' Cbo_Cell20 uses the same existence check as Cbo_Cell9.
            For Each mrCell As Cell In GcMRInvoiceList.Rows(i).Cells
                If mrCell.Name = "Cbo_Cell20" Then
                    GcMRInvoiceList.Rows(i)("Cbo_Cell20").ReadOnly = True
                    GcMRInvoiceList.Rows(i)("Cbo_Cell20").Style.BackColor = rowColor
                    GcMRInvoiceList.Rows(i)("Cbo_Cell20").Validators.Clear()
                    Exit For
                End If
            Next

            GcMRInvoiceList.Rows(i)("Txt_Cell8").ReadOnly = True
            GcMRInvoiceList.Rows(i)("Txt_Cell19").ReadOnly = True
            GcMRInvoiceList.Rows(i)("Cbo_Cell10").ReadOnly = True
            GcMRInvoiceList.Rows(i)("Cbo_Cell11").ReadOnly = True
            GcMRInvoiceList.Rows(i)("Txt_Cell21").ReadOnly = True


            GcMRInvoiceList.Rows(i)("Txt_Cell7").ReadOnly = True

            GcMRInvoiceList.Rows(i)("Txt_Cell8").Style.BackColor = rowColor
            GcMRInvoiceList.Rows(i)("Txt_Cell19").Style.BackColor = rowColor
            GcMRInvoiceList.Rows(i)("Cbo_Cell10").Style.BackColor = rowColor
            GcMRInvoiceList.Rows(i)("Cbo_Cell11").Style.BackColor = rowColor
            GcMRInvoiceList.Rows(i)("Txt_Cell21").Style.BackColor = rowColor

            GcMRInvoiceList.Rows(i)("Txt_Cell7").Style.BackColor = rowColor

            GcMRInvoiceList.Rows(i)("Txt_Cell8").Validators.Clear()
            GcMRInvoiceList.Rows(i)("Txt_Cell19").Validators.Clear()
            GcMRInvoiceList.Rows(i)("Cbo_Cell10").Validators.Clear()
            GcMRInvoiceList.Rows(i)("Cbo_Cell11").Validators.Clear()
            GcMRInvoiceList.Rows(i)("Txt_Cell21").Validators.Clear()

            GcMRInvoiceList.Rows(i)("Txt_Cell7").Validators.Clear()

            ' When g_ViewMode is 1, nine more cells are locked the same way. In other modes these
            ' cells keep their current state.
            If g_ViewMode = 1 Then

                GcMRInvoiceList.Rows(i)("Txt_Cell3").ReadOnly = True
                GcMRInvoiceList.Rows(i)("Txt_Cell13").ReadOnly = True
                GcMRInvoiceList.Rows(i)("Cbo_Cell5").ReadOnly = True
                GcMRInvoiceList.Rows(i)("Txt_Cell15").ReadOnly = True
                GcMRInvoiceList.Rows(i)("Cbo_Cell4").ReadOnly = True
                GcMRInvoiceList.Rows(i)("Txt_Cell14").ReadOnly = True
                GcMRInvoiceList.Rows(i)("Cbo_Cell6").ReadOnly = True
                GcMRInvoiceList.Rows(i)("Txt_Cell16").ReadOnly = True

                GcMRInvoiceList.Rows(i)("Txt_Cell17").ReadOnly = True

                'スタイルを保持
                GcMRInvoiceList.Rows(i)("Txt_Cell3").Style.BackColor = rowColor
                GcMRInvoiceList.Rows(i)("Txt_Cell13").Style.BackColor = rowColor
                GcMRInvoiceList.Rows(i)("Cbo_Cell5").Style.BackColor = rowColor
                GcMRInvoiceList.Rows(i)("Txt_Cell15").Style.BackColor = rowColor
                GcMRInvoiceList.Rows(i)("Cbo_Cell4").Style.BackColor = rowColor
                GcMRInvoiceList.Rows(i)("Txt_Cell14").Style.BackColor = rowColor
                GcMRInvoiceList.Rows(i)("Cbo_Cell6").Style.BackColor = rowColor
                GcMRInvoiceList.Rows(i)("Txt_Cell16").Style.BackColor = rowColor

                GcMRInvoiceList.Rows(i)("Txt_Cell17").Style.BackColor = rowColor

                GcMRInvoiceList.Rows(i)("Txt_Cell3").Validators.Clear()
                GcMRInvoiceList.Rows(i)("Txt_Cell13").Validators.Clear()
                GcMRInvoiceList.Rows(i)("Cbo_Cell5").Validators.Clear()
                GcMRInvoiceList.Rows(i)("Txt_Cell15").Validators.Clear()
                GcMRInvoiceList.Rows(i)("Cbo_Cell4").Validators.Clear()
                GcMRInvoiceList.Rows(i)("Txt_Cell14").Validators.Clear()
                GcMRInvoiceList.Rows(i)("Cbo_Cell6").Validators.Clear()
                GcMRInvoiceList.Rows(i)("Txt_Cell16").Validators.Clear()

                GcMRInvoiceList.Rows(i)("Txt_Cell17").Validators.Clear()

            End If

        Catch ex As Exception
            ' Any exception is shown to the user. Cells already changed before the failure keep
            ' their new state.
            MsgBox("画面の作成に失敗しました" & vbCrLf & ex.Message & vbCrLf & ex.StackTrace, MsgBoxStyle.Critical, Me.Text)
        End Try
    End Sub

    ''' <summary>
    ''' Reverses the row lock from SetMultirowProperty: it enables the button, resets the row color
    ''' to White and clears ReadOnly on the same cells. Cell-level back colors and the validators
    ''' cleared by SetMultirowProperty are left as they are.
    ''' </summary>
    Private Sub SetOffMultirowProperty(ByVal i As Integer)
        Try
            GcMRInvoiceList.Rows(i)("Btn_Cell12").Enabled = True
            GcMRInvoiceList.Rows(i).BackColor = Color.White


            ''コンボ2,4のデータをクリアする Not null対応
            For Each mrCell As Cell In GcMRInvoiceList.Rows(i).Cells
                If mrCell.Name = "Cbo_Cell9" Then
                    GcMRInvoiceList.Rows(i)("Cbo_Cell9").ReadOnly = False
                    Exit For
                End If
            Next

            For Each mrCell As Cell In GcMRInvoiceList.Rows(i).Cells
                If mrCell.Name = "Cbo_Cell20" Then
                    GcMRInvoiceList.Rows(i)("Cbo_Cell20").ReadOnly = False
                    Exit For
                End If
            Next

            GcMRInvoiceList.Rows(i)("Txt_Cell8").ReadOnly = False
            GcMRInvoiceList.Rows(i)("Txt_Cell19").ReadOnly = False
            GcMRInvoiceList.Rows(i)("Cbo_Cell10").ReadOnly = False
            GcMRInvoiceList.Rows(i)("Cbo_Cell11").ReadOnly = False
            GcMRInvoiceList.Rows(i)("Txt_Cell21").ReadOnly = False
            GcMRInvoiceList.Rows(i)("Txt_Cell7").ReadOnly = False


            ' The extra cells are unlocked only in view mode 1, matching the cells that
            ' SetMultirowProperty locks only in that mode.
            If g_ViewMode = 1 Then

                GcMRInvoiceList.Rows(i)("Txt_Cell3").ReadOnly = False
                GcMRInvoiceList.Rows(i)("Txt_Cell13").ReadOnly = False
                GcMRInvoiceList.Rows(i)("Cbo_Cell5").ReadOnly = False
                GcMRInvoiceList.Rows(i)("Txt_Cell15").ReadOnly = False
                GcMRInvoiceList.Rows(i)("Cbo_Cell4").ReadOnly = False
                GcMRInvoiceList.Rows(i)("Txt_Cell14").ReadOnly = False
                GcMRInvoiceList.Rows(i)("Cbo_Cell6").ReadOnly = False
                GcMRInvoiceList.Rows(i)("Txt_Cell16").ReadOnly = False
                GcMRInvoiceList.Rows(i)("Txt_Cell17").ReadOnly = False

            End If

        Catch ex As Exception
            MsgBox("画面の作成に失敗しました" & vbCrLf & ex.Message & vbCrLf & ex.StackTrace, MsgBoxStyle.Critical, Me.Text)
        End Try
    End Sub

    ''' <summary>
    ''' WHERE条件の連動コンボでEnterキーが押された時
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub WhereAddComboEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        ' KeyPreview is turned off so the form's own key handling does not also receive this Enter
        ' while the list refreshes. The Finally block turns it back on and reattaches the combo
        ' handlers.
        Try
            Me.KeyPreview = False
            SetWhereAddComboHandle(False)

            ' Keys other than Enter do nothing beyond detaching and reattaching the handlers.
            If e.KeyCode = Keys.Enter Then
                If IsCheckInputError() Then
                    Exit Sub
                End If

                SetCellLeaveHandle(False)
                SetInvoiceDataListShow(True)
                SetCellLeaveHandle(True)
            End If

        Catch ex As Exception
            MsgBox("画面の処理に失敗しました" & vbCrLf & ex.Message.ToString & vbCrLf & ex.StackTrace.ToString, MsgBoxStyle.Critical, Me.Text)
        Finally
            Me.KeyPreview = True
            SetWhereAddComboHandle(True)
        End Try
    End Sub

    ''' <summary>
    ''' 複数コンボの取引番号コンボ作成ボタンを押下時
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub btnMakeTradeNoCombo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnMakeTradeNoCombo.Click
        Try
            ' Answering No leaves the combos, their handlers and TradeNoLIstFlag unchanged.
            If MsgBox("取引番号リストを取得します" & vbCrLf & "取得件数によっては処理時間がかかるおそれがあります" & vbCrLf & "よろしいですか？", MsgBoxStyle.YesNo Or MsgBoxStyle.Question, Me.Text) = MsgBoxResult.No Then
                Exit Sub
            End If
            SetWhereAddComboHandle(False)

            ' An empty hash table is passed, so MakeComboTradeNum receives no extra WHERE
            ' conditions.
            Dim strSQLWhere As New IT2EXHashTable
            Call MakeComboTradeNum(strSQLWhere)

            ' Both trade-code combos are reset to their first entry while the handlers are
            ' detached. This keeps the reset from triggering a list refresh.
            cmbToriCDFrom.SelectedIndex = 0
            cmbToriCDTo.SelectedIndex = 0

            SetWhereAddComboHandle(True)
            ' The flag is set only after the combos have been built successfully. On an exception,
            ' the Catch block reattaches the handlers but leaves the flag as it was.
            TradeNoLIstFlag = True

        Catch ex As Exception
            MsgBox("画面の作成に失敗しました" & vbCrLf & ex.Message & vbCrLf & ex.StackTrace, MsgBoxStyle.Critical, Me.Text)
            SetWhereAddComboHandle(True)
        End Try
    End Sub

    ''' <summary>
    ''' データ表示時にグループボックスの選択不能設定を行う
    ''' </summary>
    ''' <param name="blnEnabledFlg"></param>
    ''' <remarks></remarks>
    Private Sub SetListEnabled(ByVal blnEnabledFlg As Boolean)
        Try
            ' The condition group and the invoice list group are always enabled or disabled
            ' together.
            GrpWhereAdd.Enabled = blnEnabledFlg
            grpInvoiceList.Enabled = blnEnabledFlg

        Catch ex As Exception
            MsgBox("画面の作成に失敗しました" & vbCrLf & ex.Message & vbCrLf & ex.StackTrace, MsgBoxStyle.Critical, Me.Text)
        End Try
    End Sub

    ''' <summary>
    ''' 保存、戻るボタンに設定を行う
    ''' </summary>
    ''' <param name="blnEnabledFlg">設定を行うフラグ</param>
    ''' <remarks></remarks>
    Private Sub SetButtonEnabled(ByVal blnEnabledFlg As Boolean)
        Try
            ' Save and Back are switched as a pair by one flag.
            toolbtnSave.Enabled = blnEnabledFlg   'Ｆ５　保存
            toolbtnHome.Enabled = blnEnabledFlg   'Ｆ８　戻る

        Catch ex As Exception
            MsgBox("画面の作成に失敗しました" & vbCrLf & ex.Message & vbCrLf & ex.StackTrace, MsgBoxStyle.Critical, Me.Text)
        End Try
    End Sub

End Class
