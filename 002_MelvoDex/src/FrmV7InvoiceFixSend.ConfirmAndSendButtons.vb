' Handles the confirm and send buttons of the invoice sending form. Confirming runs a chain of
' checks in a fixed order: required inputs, whether this payer and closing date was already sent,
' booking dates past the closing date, the payer and closing day masters, and, when CHAIN_MODE is
' 18001, the invoice number format. Only if none of these stops it does it load the payer summary
' and grid and lock the key inputs. Sending asks for confirmation, then runs the send and resets
' the form. The checks share the payer code, taken from cboWhere1 before its first colon, and the
' yyyyMMdd closing date in cboWhere2.
Imports GrapeCity.Win.MultiRow

Partial Public Class FrmV7InvoiceFixSend
    Inherits System.Windows.Forms.Form

#Region " Wnd Const & Member "
    '情報受渡し用

    'Screen制御クラス

    ' XMLファイル入力クラス


    ' データセットの定義


#End Region
#Region "「請求内容確認」ボタン"
    Private Sub btnConfim_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnConfirm.Click
        Try
            'Screen情報取得（必須チェック）
            Dim strErrorAry As New ArrayList
            ' Only the controls inside grpTransMode are checked for required input.
            strErrorAry = scr.checkInputMustBe(grpTransMode.Controls)

            '入力チェックエラーチェック
            If strErrorAry.Count > 0 Then
                ' When several inputs fail, only the last message in the list is shown.
                MsgBox(strErrorAry.Item(strErrorAry.Count - 1), MsgBoxStyle.Exclamation, Me.Text)
                Exit Sub
            End If

            ' The Finally block re-enables the form and logs the end, even on the early exits
            ' taken before this line.
            Me.Enabled = False
            Me.Cursor = Cursors.WaitCursor

            ' 既に一度送信済みかを確認し、処理を進めるかを決定する
            ' EDI請求のチェック処理
            If info.CLAIM_TRN_TYPE = 0 Then
                ' checkSend returns 1 when matching sent data exists. The display and report
                ' checkboxes are cleared and disabled, so the user has to confirm again before
                ' sending.
                If checkSend() = 1 Then
                    MsgBox("該当の支払法人/請求締め日の請求データは既に送信済みのため" + vbCrLf + _
                           "再度送信することはできません", MsgBoxStyle.Exclamation, Me.Text)
                    '表示データのクリア
                    Me.txtColA.Text = String.Empty
                    Me.txtColB.Text = String.Empty
                    Me.txtColC.Text = String.Empty
                    Me.DataSet3.Tables(0).Clear()
                    ' チェックボックスの初期化
                    Me.chkRpt1.Checked = False
                    Me.chkRpt2.Checked = False
                    Me.chkRpt1.Enabled = False
                    Me.chkRpt2.Enabled = False
                    Me.chkConfirm.Checked = False
                    Me.chkConfirm.Enabled = False
                    Exit Sub
                End If
            End If

            ' 既にシステムに入力されている請求データの計上日を確認し、同一支払法人に対し、
            ' 選択した請求締め日より後の計上日の請求データがあれば、警告メッセージを表示する
            If checkExistsFutureClaimData() = False Then
                If MsgBox("入力/選択した締め日を越える計上日の請求データが存在します" + vbCrLf + _
                          "このまま処理を続行してもよろしいですか？" + vbCrLf + _
                          "※入力/選択した締め日を越える計上日の請求データを削除する場合は、" + vbCrLf + _
                          "請求予定作成画面にて、対象のデータを請求対象から除外してください", _
                          MsgBoxStyle.Question Or MsgBoxStyle.YesNo, Me.Text) = MsgBoxResult.No Then

                    ' When the user declines, InitControl resets the form before leaving.
                    InitControl()
                    Exit Sub
                End If
            End If

            '請求を作成しようとしている支払法人が請求締め日マスタに登録されているかを確認する
            If checkExistPayerMaster() = False Then

                If MsgBox("支払法人マスタに未登録の支払法人が選択されています" + vbCrLf + _
                          "未登録の支払法人が選択されている場合、締め日の確認ができません" + vbCrLf + _
                          "選択した請求締め日で請求データを送信してもよろしいですか？", _
                          MsgBoxStyle.Question Or MsgBoxStyle.YesNo, Me.Text) = MsgBoxResult.No Then

                    InitControl()
                    Exit Sub
                End If
            End If

            'システムで入力した請求締め日が、支払法人マスタに登録されている締め日かどうかを確認する
            If checkExistClaimDay() = False Then

                If MsgBox("支払法人マスタに登録のない締め日で、請求データを送信しようとしています" + vbCrLf + _
                          "このまま処理を続行してもよろしいですか？", _
                          MsgBoxStyle.Question Or MsgBoxStyle.YesNo, Me.Text) = MsgBoxResult.No Then
                    InitControl()
                    Exit Sub
                End If
            End If


            ' ニチリウ区分のチェック（ニチリウ区分が全角数値で設定されている請求データのみを表示する）
            If info.CHAIN_MODE = 18001 Then
                Dim str_cboInvoiceNo As String = cboInvoiceNo.Text
                Dim str_keep As String = String.Empty
                ' ひとつ前のシステムで入力されていたニチリウ区分が全角数値以外の値をセットされていないかをチェック
                For index = 0 To str_cboInvoiceNo.Length - 1
                    ' A character that takes more than one byte in Shift-JIS is full-width. For
                    ' example, in "1２" the second character takes two bytes, so the check stops at
                    ' index 1.
                    If System.Text.Encoding.GetEncoding("Shift-JIS").GetByteCount(str_cboInvoiceNo.Substring(index, 1)) > 1 Then
                        MsgBox("選択されたニチリウ区分は全角値が設定されています。" + Chr(13) + Chr(10) +
                               "ニチリウ区分には半角数値のみを設定してください。" + Chr(13) + Chr(10) +
                               "請求予定作成画面のEDI外請求タブにて対象データを請求対象外に戻してからニチリウ区分の訂正を行ってください。",
                               MsgBoxStyle.Exclamation, Me.Text)
                        Exit Sub
                    End If
                Next
                ' This catches remaining half-width non-numeric text, such as "A1", that passed
                ' the byte check.
                If Not IsNumeric(str_cboInvoiceNo) Then
                    MsgBox("選択されたニチリウ区分は数値以外の文字列が設定されています。" + Chr(13) + Chr(10) +
                           "ニチリウ区分には半角数値のみを設定してください。" + Chr(13) + Chr(10) +
                           "請求予定作成画面のEDI外請求タブにて対象データを請求対象外に戻してからニチリウ区分の訂正を行ってください。",
                           MsgBoxStyle.Exclamation, Me.Text)
                    Exit Sub
                End If
                ' 対象のニチリウ区分に値をセットするレコードセットを取得
                If CheckInvoiceNo(str_cboInvoiceNo, str_keep) = False Then
                    MsgBox("選択されたニチリウ区分には[" + str_keep + "]（全角値）で設定されているデータが存在します。" + Chr(13) + Chr(10) +
                           "ニチリウ区分には半角数値のみを設定してください。" + Chr(13) + Chr(10) +
                           "請求予定作成画面のEDI外請求タブにて対象データを請求対象外に戻してからニチリウ区分の訂正を行ってください。",
                           MsgBoxStyle.Exclamation, Me.Text)
                    Exit Sub
                End If
            End If


            '初期化
            ReadProcPayer()
            ReadProcShiploc()

            ' チェックボックスの初期化
            Me.chkRpt1.Checked = False
            Me.chkRpt2.Checked = False
            Me.chkRpt1.Enabled = True
            Me.chkRpt2.Enabled = True
            Me.chkConfirm.Checked = False
            Me.chkConfirm.Enabled = True

            ' データセットに保持
            strPayerCd = Me.cboWhere1.Text.Split(":"c)(0)
            strClaimDay = Me.cboWhere2.Text
            ' The closing date is locked after confirmation, so the date that was checked stays in
            ' the combo.
            Me.cboWhere2.Enabled = False


            If info.CHAIN_MODE = 18001 Then
                strTargetStartDate = txtTargetStartDate.Text
                txtTargetStartDate.Enabled = False
                cboInvoiceNo.Enabled = False
            End If

            If info.CHAIN_MODE = 20001 Then
                strTargetStartDate = txtTargetStartDate.Text
                strInvoiceNo = txtInvoiceNo.Text
                txtTargetStartDate.Enabled = False
                txtInvoiceNo.Enabled = False
            End If


            ' Set only after every check passed and both reads finished without an exception.
            typeMode = True

        Catch ex As Exception
            ' Exceptions thrown by the helper methods, including a bad date format in ParseExact,
            ' end up here.
            MsgBox("請求内容の取得に失敗しました" + Chr(13) + Chr(10) + ex.Message + Chr(13) + Chr(10) + ex.StackTrace, MsgBoxStyle.Critical, Me.Text)
        Finally
            info.setProcHistory(Me.Text, "請求内容取得終了", 0)
            Me.Cursor = Cursors.Default
            Me.Enabled = True
        End Try
    End Sub
    ''' <summary>
    ''' Queries the invoice summary for the selected payer. When CHAIN_MODE is 18001, the selected
    ''' invoice number is added to the query.
    ''' </summary>
    Private Sub ReadProcPayer()
        Try
            Dim exCondition As IT2CommonLib.IT2EXHashTable
            Dim drGrpInvoiceSumList() As DataRow

            exCondition = New IT2CommonLib.IT2EXHashTable
            exCondition.Add(ex_IS_PAYER_CD, Me.cboWhere1.Text.Split(":"c)(0))

            If info.CHAIN_MODE = 18001 Then
                exCondition.Add(ex_IS_CLAIM_NO, cboInvoiceNo.Text)
            End If

            scr.setSingleDBData(c_ID_INVOICE_SUM_LIST, exCondition)
            scr.getSingleDBDataRowAry(drGrpInvoiceSumList, c_ID_INVOICE_SUM_LIST)

            ' The first summary row is bound to the single-value controls, and txtColA shows the
            ' payer combo text, only when at least one row exists.
            If drGrpInvoiceSumList.Length > 0 Then
                scr.setSingleObjectDataBind(ListObjCollection, 0)
                Me.txtColA.Text = Me.cboWhere1.Text
            End If


        Catch ex As Exception
            Throw ex
        End Try
    End Sub
    ''' <summary>
    ''' Fills ListDataDataRowAry with grid rows for the same condition as ReadProcPayer, then shows
    ''' them.
    ''' </summary>
    Private Sub ReadProcShiploc()
        Try
            Dim exCondition As New IT2CommonLib.IT2EXHashTable
            exCondition.Add(ex_IS_PAYER_CD, Me.cboWhere1.Text.Split(":"c)(0))
            If info.CHAIN_MODE = 18001 Then
                exCondition.Add(ex_IS_CLAIM_NO, cboInvoiceNo.Text)
            End If

            scr.setGridDBData(c_GRID_NAME, exCondition)
            scr.getGridDBDataRowAry(ListDataDataRowAry, c_GRID_NAME, True)

            setHojinListShow()

        Catch ex As Exception
            Throw ex
        End Try
    End Sub
    Private Sub setHojinListShow()

        '請求編集一覧
        Try

            ' With no rows, an information message is shown and the grid binding is skipped.
            If Me.ListDataDataRowAry.Length = 0 Then
                MsgBox("該当データがありません", MsgBoxStyle.OkOnly + MsgBoxStyle.Information, Me.Text)
            Else
                scr.setGirdDataBind(c_GRID_NAME, Me.DataSet3.Tables(0), Me.ListDataDataRowAry)
            End If
        Catch ex As Exception
            Throw ex
        End Try
    End Sub
    ''' <summary>
    ''' Returns False as soon as any row with a non-null claim add date has a booking date after the
    ''' closing date in cboWhere2. For example, closing date 20240131 and booking date 20240205 give
    ''' False. With no rows, it returns True.
    ''' </summary>
    Private Function checkExistsFutureClaimData() As Boolean
        Try
            Dim exCondition As IT2CommonLib.IT2EXHashTable

            exCondition = New IT2CommonLib.IT2EXHashTable
            Dim myPayerCd As String = Me.cboWhere1.Text.Split(":"c)(0)
            exCondition.Add(ex_IS_PAYER_CD, myPayerCd)
            exCondition.Add(ex_IS_CLAIM_ADD_DATE, DBNull.Value, "NOT")
            scr.setSingleDBData(c_ID_SELECT_CRAIME_DAY, exCondition)

            Dim myRow As DataRow

            If scr.getSingleDBDataCount(c_ID_SELECT_CRAIME_DAY) > 0 Then

                ' Only row 0 is fetched, but the loop walks its whole parent table. So every row
                ' of the result is compared.
                scr.getSingleDBDataRow(myRow, c_ID_SELECT_CRAIME_DAY, 0)

                Dim pDtm As DateTime


                Dim target As DateTime
                ' 比較対象はシステムで選択/入力された請求締め日
                target = DateTime.ParseExact(Me.cboWhere2.Text, _
                                                "yyyyMMdd", _
                                                System.Globalization.CultureInfo.InvariantCulture)


                ' Booking dates are parsed as yyyyMMdd. A value in another format throws, and the
                ' exception reaches the confirm handler.
                For i = 0 To myRow.Table.Rows.Count - 1
                    ' 計上日が、比較対象である締め日より後であればFalseを返す
                    pDtm = DateTime.ParseExact(myRow.Table.Rows(i)(ex_IS_TRANS_OWNERSHIP_DATE), _
                                                    "yyyyMMdd", _
                                                    System.Globalization.CultureInfo.InvariantCulture)
                    If pDtm.Date.CompareTo(target) > 0 Then
                        Return False
                    End If
                Next

            End If

            Return True
        Catch ex As Exception
            Throw ex
        End Try
    End Function
    ''' <summary>
    ''' Returns True when the payer code matches the value column of any payer-code entry in GnXml.
    ''' The comparison is exact and case-sensitive, as String.Equals is.
    ''' </summary>
    Private Function checkExistPayerMaster() As Boolean
        Try
            Dim myRows() As DataRow
            Dim selectPayerCd As String
            selectPayerCd = Me.cboWhere1.Text.Split(":"c)(0)

            Me.GnXml.getDataRowAry(myRows, c_GN_PAYER_CD)
            If myRows.Length > 0 Then

                For Each tmpRow As DataRow In myRows
                    If selectPayerCd.Equals(tmpRow(c_GN_VALUE)) Then
                        Return True
                    End If

                Next
            End If
            Return False


        Catch ex As Exception
            Throw ex
        End Try
    End Function
    ''' <summary>
    ''' Checks whether the day part of the closing date is one of the closing days listed for this
    ''' payer in GnXml. Only the first entry whose key matches the payer is used. Its value is a
    ''' comma-separated list of days.
    ''' </summary>
    Private Function checkExistClaimDay() As Boolean
        Try
            Dim myRows() As DataRow
            Dim selectDay As String
            Dim selectPayerCd As String
            ' Mid is 1-based, so characters 7 and 8 of "20240229" give the day "29".
            selectDay = Mid(Me.cboWhere2.Text, 7, 2)
            selectPayerCd = Me.cboWhere1.Text.Split(":"c)(0)


            Dim alDay = New ArrayList

            Dim lastDay As String = String.Empty

            Me.GnXml.getDataRowAry(myRows, c_GN_CLAIM_DAY)

            If myRows.Length > 0 Then

                For Each tmpRow As DataRow In myRows

                    ' データの中から選択された支払法人コードに対応する
                    ' 請求締め日マスタの値を取り出す
                    If tmpRow(c_GN_KEY2).Equals(selectPayerCd) Then

                        Dim str() As String = tmpRow(c_GN_VALUE).split(",")
                        For Each tmpStr In str

                            ' 末日か否かをチェックし、末日であれば、給与システムから入力された
                            ' 請求締め日の○月の末日を求める
                            If tmpStr.Length < 2 Then tmpStr = "0" & tmpStr

                            ' "99" stands for the last day of the closing date's month. The month
                            ' is taken from characters 5 and 6 of the yyyyMMdd text.
                            If tmpStr.Equals("99") Then

                                lastDay = Me.cboWhere2.Text.Substring(4, 2)
                                Select Case lastDay
                                    Case "04", "06", "09", "11"
                                        tmpStr = "30"
                                    Case "02"
                                        ' February uses the year of the closing date. For
                                        ' 20240229, 2024 is a leap year, so "99" becomes "29". A
                                        ' master value of "15,99" then gives {"15","29"}, which
                                        ' contains "29", so the check passes.
                                        If DateTime.IsLeapYear(Me.cboWhere2.Text.Substring(0, 4)) Then
                                            tmpStr = "29"
                                        Else
                                            tmpStr = "28"
                                        End If
                                    Case Else
                                        tmpStr = "31"
                                End Select
                            End If
                            ' 末日判定処理ここまで

                            alDay.Add(tmpStr)

                        Next

                        ' 求めた請求締め日の値が、システムで入力した請求締め日に含まれているかを
                        ' 返却する
                        Return alDay.Contains(selectDay)

                    End If

                Next
            End If

            ' Also reached when no entry's key matches the payer, so an unregistered payer also
            ' fails this check.
            Return False

        Catch ex As Exception
            Throw ex
        End Try
    End Function

