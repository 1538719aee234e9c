' Code-behind for a correction screen that pages through loaded detail rows four at a time and
' edits them in memory. Combo edits and the reset button write into ListDrAry, stamp the update
' time, mark rows whose trade number is fixed, and set blnDataChange. checkShipFix must fill
' ListDrAryFixed before checkShipFixTradeNo and setPfixVisible run, because both read that array.
' The paging handlers redraw a page by clearing the fixed markers, showing the rows from the
' page's offset, then applying the markers again. It also issues the next auto-numbered trade
' number from a numbering master row, wrapping within its range and optionally adding a check
' digit.
Imports IT2CommonLib
Imports IT2DBEngine
Imports IT2ScreenCtl
Imports CyveVex

Partial Public Class FrmTradeGoodsCorrect
    Inherits System.Windows.Forms.Form


    '明細Gの選択ボタンを押すとデータが引き渡される
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Try

            ' With no key number chosen, nothing is changed, so totals and paging stay as they
            ' are.
            If cboKeyNo.Text.Trim() = String.Empty Then
                Exit Sub
            End If

            Dim colName As String

            ' Every loaded row is reset, not just the four on the current page.
            For i As Integer = 0 To ListDrAry.Length - 1

                colName = scr.getGroupBindDBColumnName("txtX")
                ListDrAry(i).Item(colName) = 0

                colName = scr.getGroupBindDBColumnName("txtY")
                ListDrAry(i).Item(colName) = 0

                colName = scr.getGroupBindDBColumnName("txt1")
                ListDrAry(i).Item(colName) = 0

                colName = scr.getGroupBindDBColumnName("txt2")
                ListDrAry(i).Item(colName) = 0

                '更新日の更新
                ListDrAry(i).Item(scr.getExtraValue("UP_DATE")) = Format(strNow, "yyyy/MM/dd HH:mm:ss")

                'Fixedの更新（なくていい）
                If checkShipFixTradeNo(ListDrAry(i).Item(scr.getGroupBindDBColumnName("txtK"))) = "True" Then
                    ListDrAry(i).Item(scr.getExtraValue("FixedStatus_column")) = FixedFlg
                End If

            Next


            ' The totals are zeroed to match the columns just cleared, and the list is redrawn
            ' from offset 0, the first page.
            txtTTLA.ValueText = 0
            txtTTLB.ValueText = 0

            setListShow(0)

            ' Paging is switched off first so that setPaging starts again from page 1, or stays
            ' hidden when there are four rows or fewer.
            setPagingOff()
            setPaging()
            setToolButton(True)
            blnDataChange = True
        Catch ex As Exception
            MsgBox("更新処理に失敗しました" & vbCrLf & ex.Message & vbCrLf & ex.StackTrace, MsgBoxStyle.Exclamation, Me.Text)
        End Try


    End Sub

    'コンボの値を更新
    Private Sub cbo_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        Try
            Dim indexNo As Integer
            ' The row slot comes from the control name with its Tag removed, so Name "cboA2" with
            ' Tag "cboA" gives "2" and indexNo 2.
            If IsNumeric(sender.Name.Replace(sender.tag, "")) Then
                indexNo = CInt(sender.Name.Replace(sender.tag, ""))
            Else
                MsgBox("データの取得に失敗しました", MsgBoxStyle.Exclamation, Me.Text)
                Exit Sub
            End If

            Dim Column As String
            Dim DBvalueType As Integer
            Dim TargetValue As Object
            Dim rowNo As Integer

            If IsNothing(ListDrAry) Then
                MsgBox("データが正しく取得できていません", MsgBoxStyle.Exclamation, Me.Text)
                Exit Sub
            End If

            Column = scr.getGroupBindDBColumnName(sender.tag)
            DBvalueType = scr.getGroupBindDBColumnType(sender.tag)
            ' Type 0 keeps the text, type 1 gives a Decimal with empty text as 0, and type 2 gives
            ' an Integer. Non-numeric text is kept as a string, and any other type leaves
            ' TargetValue as Nothing.
            Select Case DBvalueType
                Case 0
                    TargetValue = sender.text
                Case 1
                    If sender.text = Nothing Then
                        TargetValue = 0
                    ElseIf IsNumeric(sender.text) Then
                        TargetValue = CDec(sender.text)
                    Else
                        TargetValue = sender.text
                    End If
                Case 2
                    If IsNumeric(sender.text) Then
                        TargetValue = CInt(sender.text)
                    Else
                        TargetValue = sender.text
                    End If
            End Select


            ' This turns the on-screen slot into an array index: with listRowNo 5 and slot 2, row
            ' 6 is updated.
            rowNo = listRowNo + indexNo - 1


            ' For code-list text such as "01:Name", this replaces TargetValue with the code part
            ' before the colon.
            If CodeListValue(sender, TargetValue) = False Then
                MsgBox("コードリスト値を取得できませんでした", MsgBoxStyle.Exclamation, Me.Text)
                Exit Sub
            End If

            ListDrAry(rowNo).Item(Column) = TargetValue

            '更新日の更新
            ListDrAry(rowNo).Item(scr.getExtraValue("UP_DATE")) = Format(strNow, "yyyy/MM/dd HH:mm:ss")

            'Fixedの更新
            If checkShipFixTradeNo(ListDrAry(rowNo).Item(scr.getGroupBindDBColumnName("txtK"))) = "True" Then
                ListDrAry(rowNo).Item(scr.getExtraValue("FixedStatus_column")) = FixedFlg
            End If

            ' Only the in-memory row changes here, and the record buttons are shown and enabled so
            ' that the user can save.
            setRecButtonEnabled(True)
            setRecButtonVisible(True)
            blnDataChange = True


        Catch ex As Exception
            MsgBox(ex.Message & vbCrLf & ex.StackTrace, MsgBoxStyle.Exclamation, Me.Text)
        End Try
    End Sub
    Private Function CodeListValue(ByVal sender As Object, ByRef objValue As Object) As Boolean
        Try

            Dim intPos As Integer
            ' Text without a colon leaves objValue unchanged, so the caller's converted value is
            ' kept.
            intPos = sender.Text.ToString.IndexOf(":")
            If intPos <> -1 Then
                Dim SelectedText As String
                ' With "01:Name", SelectedText is "Name" and Replace removes ":Name", which leaves
                ' "01".
                SelectedText = sender.Text.Substring(intPos + 1)
                objValue = sender.Text.Replace(":" & SelectedText, "")
            End If
            Return True

        Catch ex As Exception
            MsgBox(ex.Message & vbCrLf & ex.StackTrace, MsgBoxStyle.Exclamation, Me.Text)
            ' False makes the combo handler abandon the edit without writing the row.
            Return False
        End Try
    End Function

    Private Sub CboSort()

        ' Each of the five filter combos gets MySorted(1) when its TextMode is 2, and MySorted(0)
        ' otherwise.
        If cboWhere1.TextMode = 2 Then
            cboWhere1.MySorted(1)
        Else
            cboWhere1.MySorted(0)
        End If

        If cboWhere2.TextMode = 2 Then
            cboWhere2.MySorted(1)
        Else
            cboWhere2.MySorted(0)
        End If

        If cboWhere3.TextMode = 2 Then
            cboWhere3.MySorted(1)
        Else
            cboWhere3.MySorted(0)
        End If

        If cboWhere4.TextMode = 2 Then
            cboWhere4.MySorted(1)
        Else
            cboWhere4.MySorted(0)
        End If

        If cboWhere5.TextMode = 2 Then
            cboWhere5.MySorted(1)
        Else
            cboWhere5.MySorted(0)
        End If

    End Sub

