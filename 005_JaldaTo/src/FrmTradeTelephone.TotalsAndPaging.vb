' Handles the trade detail screen's totals, price rounding, close confirmation, key-number
' refresh, paging and in-page scrolling. All of these work on the detail rows in
' LocalDs.Tables(0), and scr maps control names to data column names. Pages hold 9 rows.
' txtPageNow and txtPageMax are shared state: every row offset is computed as (page - 1) * 9. A
' page change must run in order: pick the page, rebuild the scroll bar, reset it to 1 with its
' event suppressed, then call setDetailShow with the new offset. blnDataChange, checked through
' DataNextEditCheck, guards both closing the form and changing the where combos.
Partial Public Class FrmTradeTelephone
    Inherits IT2ScreenCtl.frmBaseDetails

#Region "イベント定義"

    ''' <summary>
    ''' Makes one pass over every detail row and skips null cells. The sums of L, O and P go to
    ''' txtTotal1 to txtTotal3. The sums of K, Q, R and J, plus the summed per-row K/I ratios, go
    ''' into extra columns of ListDr. An exception shows a message box, and any totals already
    ''' written stay in place.
    ''' </summary>
    Private Sub TotalCalculation()
        Dim dblD As Double = 0
        Dim dblG As Double = 0
        Dim dblL As Double = 0
        Dim dblM1 As Double = 0
        Dim dblM2 As Double = 0
        Dim dblM3 As Double = 0
        Dim dblM4 As Double = 0
        Dim dblM5 As Double = 0
        Dim dblTotalAverage As Double = 0

        Try
            For lngCnt As Integer = 0 To LocalDs.Tables(0).Rows.Count - 1
                If LocalDs.Tables(0).Rows(lngCnt)(scr.getGroupBindDBColumnName("txtDetailL")) IsNot DBNull.Value Then dblD += LocalDs.Tables(0).Rows(lngCnt)(scr.getGroupBindDBColumnName("txtDetailL"))
                If LocalDs.Tables(0).Rows(lngCnt)(scr.getGroupBindDBColumnName("txtDetailO")) IsNot DBNull.Value Then dblG += LocalDs.Tables(0).Rows(lngCnt)(scr.getGroupBindDBColumnName("txtDetailO"))
                If LocalDs.Tables(0).Rows(lngCnt)(scr.getGroupBindDBColumnName("txtDetailP")) IsNot DBNull.Value Then dblL += LocalDs.Tables(0).Rows(lngCnt)(scr.getGroupBindDBColumnName("txtDetailP"))
                If LocalDs.Tables(0).Rows(lngCnt)(scr.getGroupBindDBColumnName("txtDetailK")) IsNot DBNull.Value Then dblM1 += LocalDs.Tables(0).Rows(lngCnt)(scr.getGroupBindDBColumnName("txtDetailK"))
                If LocalDs.Tables(0).Rows(lngCnt)(scr.getGroupBindDBColumnName("txtDetailQ")) IsNot DBNull.Value Then dblM2 += LocalDs.Tables(0).Rows(lngCnt)(scr.getGroupBindDBColumnName("txtDetailQ"))
                If LocalDs.Tables(0).Rows(lngCnt)(scr.getGroupBindDBColumnName("txtDetailR")) IsNot DBNull.Value Then dblM3 += LocalDs.Tables(0).Rows(lngCnt)(scr.getGroupBindDBColumnName("txtDetailR"))
                If LocalDs.Tables(0).Rows(lngCnt)(scr.getGroupBindDBColumnName("txtDetailJ")) IsNot DBNull.Value Then dblM4 += LocalDs.Tables(0).Rows(lngCnt)(scr.getGroupBindDBColumnName("txtDetailJ"))
                If LocalDs.Tables(0).Rows(lngCnt)(scr.getGroupBindDBColumnName("txtDetailI")) IsNot DBNull.Value Then
                    ' A null K is written back into the DataRow as 0, so the division below reads
                    ' a number. This change stays in LocalDs.
                    If LocalDs.Tables(0).Rows(lngCnt)(scr.getGroupBindDBColumnName("txtDetailK")) Is DBNull.Value Then
                        LocalDs.Tables(0).Rows(lngCnt)(scr.getGroupBindDBColumnName("txtDetailK")) = 0
                    End If

                    If Not LocalDs.Tables(0).Rows(lngCnt)(scr.getGroupBindDBColumnName("txtDetailI")) = 0 Then
                        Select Case Info.CHAIN_MODE
                            Case 14002
                                dblM5 = RoundMath(RoundMath(LocalDs.Tables(0).Rows(lngCnt)(scr.getGroupBindDBColumnName("txtDetailK")), 0, 2) / RoundMath(LocalDs.Tables(0).Rows(lngCnt)(scr.getGroupBindDBColumnName("txtDetailI")), 0, 2), 0, 2)
                            Case Else
                                dblM5 = RoundMath(LocalDs.Tables(0).Rows(lngCnt)(scr.getGroupBindDBColumnName("txtDetailK")) / LocalDs.Tables(0).Rows(lngCnt)(scr.getGroupBindDBColumnName("txtDetailI")), 0, 3)
                        End Select

                    Else
                        dblM5 = 0.0
                    End If
                Else
                    dblM5 = 0.0
                End If
                dblTotalAverage += dblM5
            Next

            ' The handlers are detached so that writing the totals does not fire
            ' txtList_TextChanged. They are attached again after DoEvents has processed pending
            ' messages.
            RemoveHandler txtTotal1.TextChanged, AddressOf txtList_TextChanged
            RemoveHandler txtTotal2.TextChanged, AddressOf txtList_TextChanged
            RemoveHandler txtTotal3.TextChanged, AddressOf txtList_TextChanged
            '個数
            txtTotal1.Text = dblD
            '消費税額
            txtTotal2.Text = dblG
            '合計税込み金額
            txtTotal3.Text = dblL
            Application.DoEvents()
            AddHandler txtTotal1.TextChanged, AddressOf txtList_TextChanged
            AddHandler txtTotal2.TextChanged, AddressOf txtList_TextChanged
            AddHandler txtTotal3.TextChanged, AddressOf txtList_TextChanged

            ' The totals are copied from the text boxes into ListDr, not from the Double sums.
            ' This means ListDr receives the exact text the user sees.
            ListDr(scr.getSingleBindDBColumnName("txtTotal1")) = txtTotal1.Text
            ListDr(scr.getSingleBindDBColumnName("txtTotal2")) = txtTotal2.Text
            ListDr(scr.getSingleBindDBColumnName("txtTotal3")) = txtTotal3.Text

            ' The K sum is rounded with mode 1. The Q, R and J sums and the ratio sum are rounded
            ' with mode 2, all at 0 digits.
            ListDr(scr.getExtraValue("QUANT_TOTAL")) = RoundMath(dblM1, 0, 1)
            ListDr(scr.getExtraValue("AMOUNT_ORIGNL_PRICE_TOTAL")) = RoundMath(dblM2, 0, 2)
            ListDr(scr.getExtraValue("AMOUNT_SELL_PRICE_TOTAL")) = RoundMath(dblM3, 0, 2)
            ListDr(scr.getExtraValue("SHIP_UNITQUANT_TOTAL")) = RoundMath(dblM4, 0, 2)
            ListDr(scr.getExtraValue("ORDERUNIT_QUANT_TOTAL")) = RoundMath(dblTotalAverage, 0, 2)

        Catch ex As Exception
            MsgBox(ex.Message & vbCrLf & ex.StackTrace, MsgBoxStyle.Exclamation, Me.Text)
        End Try

    End Sub

    ''' <summary>
    ''' CalCD selects the library call: 1 is Round, 2 is RoundDownFix and 3 is RoundUp, and s is
    ''' passed to it unchanged. Any other CalCD skips every case and returns 0. Each call assigns a
    ''' new ClsFuncMathematics instance to the FuncMath field.
    ''' </summary>
    Private Function RoundMath(ByVal value As Double, ByVal s As Integer, ByVal CalCD As Integer) As Double
        FuncMath = New IT2CommonLib.ClsFuncMathematics
        Dim dblReturn As Double
        Select Case CalCD
            Case 1
                dblReturn = FuncMath.Round(value, s)
            Case 2
                dblReturn = FuncMath.RoundDownFix(value, s)
            Case 3
                dblReturn = FuncMath.RoundUp(value, s)
        End Select

        Return dblReturn
    End Function

#End Region

    ''' <summary>
    ''' Type is compared case-insensitively against "ORIGNL" and "SELL", and each uses its own chain
    ''' setting. Codes 0, 1 and 2 round Quant * Price with modes 1, 2 and 3 respectively. An
    ''' unmatched type or code falls through to the end of the function, which returns 0. An
    ''' exception shows a message box and also returns 0.
    ''' </summary>
    Private Function AmountPriceMath(ByVal Type As String, ByVal Quant As Double, ByVal Price As Double) As Double
        Try
            If Type.ToUpper = "ORIGNL" Then
                Select Case Info.CHAIN_CAL_ORIGNL_PRICE
                    Case 0
                        Return RoundMath((Quant) * (Price), 0, 1)
                    Case 1
                        Return RoundMath((Quant) * (Price), 0, 2)
                    Case 2
                        Return RoundMath((Quant) * (Price), 0, 3)
                    Case 14
                        ' For ORIGNL code 14, the quantity is rounded with mode 2 first, and then
                        ' the product is rounded with mode 1.
                        Return RoundMath(RoundMath(Quant, 0, 2) * Price, 0, 1)
                End Select
            ElseIf Type.ToUpper = "SELL" Then
                Select Case Info.CHAIN_CAL_SELL_PRICE
                    Case 0
                        Return RoundMath((Quant) * (Price), 0, 1)
                    Case 1
                        Return RoundMath((Quant) * (Price), 0, 2)
                    Case 2
                        Return RoundMath((Quant) * (Price), 0, 3)
                    Case 14
                        ' For SELL code 14, the quantity is rounded with mode 2, but the product
                        ' itself is returned unrounded.
                        Return RoundMath(Quant, 0, 2) * Price
                End Select
            End If

        Catch ex As Exception
            MsgBox(ex.Message & vbCrLf & ex.StackTrace, MsgBoxStyle.Exclamation, Me.Text)
        End Try
    End Function

    ''' <summary>
    ''' The item master opens as a modal dialog. Once it closes, the form is re-enabled and the
    ''' detail combo boxes are rebuilt, so they reflect the master as it stands after the dialog.
    ''' </summary>
    Private Sub ToolBar3_ButtonClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles ToolBar3.ButtonClick
        ItemMaster = New CyveVex.FrmItemMaster(Info)
        ItemMaster.ShowDialog() : Me.Enabled = True
        makeDetailComboBox(True)

    End Sub

    ''' <summary>
    ''' The close is cancelled when the user declines to discard unsaved edits. The leave events are
    ''' still switched off and the history entry is still recorded whether or not the close is
    ''' cancelled.
    ''' </summary>
    Protected Overrides Sub OnClosing(ByVal e As System.ComponentModel.CancelEventArgs)

        If DataNextEditCheck() = False Then
            e.Cancel = True
        End If
        'Webチェーン時のコンボボックスの更新の無限ループを回避
        cboKeyNo.setLeaveEvent(False)
        txtListColU.setLeaveEvent(False)
        txtListColV.setLeaveEvent(False)
        txtListColW.setLeaveEvent(False)
        txtListColX.setLeaveEvent(False)
        cboDetailA1.setLeaveEvent(False)
        cboDetailA2.setLeaveEvent(False)
        cboDetailA3.setLeaveEvent(False)
        cboDetailA4.setLeaveEvent(False)
        cboDetailA5.setLeaveEvent(False)
        cboDetailA6.setLeaveEvent(False)
        cboListColA.setLeaveEvent(False)
        cboListColC.setLeaveEvent(False)
        cboListColD.setLeaveEvent(False)
        cboListColE.setLeaveEvent(False)
        cboListColG.setLeaveEvent(False)
        cboListColI.setLeaveEvent(False)
        cboListColJ.setLeaveEvent(False)
        cboListColK.setLeaveEvent(False)
        cboListColM.setLeaveEvent(False)
        cboListColO.setLeaveEvent(False)
        cboListColY.setLeaveEvent(False)
        cboListColZ.setLeaveEvent(False)
        cboListCol1.setLeaveEvent(False)
        cboListCol2.setLeaveEvent(False)
        cboListCol3.setLeaveEvent(False)
        cboListCol4.setLeaveEvent(False)
        cboListCol5.setLeaveEvent(False)
        cboListCol6.setLeaveEvent(False)
        cboListCol7.setLeaveEvent(False)
        Info.setProcHistory(Me.Text, "画面終了", 0)
    End Sub

    ''' <summary>
    ''' Returns True when nothing has changed or when the user answers Yes, and returns False when
    ''' the user answers No. Both OnClosing and WhereComboChanged rely on this answer before they
    ''' discard edits.
    ''' </summary>
    Private Function DataNextEditCheck() As Boolean
        Try
            If blnDataChange Then
                If MsgBox("編集中です。編集中の情報を破棄してもよろしいですか？", MsgBoxStyle.Question + MsgBoxStyle.YesNo, Me.Text) = MsgBoxResult.Yes Then
                    Return True
                Else
                    Return False
                End If
            Else
                Return True
            End If

        Catch ex As Exception
        End Try
    End Function

    ''' <summary>
    ''' Each of the four where combos is sorted with MySorted(1) when its TextMode is Number, and
    ''' with MySorted(0) otherwise.
    ''' </summary>
    Private Sub CboSort()
        If cboWhere1.TextMode = IT2CommonLib.IT2EXCcombobox.TMode.Number Then
            cboWhere1.MySorted(1)
        Else
            cboWhere1.MySorted(0)
        End If
        If cboWhere2.TextMode = IT2CommonLib.IT2EXCcombobox.TMode.Number Then
            cboWhere2.MySorted(1)
        Else
            cboWhere2.MySorted(0)
        End If
        If cboWhere3.TextMode = IT2CommonLib.IT2EXCcombobox.TMode.Number Then
            cboWhere3.MySorted(1)
        Else
            cboWhere3.MySorted(0)
        End If
        If cboWhere4.TextMode = IT2CommonLib.IT2EXCcombobox.TMode.Number Then
            cboWhere4.MySorted(1)
        Else
            cboWhere4.MySorted(0)
        End If
    End Sub

    ''' <summary>
    ''' Focus moves to the where group before anything else. If the user keeps their edits, the
    ''' method stops and nothing is cleared.
    ''' </summary>
    Public Overrides Sub WhereComboChanged(sender As Object, e As System.EventArgs)

        grpWhere.Focus()

        Try

            If Not DataNextEditCheck() Then
                Exit Sub
            End If
            ' The change flag is cleared only after the user agrees to discard edits, because the
            ' key number is about to be reset.
            blnDataChange = False

            '選択番号を無効にする
            cboKeyNo.Text = ""
            cboKeyNo.SelectedIndex = -1

            '選択可能な索引番号を設定する
            Dim itExhs As IT2CommonLib.IT2EXHashTable = scr.getComboSQLWhere(grpWhere.Name)
            ' ComboMakeDataDrAry must be filled from the where conditions before makeKeyNoCombo
            ' runs, since that call builds the key-number list from this array.
            scr.getGroupDBDataRowArray(ComboMakeDataDrAry, grpWhere.Name, itExhs)

            makeKeyNoCombo()

        Catch ex As Exception
            MsgBox("画面の作成に失敗しました" & vbCrLf & ex.Message & vbCrLf & ex.StackTrace, MsgBoxStyle.Exclamation, Me.Text)
        End Try

    End Sub

#Region "ページング機能関連"
    ''' <summary>
    ''' Both page fields are reset to 1 before they are hidden. As a result, every later (page - 1)
    ''' * 9 offset evaluates to 0.
    ''' </summary>
    Public Overrides Sub setPagingOff()
        Try
            txtPageNow.ValueText = 1
            txtPageMax.ValueText = 1
            txtPageMax.Visible = False
            txtPageNow.Visible = False
            lblPaging.Visible = False
            picBefore.Visible = False
            picNext.Visible = False
        Catch ex As Exception
            MsgBox("画面の作成に失敗しました(ページング機能)" & vbCrLf & ex.Message & vbCrLf & ex.StackTrace, MsgBoxStyle.Exclamation, Me.Text)
        End Try
    End Sub

    Public Overrides Sub setPaging()
        Dim cal As IT2CommonLib.ClsFuncMathematics
        Try
            ' This test reads the page count left by the previous call, before it is recomputed
            ' below. Once 11 pages exist, more than 90 rows, the method warns and changes nothing.
            If txtPageMax.ValueText >= 11 Then
                MsgBox("明細数が" & LocalDs.Tables(0).Rows.Count & "行になりました" & vbCrLf & _
                       "これ以上明細を追加することはできません", MsgBoxStyle.Exclamation, Me.Text)
                Exit Sub
            End If

            '全件数が表示件数を超えていればページングを表示する
            If LocalDs.Tables(0).Rows.Count > 9 Then
                cal = New IT2CommonLib.ClsFuncMathematics
                ' The page count is the row count divided by 9, rounded with RoundUp at 0 digits.
                ' For example, 19 rows give 19 / 9 ≈ 2.11 before rounding.
                txtPageMax.ValueText = cal.RoundUp(LocalDs.Tables(0).Rows.Count / 9, 0)
                txtPageMax.Visible = True
                txtPageNow.Visible = True
                lblPaging.Visible = True

                '最終ページでない場合
                If txtPageNow.ValueText < txtPageMax.ValueText Then
                    picNext.Visible = True

                Else
                    picNext.Visible = False
                End If
                '先頭ページでない場合
                If txtPageNow.ValueText > 1 Then
                    picBefore.Visible = True
                Else
                    picBefore.Visible = False
                End If
            Else
                '全件数が表示件数に満たない場合
                setPagingOff()
            End If

        Catch ex As Exception
            MsgBox("画面の作成に失敗しました(ページング機能)" & vbCrLf & ex.Message & vbCrLf & ex.StackTrace, MsgBoxStyle.Exclamation, Me.Text)
        End Try
    End Sub
    ''' <summary>
    ''' The decrement has no lower bound of its own. It relies on picBefore being hidden whenever
    ''' the current page is 1 or less.
    ''' </summary>
    Public Overrides Sub ClickpicBefore()
        Try
            setHandleOff()

            ' Handlers are switched off while the page changes, and they are restored together
            ' with the detail handlers once the new rows are shown.
            txtPageNow.ValueText -= 1

            If txtPageNow.ValueText <= 1 Then
                picBefore.Visible = False
                picNext.Visible = True
            Else
                picNext.Visible = True
                picBefore.Visible = True
            End If

            '先頭表示へ
            setScrollBar()
            setScrollBarVisibleEvent(False)
            ' The value is reset with the visibility event suppressed, so that this reset does not
            ' trigger another display pass before setDetailShow runs.
            ScrollBar.Value = 1
            setScrollBarVisibleEvent(True)

            'スクロールを変更したら表示範囲を再セット
            setDetailShow((txtPageNow.ValueText - 1) * 9)
            ' When Pfix1 is shown, it is hidden and then shown again, so that it is redrawn
            ' against the rows of the new page.
            If Pfix1.Visible Then
                setPfixVisible(False)
                setPfixVisible(True)
            End If

            setHandleOn()
            setDetailHandleOn()

            cboDetailA1.Focus()
        Catch ex As Exception
            MsgBox("画面の制御に失敗しました(ページング機能)" & vbCrLf & ex.Message & vbCrLf & ex.StackTrace, MsgBoxStyle.Exclamation, Me.Text)
        End Try
    End Sub
    ''' <summary>
    ''' Mirrors ClickpicBefore. Here picNext is hidden once the page reaches txtPageMax, and the
    ''' empty slots on a short last page are also hidden.
    ''' </summary>
    Public Overrides Sub ClickpicNext()
        Try
            setHandleOff()

            ' ValueText is incremented directly. Only the hidden picNext on the last page keeps
            ' this count within txtPageMax.
            txtPageNow.ValueText += 1

            If txtPageNow.ValueText >= txtPageMax.ValueText Then
                picNext.Visible = False
                picBefore.Visible = True
            Else
                picNext.Visible = True
                picBefore.Visible = True
            End If

            '先頭表示へ
            setScrollBar()
            setScrollBarVisibleEvent(False)
            ScrollBar.Value = 1
            setScrollBarVisibleEvent(True)

            'スクロールを変更したら表示範囲を再セット
            setDetailShow((txtPageNow.ValueText - 1) * 9)

            '空白部分を非表示に
            scr.setGroupObjectVisibleFlase(grpDetails.Name, LocalDs.Tables(0).Rows.Count - ((txtPageNow.ValueText - 1) * 9))
            If Pfix1.Visible Then
                setPfixVisible(False)
                setPfixVisible(True)
            End If

            setHandleOn()
            setDetailHandleOn()

            cboDetailA1.Focus()
        Catch ex As Exception
            MsgBox("画面の制御に失敗しました(ページング機能)" & vbCrLf & ex.Message & vbCrLf & ex.StackTrace, MsgBoxStyle.Exclamation, Me.Text)
        End Try
    End Sub
#End Region

#Region "スクロール操作"
    ''' <summary>
    ''' The scroll bar appears only when more than 6 rows remain from this page's first row. For
    ''' example, with 20 rows, page 2 leaves 11 and shows the bar, while page 3 leaves 2 and hides
    ''' it. Events are suppressed while its properties change.
    ''' </summary>
    Public Overrides Sub setScrollBar()
        Try
            setScrollBarVisibleEvent(False)
            If 6 < LocalDs.Tables(0).Rows.Count - ((txtPageNow.ValueText - 1) * 9) Then
                ScrollBar.Visible = True

                ' Maximum is the smaller of 6 and the rows from this page's first row minus 3.
                ' For example, 8 rows give Maximum 5. Both change sizes move 3
                ' rows.
                If LocalDs.Tables(0).Rows.Count - ((txtPageNow.ValueText - 1) * 9) - 3 > 6 Then
                    ScrollBar.Maximum = 6
                Else
                    ScrollBar.Maximum = LocalDs.Tables(0).Rows.Count - ((txtPageNow.ValueText - 1) * 9) - 3
                End If
                ScrollBar.Minimum = 1
                ScrollBar.LargeChange = 3
                ScrollBar.SmallChange = 3
            Else
                ScrollBar.Visible = False
            End If
            setScrollBarVisibleEvent(True)
        Catch ex As Exception
            MsgBox("画面の作成に失敗しました(スクロールバー操作)" & vbCrLf & ex.Message & vbCrLf & ex.StackTrace, MsgBoxStyle.Exclamation, Me.Text)
        End Try
    End Sub

    '*****スクロールバーのvalueChanged
    '基底クラススクロールバー制御関数を呼び、その他の処理を加える
    Public Overrides Sub ScrollBar_ValueChanged(sender As System.Object, e As System.EventArgs)

        Try
            setHandleOff()
            ' The first row shown is the scroll value minus 1, plus the page offset. For example,
            ' page 2 with Value 4 gives 3 + 9 = 12.
            setDetailShow((ScrollBar.Value - 1) + ((txtPageNow.ValueText - 1) * 9))

            ' Focus moves to the first of the six detail combos whose text is empty. If none of
            ' them is empty, focus goes back to the first combo.
            If cboDetailA1.Text = String.Empty Then
                cboDetailA1.Focus()
            ElseIf cboDetailA2.Text = String.Empty Then
                cboDetailA2.Focus()
            ElseIf cboDetailA3.Text = String.Empty Then
                cboDetailA3.Focus()
            ElseIf cboDetailA4.Text = String.Empty Then
                cboDetailA4.Focus()
            ElseIf cboDetailA5.Text = String.Empty Then
                cboDetailA5.Focus()
            ElseIf cboDetailA6.Text = String.Empty Then
                cboDetailA6.Focus()
            Else
                cboDetailA1.Focus()
            End If

            setHandleOn()
            setDetailHandleOn()

        Catch ex As Exception
            MsgBox("画面の作成に失敗しました(スクロールバー操作)" & vbCrLf & ex.Message & vbCrLf & ex.StackTrace, MsgBoxStyle.Exclamation, Me.Text)
        End Try
    End Sub
#End Region

    ''' <summary>
    ''' A DBNull value or an empty string passes the check. Any other value passes only if IsNumeric
    ''' accepts it. Exceptions are rethrown to the caller.
    ''' </summary>
    Private Function checkTxtNo(ByVal strCheck As Object) As Boolean
        Try
            If IsDBNull(strCheck) Then Return True
            If strCheck = String.Empty Then Return True
            If Not IsNumeric(strCheck) Then Return False Else Return True
        Catch ex As Exception
            Throw ex
        End Try

    End Function

End Class