#End Region
#Region "「送信」ボタン"
    ''' <summary>
    ''' Returns 1 when the grpCeckSend query finds rows for the payer and closing date, and -1
    ''' otherwise. On an exception, it shows the error and returns -1, so the confirm handler goes
    ''' on as if nothing had been sent.
    ''' </summary>
    Private Function checkSend() As Integer
        Try
            Dim exCondition As New IT2CommonLib.IT2EXHashTable
            Dim myRows() As DataRow = Nothing

            exCondition.Add("IL_PAYER_CD", cboWhere1.getSplitStringBf)
            exCondition.Add("IL_END_DATE", cboWhere2.Text)

            scr.setSingleDBData("grpCeckSend", exCondition)

            scr.getSingleDBDataRowAry(myRows, "grpCeckSend", exCondition)


            ' データが取れなかった場合（当該締め日の計上データがシステムに存在しない場合）、処理終了
            If myRows.Length = 0 Then
                Return -1 ' 一度も送信は行われていない
            Else
                Return 1
            End If

        Catch ex As Exception
            MsgBox(ex.Message + ControlChars.CrLf + ex.StackTrace, MsgBoxStyle.Critical, Me.Text)
            Return -1
        End Try

    End Function

    Private Sub btnSend_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSend.Click
        Try
            '確認メッセージ
            If info.TEST_FLG_CLAIM = 1 Then
                ' When TEST_FLG_CLAIM is 1, the prompt marks the send as test data. Answering No
                ' leaves before any state changes.
                If MsgBox("【テストデータ】として、請求データ送信を開始します。よろしいですか？", MsgBoxStyle.YesNo Or MsgBoxStyle.Question, Me.Text) = MsgBoxResult.No Then Exit Sub
            Else
                If MsgBox("請求データ送信を開始します。よろしいですか？", MsgBoxStyle.YesNo Or MsgBoxStyle.Question, Me.Text) = MsgBoxResult.No Then Exit Sub
            End If

            '初期処理
            setInitSend()
            Me.Enabled = False
            Me.Cursor = Cursors.WaitCursor

            info.setProcHistory(Me.Text, "送信処理開始", 0)

            'データ送信（実行）
            SendProc(True)

            '終了処理
            InitControl()

        Catch ex As Exception
            MsgBox("送信処理に失敗しました" & vbCrLf & ex.Message & vbCrLf & ex.StackTrace, MsgBoxStyle.Critical, Me.Text)
            Exit Sub

        Finally
            ' The end of sending is logged even after a failure, and the form is re-enabled.
            info.setProcHistory(Me.Text, "送信処理終了", 0)
            Me.Cursor = Cursors.Default
            Me.Enabled = True

        End Try
    End Sub


#End Region

End Class ' Formクラス