#Region "集計テーブルから集計データを取得"

    ''' <summary>
    ''' 集計データを取得(Where=>キーNo,作業No)
    ''' </summary>
    ''' <param name="Key"></param>
    ''' <param name="SumDr"></param>
    ''' <remarks></remarks>
    Private Sub getSumData(ByVal Key As String, ByRef SumDr() As DataRow)

        Try

            Dim SumDrWhere As New IT2EXHashTable

            ' The where table starts from the grpSum binding. The key condition is added after
            ' setSingleDBData, so only the row-array fetch receives it.
            scr.setSingleBindDBWhere("grpSum", "", SumDrWhere)

            scr.setSingleDBData("grpSum", SumDrWhere)
            SumDrWhere.Add(scr.getGroupBindDBColumnName("txtKey"), Key)

            scr.getSingleDBDataRowAry(SumDr, "grpSum", SumDrWhere)

        Catch ex As Exception
            MsgBox(ex.Message & vbCrLf & ex.StackTrace, MsgBoxStyle.Exclamation, Me.Text)
        End Try

    End Sub

#End Region

#Region "Fixedチェック"
    ''' <summary>
    ''' Returns 1 when the current key number has any fixed rows and -1 when it has none or the
    ''' query fails, leaving the rows in ListDrAryFixed.
    ''' </summary>
    Private Function checkShipFix() As Integer      'Fixしてあるかの判断

        Try

            Dim WHash As New IT2EXHashTable
            WHash = scr.getComboSQLWhere(grpWhere.Name)
            ' Adds the trimmed key number to the filter conditions taken from the grpWhere combos.
            WHash.Add(scr.getSingleBindDBColumnName("cboKeyNo"), cboKeyNo.Text.Trim)

            scr.setSingleDBData("grpListFixed", WHash)
            scr.getSingleDBDataRowAry(ListDrAryFixed, "grpListFixed", WHash)


            If ListDrAryFixed.Length = 0 Then
                Return -1
            Else
                Return 1
            End If

        Catch ex As Exception
            MsgBox(ex.Message & vbCrLf & ex.StackTrace, MsgBoxStyle.Exclamation, Me.Text)
            Return -1
        End Try
    End Function

    ''' <summary>
    ''' Returns the strings "True", "False" or "Err" rather than a Boolean, so callers compare
    ''' against "True".
    ''' </summary>
    Private Function checkShipFixTradeNo(ByVal strTradeNo As String) As String

        Try
            For i As Integer = 0 To ListDrAryFixed.Length - 1
                If strTradeNo = ListDrAryFixed(i).Item(scr.getGroupBindDBColumnName("txtK")).ToString Then
                    ' A match sets blnDataFixation to 1; nothing here sets it back.
                    blnDataFixation = 1
                    Return "True"
                End If
            Next

            Return "False"

        Catch ex As Exception
            MsgBox(ex.Message & vbCrLf & ex.StackTrace, MsgBoxStyle.Exclamation, Me.Text)
            Return "Err"
        End Try

    End Function

    '確定済フラグとりこみ前処理20140805
    Private Function setPfixVisible(ByVal blnOn As Boolean) As Boolean


        Try

            If blnOn Then
                ' Only the four row slots of one page are checked, and hidden slots are skipped,
                ' so empty slots on a short last page get no marker.
                For intRow As Integer = 1 To 4
                    If DirectCast(cllList("txtK" & intRow.ToString), IT2EXCtextBox).Visible = True Then
                        For intDr As Integer = 0 To ListDrAryFixed.Length - 1
                            If DirectCast(cllList("txtK" & intRow.ToString), IT2EXCtextBox).Text.Trim = ListDrAryFixed(intDr).Item(scr.getGroupBindDBColumnName("txtK")).ToString Then
                                DirectCast(cllPfix("Pfix" & intRow.ToString), PictureBox).Visible = True
                                ' Viewers, whose USER_SHIPTYPE is 0, keep their rows as they are;
                                ' other users cannot edit a fixed row.
                                If Info.USER_SHIPTYPE <> 0 Then setcllListEnabled(intRow, False) '閲覧者ではない場合
                            End If
                        Next
                    End If
                Next
            ElseIf blnOn = False Then
                ' Clearing always hides all four markers, so markers from the previous page never
                ' carry over to a new one.
                For intRow As Integer = 1 To 4
                    DirectCast(cllPfix("Pfix" & intRow.ToString), PictureBox).Visible = False
                    If Info.USER_SHIPTYPE <> 0 Then setcllListEnabled(intRow, True) '閲覧者ではない場合''一度、確定処理をする場合がある。
                Next
            End If

            Return True

        Catch ex As Exception
            MsgBox(ex.Message & vbCrLf & ex.StackTrace, MsgBoxStyle.Exclamation, Me.Text)
            Return False
        End Try

    End Function

    Private Sub setcllListEnabled(ByVal rowNo As Integer, ByVal bln As Boolean)

        Try
            For Each c In cllList
                ' The row digit is the fifth character of the name, as in "txtK3", so this only
                ' matches rows 1 to 9. Names containing neither "cbo" nor "txt" are left alone.
                If c.name.ToString.IndexOf("cbo") >= 0 Or c.name.ToString.IndexOf("txt") >= 0 Then
                    If c.name.ToString.Substring(4, 1) = CStr(rowNo) Then
                        c.enabled = bln
                    End If
                End If
            Next


        Catch ex As Exception
            MsgBox(ex.Message & vbCrLf & ex.StackTrace, MsgBoxStyle.Exclamation, Me.Text)

        End Try

    End Sub
#End Region

    ''' <summary>
    ''' 1ページに表示できる4件を超えた時だけページャーをセットする
    ''' </summary>
    ''' <remarks></remarks>
    Public Overridable Sub setPaging()

        Try

            ' There are four rows to a page: 9 rows gives 9/4 = 2.25, which rounds up to 3 pages,
            ' starting on page 1 with only the next arrow shown.
            If 4 < scr.getGroupDBDataCount(grpList.Name) Then

                Dim Func As New ClsFuncMathematics

                txtPageMax.ValueText = Func.RoundUp(scr.getGroupDBDataCount(grpList.Name) / 4, 0)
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
            MsgBox("画面の作成に失敗しました(ページング機能)" & vbCrLf & ex.Message & vbCrLf & ex.StackTrace, MsgBoxStyle.Exclamation, Me.Text)
        End Try

    End Sub

    Public Overridable Sub setPagingOff()
        Try
            ' Resets both counters to 1 and hides every paging control. Button1_Click calls this
            ' before setPaging to restart paging.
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


    Private Sub picBefore_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles picBefore.Click

        Try

            txtY1.Focus()           'ボタンを押して画面を前へ戻せばtxtClick_Enter（ここにはセットしていない）を通してくれるので、枚数は、Getしてくれる。

            ' The first page hides the back arrow. Any earlier page keeps both arrows, since the
            ' next page always exists there.
            txtPageNow.ValueText -= 1

            If txtPageNow.ValueText <= 1 Then
                picBefore.Visible = False
                picNext.Visible = True
            Else
                picNext.Visible = True
                picBefore.Visible = True
            End If

            ' Markers and red text are cleared before the redraw and set again after it, so they
            ' follow the rows on the new page.
            setPfixVisible(False)
            If Info.CHAIN_MODE = "15001" Then setRedText(False) '検収時
            ' Page 3 starts at offset (3-1)*4 = 8. With 9 rows, 9 - 8 = 1 remaining row is passed
            ' on.
            setListShow((txtPageNow.ValueText - 1) * 4)
            scr.setGroupObjectVisibleFlase(grpList.Name, ListDrAry.Length - ((txtPageNow.ValueText - 1) * 4))
            setPfixVisible(True)
            If Info.CHAIN_MODE = "15001" Then setRedText(True) '検収時


        Catch ex As Exception
            MsgBox("画面の制御に失敗しました(ページング機能)" & vbCrLf & ex.Message & vbCrLf & ex.StackTrace, MsgBoxStyle.Exclamation, Me.Text)
        End Try


    End Sub

    Private Sub picNext_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles picNext.Click

        Try

            txtY1.Focus()           'ボタンを押して画面を前へ戻せばtxtClick_Enter（ここにはセットしていない）を通してくれるので、枚数は、Getしてくれる。

            txtPageNow.ValueText += 1

            ' Reaching the last page hides the next arrow and keeps the back arrow.
            If txtPageNow.ValueText >= txtPageMax.ValueText Then
                picNext.Visible = False
                picBefore.Visible = True
            Else
                picNext.Visible = True
                picBefore.Visible = True
            End If

            setPfixVisible(False)
            If Info.CHAIN_MODE = "15001" Then setRedText(False) '検収時
            ' These steps use the same offset and remaining-row count as the back arrow.
            setListShow((txtPageNow.ValueText - 1) * 4)
            scr.setGroupObjectVisibleFlase(grpList.Name, ListDrAry.Length - ((txtPageNow.ValueText - 1) * 4))
            setPfixVisible(True)
            If Info.CHAIN_MODE = "15001" Then setRedText(True) '検収時

        Catch ex As Exception
            MsgBox("画面の制御に失敗しました(ページング機能)" & vbCrLf & ex.Message & vbCrLf & ex.StackTrace, MsgBoxStyle.Exclamation, Me.Text)
        End Try

    End Sub

#Region "自動採番処理"

    'i＝採番件数
    Private Function getAutoTradeNo(ByVal i As Double) As String

        Dim AutoNumDr As DataRow

        Try
            ' If the numbering master row cannot be read, AutoNumDr stays Nothing and "False" is
            ' returned instead of a number.
            getItemDataAry(AutoNumDr)

            If AutoNumDr Is Nothing Then
                Return "False"
            End If

            Dim NextNum As String = AutoNumDr(scr.getSingleBindDBColumnName("NXT_TRADENUM"))
            Dim MinNum As String = AutoNumDr(scr.getSingleBindDBColumnName("MIN_NUM"))
            Dim MaxNum As String = AutoNumDr(scr.getSingleBindDBColumnName("MAX_NUM"))
            Dim Fomat As String = AutoNumDr(scr.getSingleBindDBColumnName("FORMAT"))
            Dim CheckDidit As String = AutoNumDr(scr.getSingleBindDBColumnName("CHECK_DISIT"))

            AutoMaster = New FrmAutoNumberingMaster(Info)

            ' The counter is advanced by i, the number of values to take.
            NextNum = CDbl(NextNum) + i

            ' Outside the range, in either direction, the number restarts at MinNum: with next
            ' 998, i 3 and max 999, the result 1001 becomes MinNum.
            If CDbl(NextNum) > CDbl(MaxNum) Then
                NextNum = MinNum
            ElseIf CDbl(NextNum) < CDbl(MinNum) Then
                NextNum = MinNum
            End If

            If CDbl(CheckDidit) <> 0 Then
                ' When there is a check digit, a format of ten or more characters is cut to nine,
                ' from its second character, leaving room for the digit.
                If Fomat.Length >= 10 Then
                    Fomat = Fomat.Substring(1, 9)
                End If
            End If

            ' The raw number, before formatting or check digit, is kept in strUpdateTradeNoKinki.
            strUpdateTradeNoKinki = NextNum

            Dim tmp As String = Format(CDbl(NextNum), Fomat)

            Dim RtnTradeNo As String
            If CDbl(CheckDidit) <> 0 Then
                ' The check digit is computed from the formatted number and appended. Anything
                ' over ten characters is cut to the last ten.
                RtnTradeNo = tmp & AutoMaster.CheckDidit_Calculation(CLng(tmp), CInt(CheckDidit))
                If RtnTradeNo.Length > 10 Then
                    RtnTradeNo = RtnTradeNo.Substring(RtnTradeNo.Length - 10, 10)
                End If
            Else
                RtnTradeNo = tmp
            End If

            Return RtnTradeNo

        Catch ex As Exception
            ' Errors go to the caller rather than being shown here.
            Throw ex
        End Try

    End Function

    Private Sub getItemDataAry(ByRef AutoNumDr As DataRow)

        Try

            ' A new where table is built on every call and kept in AutoNumWHash. Only the first
            ' matching row, at index 0, is returned.
            AutoNumWHash = New IT2EXHashTable

            scr.setSingleBindDBWhere("grpAutoNum", "", AutoNumWHash)

            scr.setSingleDBData("grpAutoNum", AutoNumWHash)

            scr.getSingleDBDataRow(AutoNumDr, "grpAutoNum", AutoNumWHash, 0)

            Return


        Catch ex As Exception

            ' Errors are only shown; the caller learns of them only through AutoNumDr being left
            ' Nothing.
            MsgBox(ex.Message & vbCrLf & ex.StackTrace, MsgBoxStyle.Exclamation, Me.Text)

        End Try

    End Sub

#End Region


End Class
