' Builds invoice-list rows for sending and drives the two combo boxes that choose a payer and a
' closing date. InsertProc_YB turns each row of the first table in OutDs into one INSERT. It
' merges the row's columns with header values from info, then executes the statement through
' engine and stops at the first failure. UpdateInvoiceData rewrites the user code on the rows that
' match the chain, user, closing date and payer. Choosing a payer rebuilds the date list from
' GnXml settings and resets the dependent controls. Choosing a date enables confirmation and, for
' modes 18001 and 20001, fills the period start date.
Imports System.Windows.Forms
Imports IT2InOutCtl
Imports IT2ScreenCtl
Imports IT2CommonLib
Imports IT2CommonLib.Common
Imports IT2DBCtl
Imports IT2DBEngine
Imports CyveVex
Imports SelsaRex
Imports IT2AcceptReturn
Imports System.Windows
Imports GrapeCity.Win.MultiRow
Imports IT2ShareInfo
Imports Grapecity.Win.Editors
Imports System.Runtime.InteropServices
Imports BMS13ClaimCreate.BMS13ClaimCreate

Partial Public Class FrmV7InvoiceFixSend
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' データ挿入処理（依頼元）
    ''' </summary>
    ''' <returns>True = 正常終了, False = 異常終了</returns>
    ''' <remarks></remarks>
    Private Function InsertProc_YB() As Boolean
        ' Passed to engine.makeDataRowInsert on each pass and then to sqlEdit.makeSQLInsert as the
        ' template row for the INSERT.
        Dim dr As DataRow

        '-----< 処理開始 >-----
        Try
            '-----< 変数宣言 >-----
            Dim sqlEdit As New clsSQLEdit

            ' One table is reused for every row. It maps column-name constants to values and is
            ' cleared after each insert, so the next row starts with no keys.
            Dim ht_Ins As New IT2EXHashTable
            Dim strSQL As String = String.Empty

            Dim resultIndex As String = String.Empty

            Dim instanceID As String = String.Empty
            ' Fifteen-character send timestamp that prefixes every row index built below.
            Dim strSendDateFormat As String = Format(strSendDate, "yyMMddHHmmssfff")

            ' updateDate is a form field set once per call, so the transfer, update and add dates
            ' of every row inserted here are identical.
            updateDate = Format(strSendDate, "yyyy/MM/dd HH:mm:ss")

            ' Built once per call from the chain SBDH id, the user code and the send time to
            ' tenths of a second, joined by hyphens. Every row of one send shares this id, and it
            ' also forms the unique id with a "MSG-" prefix.
            instanceID = info.CHAIN_SBDH_ID & "-"
            instanceID &= info.USER_CODE & "-"
            instanceID &= Format(strSendDate, "yyyyMMddHHmmssf")

            ' Each row of the first table becomes one INSERT. An empty table inserts nothing and
            ' the function returns True.
            For i As Integer = 0 To OutDs.Tables(0).Rows.Count - 1

                Dim row As DataRow = OutDs.Tables(0).Rows(i)

                ' Pads the row position to five digits by prefixing zeros and keeping the last
                ' five characters. For i = 7 this gives 00007, and for i = 123 it gives 00123.
                resultIndex = "0000" & i.ToString()
                resultIndex = resultIndex.Substring(resultIndex.Length - 5)
                resultIndex = strSendDateFormat & resultIndex

                ' The index is the send stamp followed by the padded position, so rows from one
                ' send share a prefix and differ by position.
                ht_Ins.Add(ex_IL_INDEX, resultIndex)

                ' Header values come from info. The transmitter id is the user code and the
                ' receiver id is the chain SBDH id.
                ht_Ins.Add(ex_IL_CHAIN_CD, info.CHAIN_CODE)
                ht_Ins.Add(ex_IL_USER_CD, info.USER_CODE)
                ht_Ins.Add(ex_IL_TRANS_ID, info.USER_CODE)
                ht_Ins.Add(ex_IL_TRANS_PUBLISHER, info.USER_SBDH_ID_PUBLISHER)
                ht_Ins.Add(ex_IL_RECEIVE_ID, info.CHAIN_SBDH_ID)
                ht_Ins.Add(ex_IL_RECEIVE_PUBLISHER, info.CHAIN_SBDH_ID_PUBLISHER)
                ht_Ins.Add(ex_IL_VERSION, info.CHAIN_SBDH_TYPE_VERSION)
                ht_Ins.Add(ex_IL_INSTANCE_ID, instanceID)
                ht_Ins.Add(ex_IL_DOC_TYPE, "Invoice")
                ' The literal T separates date and time in this timestamp, unlike the
                ' slash-and-space format used for updateDate.
                ht_Ins.Add(ex_IL_DATA_CREATE_DATE, Format(strSendDate, "yyyy-MM-ddTHH:mm:ss"))
                ht_Ins.Add(ex_IL_TESTFLG, info.TEST_FLG_CLAIM)
                ht_Ins.Add(ex_IL_FINL_TRANS_ID, DBNull.Value)
                ht_Ins.Add(ex_IL_UNIQUE_ID, "MSG-" & instanceID)
                ht_Ins.Add(ex_IL_SENDER_STATION_AD, DBNull.Value)
                ht_Ins.Add(ex_IL_FINAL_RECEIVER_STATION_AD, DBNull.Value)
                ht_Ins.Add(ex_IL_DIRECT_RECEIVER_STATION_AD, DBNull.Value)
                ht_Ins.Add(ex_IL_NUMBER_OF_TRADE, DBNull.Value)
                ht_Ins.Add(ex_IL_COMMON_VERSION_ID, DBNull.Value)
                ht_Ins.Add(ex_IL_MESSAGE_VERSION_ID, DBNull.Value)
                ht_Ins.Add(ex_IL_NAME_SPACE, DBNull.Value)
                ht_Ins.Add(ex_IL_EXTRA_VERSION_ID, DBNull.Value)

                ' Each party's GLN is stored as "0", and its name and kana fields are left null.
                ht_Ins.Add(ex_IL_PAYER_CD, row.Item(ex_IS_PAYER_CD))
                ht_Ins.Add(ex_IL_PAYER_GLN, "0")
                ht_Ins.Add(ex_IL_PAYER_NAME, DBNull.Value)
                ht_Ins.Add(ex_IL_PAYER_KANA, DBNull.Value)

                ' Mid takes at most the first two characters of the ship-to code, so a
                ' one-character code is kept whole.
                ht_Ins.Add(ex_IL_BUYER_CD, Mid(row.Item(ex_IS_SHIPLOC_CD), 1, 2))
                ht_Ins.Add(ex_IL_BUYER_GLN, "0")
                ht_Ins.Add(ex_IL_BUYER_NAME, DBNull.Value)
                ht_Ins.Add(ex_IL_BUYER_KANA, DBNull.Value)

                ht_Ins.Add(ex_IL_CLAIM_NO, DBNull.Value)
                ht_Ins.Add(ex_IL_CLAIM_CD, row.Item(ex_IS_CLAIM_CD))
                ht_Ins.Add(ex_IL_CLAIM_GLN, "0")
                ht_Ins.Add(ex_IL_CLAIM_NAME, DBNull.Value)
                ht_Ins.Add(ex_IL_CLAIM_KANA, DBNull.Value)
                ht_Ins.Add(ex_IL_START_DATE, DBNull.Value)
                ' The end date is strClaimDay, the same value UpdateInvoiceData matches on.
                ht_Ins.Add(ex_IL_END_DATE, strClaimDay)

                ht_Ins.Add(ex_IL_TRADE_NUMBER, row.Item(ex_IS_TRADE_NUMBER))
                ht_Ins.Add(ex_IL_ISSUE_CD, row.Item(ex_IS_ISSUE_CD))
                ht_Ins.Add(ex_IL_SEQUENTIAL, row.Item(ex_IS_SEQUENTIAL))

                ht_Ins.Add(ex_IL_SHIPLOC_CD, row.Item(ex_IS_SHIPLOC_CD))
                ht_Ins.Add(ex_IL_SHIPLOC_GLN, "0")
                ht_Ins.Add(ex_IL_SHIPLOC_NAME, DBNull.Value)
                ht_Ins.Add(ex_IL_SHIPLOC_KANA, DBNull.Value)

                ' With a seller code, the GLN is "0" as for the other parties. Without one, all
                ' four seller fields are null.
                If (Not IsDBNull(row.Item(ex_IS_SELLER_CD))) Then
                    ht_Ins.Add(ex_IL_SELLER_CD, row.Item(ex_IS_SELLER_CD))
                    ht_Ins.Add(ex_IL_SELLER_GLN, "0")
                    ht_Ins.Add(ex_IL_SELLER_NAME, DBNull.Value)
                    ht_Ins.Add(ex_IL_SELLER_KANA, DBNull.Value)
                Else
                    ht_Ins.Add(ex_IL_SELLER_CD, DBNull.Value)
                    ht_Ins.Add(ex_IL_SELLER_GLN, DBNull.Value)
                    ht_Ins.Add(ex_IL_SELLER_NAME, DBNull.Value)
                    ht_Ins.Add(ex_IL_SELLER_KANA, DBNull.Value)
                End If

                ' The major category is fixed at "0", while the sub category comes from the source
                ' row.
                ht_Ins.Add(ex_IL_MAJOR_CATEG, "0")
                ht_Ins.Add(ex_IL_SUB_MAJOR_CATEG, row.Item(ex_IS_SUB_MAJOR_CATEG))

                ht_Ins.Add(ex_IL_TRANS_OWNERSHIP_DATE, row.Item(ex_IS_TRANS_OWNERSHIP_DATE))
                ht_Ins.Add(ex_IL_TOTAL_TAX, DBNull.Value)
                ht_Ins.Add(ex_IL_CLAIM_SIGN, row.Item(ex_IS_CLAIM_SIGN))
                ht_Ins.Add(ex_IL_CLAIM_PRICE, row.Item(ex_IS_CLAIM_PRICE))
                ht_Ins.Add(ex_IL_CLAIM_TYPE, DBNull.Value)
                ' The unpaid type is fixed at "01" for every row.
                ht_Ins.Add(ex_IL_UNPAID_CA_TYPE, "01")
                ht_Ins.Add(ex_IL_PAY_CONTENTS, row.Item(ex_IS_PAY_CONTENTS))
                ht_Ins.Add(ex_IL_TAXTYPE_CD, DBNull.Value)
                ht_Ins.Add(ex_IL_TAX_RATE, DBNull.Value)
                ht_Ins.Add(ex_IL_EXTRA_TEXT1, DBNull.Value)
                ht_Ins.Add(ex_IL_EXTRA_TEXT2, DBNull.Value)
                ht_Ins.Add(ex_IL_EXTRA_TEXT3, DBNull.Value)
                ht_Ins.Add(ex_IL_EXTRA_TEXT4, DBNull.Value)
                ht_Ins.Add(ex_IL_EXTRA_TEXT5, DBNull.Value)
                ht_Ins.Add(ex_IL_EXTRA_NUM1, DBNull.Value)
                ht_Ins.Add(ex_IL_EXTRA_NUM2, DBNull.Value)
                ht_Ins.Add(ex_IL_EXTRA_NUM3, DBNull.Value)
                ht_Ins.Add(ex_IL_EXTRA_NUM4, DBNull.Value)
                ht_Ins.Add(ex_IL_EXTRA_NUM5, DBNull.Value)
                ht_Ins.Add(ex_IL_EXTRA_DATE1, DBNull.Value)
                ht_Ins.Add(ex_IL_EXTRA_DATE2, DBNull.Value)
                ' Source data "9" marks the row as online type 1. Any other value gives 0.
                If row.Item(ex_IS_SRC_DATA) = "9" Then
                    ht_Ins.Add(ex_IL_ONLINE_TYPE, 1)
                Else
                    ht_Ins.Add(ex_IL_ONLINE_TYPE, 0)
                End If
                ht_Ins.Add(ex_IL_PRINT_CLAIM_SUM_LIST_DATE, DBNull.Value)
                ht_Ins.Add(ex_IL_PRINT_CLAIM_DETAILS_LIST_DATE, DBNull.Value)
                ' All three dates use updateDate, which keeps them equal within the send.
                ht_Ins.Add(ex_IL_TRANS_DATE, updateDate)
                ht_Ins.Add(ex_IL_UP_DATE, updateDate)
                ht_Ins.Add(ex_IL_ADD_DATE, updateDate)


                '-----< sqlの獲得 >-----
                engine.makeDataRowInsert(dr, scr.getExtraValue(ex_SQL_ID_INSERT_INVOICE_LIST))
                ' The SQL id from scr selects the template that engine fills into dr, and
                ' makeSQLInsert combines it with the hash table values.
                strSQL = sqlEdit.makeSQLInsert(dr, ht_Ins)

                '-----< SQL実行 >-----
                If engine.executeSQL(strSQL) > 0 Then
                    ' A result above zero is treated as failure: the engine message is shown and
                    ' False is returned. Rows inserted earlier in this loop are not removed here.
                    MsgBox(engine.ERR_MSG, vbExclamation, Me.Text)
                    Return False
                End If

                ' Cleared so the next row's Add calls start from an empty table.
                ht_Ins.Clear()
            Next
            Return True
        Catch ex As Exception
            ' Exceptions go up to the caller, which must handle them.
            Throw ex
        Finally
            '終了処理------------------------------------------------------------------------------
        End Try
    End Function

    ''' <summary>
    ''' データ更新（請求書データ）処理
    ''' </summary>
    ''' <returns>True = 正常終了, False = 異常終了</returns>
    ''' <remarks></remarks>
    Private Function UpdateInvoiceData() As Boolean

        '処理開始---------------------------------------------------------------------------------
        Try
            ' The statement is built by concatenation. Every value has its single quotes doubled
            ' by Replace before being embedded in quotes.
            Dim strSQL As String = String.Empty

            strSQL &= "UPDATE " & ex_INVOICE_LIST & " "
            ' Sets the user code to the current user code plus a fixed suffix. Rows changed once
            ' no longer match the user-code condition below, so a second run with the same values
            ' changes nothing.
            strSQL &= "SET  " & _
                        ex_IL_USER_CD & " = '" & Replace(info.USER_CODE, "'", "''") & "×××'"
            strSQL &= " WHERE " & ex_IL_CHAIN_CD & " = '" & Replace(info.CHAIN_CODE, "'", "''") & "'"
            strSQL &= " AND " & ex_IL_USER_CD & " = '" & Replace(info.USER_CODE, "'", "''") & "'"
            strSQL &= " AND " & ex_IL_END_DATE & " = '" & Replace(strClaimDay, "'", "''") & "'"
            ' strPayerCd is a form field and is not taken from cboWhere1 here.
            strSQL &= " AND " & ex_IL_PAYER_CD & " = '" & Replace(strPayerCd, "'", "''") & "'"

            ' Uses the same convention as the insert: a result above zero means failure, shown to
            ' the user and reported as False.
            If engine.executeSQL(strSQL) > 0 Then
                MsgBox(engine.ERR_MSG, vbExclamation, Me.Text)
                Return False
            End If

            Return True

            '-----<例外処理>-----
        Catch ex As Exception
            ' Wraps any exception with a table-specific message plus the original message and
            ' stack trace.
            Throw New Exception("請求データ(INVOICE_LIST)更新処理にてエラーが発生しました" & vbNewLine & ex.Message & vbNewLine & ex.StackTrace)
        End Try
    End Function

#Region "メニュー設定"
    ''' <summary>
    ''' ツールバー終了ボタンクリック時処理
    ''' </summary>
    ''' <param name="sender">イベントを呼び出したオブジェクト</param>
    ''' <param name="e">イベントハンドラー</param>
    ''' <remarks></remarks>
    Private Sub ToolBar1_ButtonClick(sender As Object, e As ToolBarButtonClickEventArgs) Handles ToolBar1.ButtonClick
        ' Every toolbar button runs the F12 close routine, because the button in e is never
        ' checked. A failure is shown rather than thrown.
        Try
            'F12終了
            KEY_F12_Press()

            '-----< 例外処理 >-----
        Catch ex As Exception
            MsgBox("画面の終了に失敗しました" & vbNewLine & ex.Message & vbNewLine & ex.StackTrace, MsgBoxStyle.Critical, Me.Text)
        End Try
    End Sub
#End Region

#Region "画面項目設定"
    ''' <summary>
    ''' 請求者選択コンボボックス設定処理
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub SetPayerCmbBox()
        ' Filled by scr.getSingleDBDataRowAry and then copied into cboWhere1.
        Dim drArr() As DataRow
        Try
            ' The condition pairs the claim add date column with DBNull and the NOT operator.
            Dim ht_Wh As New IT2EXHashTable
            'コンボボックス初期化
            cboWhere1.Items.Clear()
            'データセット設定
            scr.setSingleDBData(c_MAKE_COMBO_WHERE1)
            '条件設定(依頼元)
            ht_Wh.Add(ex_IS_CLAIM_ADD_DATE, DBNull.Value, "NOT")

            'データロウ獲得
            scr.getSingleDBDataRowAry(drArr, c_MAKE_COMBO_WHERE1, ht_Wh)

            '取得データをコンボボックスに設定
            scr.setComboBoxItemFromDataRow(drArr, cboWhere1, False)
            ' The payer list is sorted with argument 0, and the date list is sorted with argument
            ' 1.
            cboWhere1.MySorted(0)
        Catch ex As Exception
            ' Exceptions go to the caller.
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' 選択カラム変更時処理
    ''' </summary>
    ''' <param name="sender">イベントを呼び出したオブジェクト</param>
    ''' <param name="e">イベントハンドラー</param>
    ''' <remarks></remarks>
    Private Sub cboWhere1_SelectedIndexChanged(sender As Object, e As System.EventArgs) Handles cboWhere1.SelectedIndexChanged
        ' drXml receives the claim-day setting rows. targetDayAry records each date string already
        ' added so that duplicates are skipped.
        Dim drXml() As DataRow
        Dim ClaimDate As String = String.Empty
        Dim cllaimText As String = String.Empty
        Dim claimIdxBuff As String = String.Empty
        Dim targetDayAry As ArrayList
        Dim targetDayNow As Date
        Dim targetDayBeforeMonth As Date
        Dim targetDayAfterMonth As Date
        Try
            targetDayAry = New ArrayList

            ' Clears the date list and seeds it with a blank entry, so an empty choice stays
            ' available.
            cboWhere2.Items.Clear()
            cboWhere2.Items.Add(String.Empty)

            ' The payer code is the text before the first colon. An empty selection gives an empty
            ' code.
            Dim payerCd As String = cboWhere1.Text.Split(":")(0)

            ' No payer means every dependent control is cleared and disabled, the result data is
            ' dropped, and the date list stays disabled.
            If String.IsNullOrEmpty(payerCd) Then
                btnConfirm.Enabled = False
                chkRpt1.Checked = False
                chkRpt1.Enabled = False
                chkRpt2.Checked = False
                chkRpt2.Enabled = False
                chkConfirm.Checked = False
                chkConfirm.Enabled = False
                btnSend.Enabled = False
                txtColA.Text = String.Empty
                txtColB.Text = String.Empty
                txtColC.Text = String.Empty

                ' Clears the detail table and drops the cached row array, so later steps start
                ' with no data.
                DataSet3.Tables(0).Clear()
                ListDataDataRowAry = Nothing

                '医薬品の場合はデータをクリア
                If info.CHAIN_MODE = 18001 Then
                    txtTargetStartDate.Enabled = False
                    txtTargetStartDate.Text = String.Empty
                    cboInvoiceNo.Enabled = False
                    cboInvoiceNo.Text = String.Empty
                End If

                '材料の場合はデータをクリア
                If info.CHAIN_MODE = 20001 Then
                    txtTargetStartDate.Enabled = False
                    txtTargetStartDate.Text = String.Empty
                    txtInvoiceNo.Enabled = False
                    txtInvoiceNo.Text = String.Empty
                End If

                ' Resetting typeMode makes the next payer change skip the reset block below.
                typeMode = False

                cboWhere2.Text = String.Empty
                cboWhere2.Enabled = False


                Exit Sub
            End If

            ' Enables confirmation when the date box still holds text after its list was cleared.
            If Not (cboWhere2.Text Is Nothing OrElse cboWhere2.Text = String.Empty) Then
                btnConfirm.Enabled = True
            End If

            '条件が変わった時に類型区分初期化
            If typeMode = True Then
                ' When typeMode is set, a new payer performs the same reset as a blank payer. It
                ' does not exit, so the lists are rebuilt below.
                btnConfirm.Enabled = False
                chkRpt1.Checked = False
                chkRpt1.Enabled = False
                chkRpt2.Checked = False
                chkRpt2.Enabled = False
                chkConfirm.Checked = False
                chkConfirm.Enabled = False
                btnSend.Enabled = False
                txtColA.Text = String.Empty
                txtColB.Text = String.Empty
                txtColC.Text = String.Empty

                DataSet3.Tables(0).Clear()
                ListDataDataRowAry = Nothing

                '医薬品の場合はデータをクリア
                If info.CHAIN_MODE = 18001 Then
                    txtTargetStartDate.Enabled = False
                    txtTargetStartDate.Text = String.Empty
                    cboInvoiceNo.Enabled = False
                    cboInvoiceNo.Text = String.Empty
                End If

                '材料の場合はデータをクリア
                If info.CHAIN_MODE = 20001 Then
                    txtTargetStartDate.Enabled = False
                    txtTargetStartDate.Text = String.Empty
                    txtInvoiceNo.Enabled = False
                    txtInvoiceNo.Text = String.Empty
                End If

                typeMode = False

                cboWhere2.Text = String.Empty
                cboWhere2.Enabled = False

            End If

            ' Mode 18001 enables the start date and invoice-number combo. It reloads the invoice
            ' numbers for the new payer, which SetClaimNoCmbBox reads from cboWhere1.
            If info.CHAIN_MODE = 18001 Then
                txtTargetStartDate.Enabled = True
                txtTargetStartDate.Text = String.Empty
                cboInvoiceNo.Enabled = True
                cboInvoiceNo.Text = String.Empty
                '請求番号
                SetClaimNoCmbBox()

            End If

            '材料の場合は入力可能にする
            If info.CHAIN_MODE = 20001 Then
                ' Mode 20001 uses a free-text invoice number box instead of a combo.
                txtTargetStartDate.Enabled = True
                txtTargetStartDate.Text = String.Empty
                txtInvoiceNo.Enabled = True
                txtInvoiceNo.Text = String.Empty
            End If

            'XMLファイルより請求書発行日リストを取得
            GnXml.getDataRowAry(drXml, c_GN_CLAIM_DAY)
            ' Only the first setting row whose KEY2 equals the payer code is used. If none
            ' matches, the date list holds only the blank entry.
            For Each dr As DataRow In drXml
                If dr(c_GN_KEY2).Equals(payerCd) Then
                    'カンマ区切りのデータから請求書発行日のリストを作る
                    For Each ClaimDateAry As String In CType(dr(c_GN_VALUE).split(","), String())
                        '２桁に調整
                        If ClaimDateAry.Length < 2 Then
                            ' Single-digit days get a leading zero, so "5" becomes "05" and fits
                            ' the yyyyMM+dd form.
                            ClaimDateAry = "0" & ClaimDateAry
                        End If

                        '99の場合は前月・本月・翌月分を表示
                        If ClaimDateAry.Equals("99") Then

                            ' "99" stands for month end and adds the last day of the previous,
                            ' current and next months, with the time of day dropped.
                            targetDayBeforeMonth = GetLastDay(Now.AddMonths(-1))
                            targetDayNow = GetLastDay(Now)
                            targetDayAfterMonth = GetLastDay(Now.AddMonths(1))

                            ' The check against targetDayAry skips duplicates. In a 31-day month,
                            ' settings "31" and "99" both yield the same yyyyMM31 value, and it is
                            ' added once.
                            If targetDayAry.IndexOf(Format(targetDayBeforeMonth, "yyyyMMdd").ToString()) < 0 Then
                                cboWhere2.Items.Add(Format(targetDayBeforeMonth, "yyyyMMdd").ToString())
                                targetDayAry.Add(Format(targetDayBeforeMonth, "yyyyMMdd").ToString())
                            End If

                            If targetDayAry.IndexOf(Format(targetDayNow, "yyyyMMdd").ToString()) < 0 Then
                                cboWhere2.Items.Add(Format(targetDayNow, "yyyyMMdd").ToString())
                                targetDayAry.Add(Format(targetDayNow, "yyyyMMdd").ToString())
                            End If

                            If targetDayAry.IndexOf(Format(targetDayAfterMonth, "yyyyMMdd").ToString()) < 0 Then
                                cboWhere2.Items.Add(Format(targetDayAfterMonth, "yyyyMMdd").ToString())
                                targetDayAry.Add(Format(targetDayAfterMonth, "yyyyMMdd").ToString())
                            End If

                        Else
                            ' For a plain day, each of the three months gets yyyyMM plus that day
                            ' only if the day exists in that month. IsDate rejects day 31 in a
                            ' 30-day month and day 30 in February.
                            If IsDate(Format(DateAdd(DateInterval.Month, -1, Now), "yyyy/MM").ToString() & "/" & ClaimDateAry) Then
                                If targetDayAry.IndexOf(Format(DateAdd(DateInterval.Month, -1, Now), "yyyyMM").ToString() & ClaimDateAry) < 0 Then
                                    cboWhere2.Items.Add(Format(DateAdd(DateInterval.Month, -1, Now), "yyyyMM").ToString() & ClaimDateAry)
                                    targetDayAry.Add(Format(DateAdd(DateInterval.Month, -1, Now), "yyyyMM").ToString() & ClaimDateAry)
                                End If
                            End If

                            If IsDate(Format(Now, "yyyy/MM").ToString() & "/" & ClaimDateAry) Then
                                If targetDayAry.IndexOf(Format(Now, "yyyyMM").ToString() & ClaimDateAry) < 0 Then
                                    cboWhere2.Items.Add(Format(Now, "yyyyMM").ToString() & ClaimDateAry)
                                    targetDayAry.Add(Format(Now, "yyyyMM").ToString() & ClaimDateAry)
                                End If
                            End If

                            If IsDate(Format(DateAdd(DateInterval.Month, 1, Now), "yyyy/MM").ToString() & "/" & ClaimDateAry) Then
                                If targetDayAry.IndexOf(Format(DateAdd(DateInterval.Month, 1, Now), "yyyyMM").ToString() & ClaimDateAry) < 0 Then
                                    cboWhere2.Items.Add(Format(DateAdd(DateInterval.Month, 1, Now), "yyyyMM").ToString() & ClaimDateAry)
                                    targetDayAry.Add(Format(DateAdd(DateInterval.Month, 1, Now), "yyyyMM").ToString() & ClaimDateAry)
                                End If
                            End If
                        End If

                    Next
                    Exit For
                End If
            Next

            ' Selecting index 0 raises cboWhere2's change handler, which recomputes the confirm
            ' state.
            cboWhere2.MySorted(1)
            cboWhere2.Enabled = True
            cboWhere2.SelectedIndex = 0

            '-----< 例外処理 >-----
        Catch ex As Exception
            ' Errors here, including any rethrown by SetClaimNoCmbBox, are shown in a message box
            ' rather than passed on.
            MsgBox("画面の作成に失敗しました" & vbNewLine & ex.Message & vbNewLine & ex.StackTrace, MsgBoxStyle.Critical, Me.Text)
        End Try
    End Sub

    ''' <summary>
    ''' 対象カラム変更時処理
    ''' </summary>
    ''' <param name="sender">イベントを呼び出したオブジェクト</param>
    ''' <param name="e">イベントハンドラー</param>
    ''' <remarks></remarks>
    Private Sub cboWhere2_SelectedIndexChanged(sender As Object, e As System.EventArgs) Handles cboWhere2.SelectedIndexChanged, cboWhere2.TextChanged
        ' This handler runs on both selection and text changes, so typing a date also recalculates
        ' the start date.
        Dim strTmp As String = String.Empty
        Try

            ' A blank date disables confirmation before the payer is checked.
            If String.IsNullOrEmpty(cboWhere2.Text) Then
                btnConfirm.Enabled = False
                Exit Sub
            End If
            ' Without a payer, the confirm state is left as it was.
            If String.IsNullOrEmpty(cboWhere1.Text) Then
                Exit Sub
            End If

            btnConfirm.Enabled = True

            'EHDの場合
            If info.CHAIN_MODE = 18001 Or info.CHAIN_MODE = 20001 Then
                ' The start date is computed only for modes 18001 and 20001.
                strTmp = cboWhere2.Text
                ' Only eight-character text that GetIntegerItem reads as a non-zero integer is
                ' used. Other text leaves the start date unchanged.
                If Len(cboWhere2.Text) = 8 Then
                    If GetIntegerItem(strTmp) <> 0 Then
                        Dim strTmpDate As String = String.Empty
                        ' Inserts slashes to form yyyy/MM/dd for parsing.
                        strTmpDate = Mid(strTmp, 1, 4) & "/" & Mid(strTmp, 5, 2) & "/" & Mid(strTmp, 7, 2)
                        Dim date1 As DateTime
                        Dim dateTmp1 As DateTime
                        ' An eight-digit value that is not a real date, such as one with month 13,
                        ' clears the start date.
                        If DateTime.TryParse(strTmpDate, date1) Then
                            ' The formatted string is converted back to a DateTime, so dateTmp1
                            ' holds the closing date at midnight.
                            dateTmp1 = Format(GetDateItem(strTmpDate), "yyyy/MM/dd HH:mm:ss")
                            Dim dateTmp2 As DateTime = dateTmp1
                            ' The start date is the closing date one month back, plus one day; a
                            ' month-end closing date starts from the end of the month before. A
                            ' date ending 0415 gives one ending 0316. For a date ending 0331, one
                            ' month back is the end of February, so the start becomes 0301. A date
                            ' ending 0330 also gives 0301, because AddMonths stops at the last day
                            ' of February.
                            dateTmp2 = dateTmp2.AddMonths(-1)
                            If dateTmp1.Day = DateTime.DaysInMonth(dateTmp1.Year, dateTmp1.Month) Then dateTmp2 = GetLastDay(dateTmp2)
                            '前月末翌日をセット
                            dateTmp2 = dateTmp2.AddDays(1)
                            ' Rebuilds the start date as yyyyMMdd with two-digit month and day.
                            strTmp = dateTmp2.Year.ToString
                            strTmp &= String.Format("{0:D2}", dateTmp2.Month)
                            strTmp &= String.Format("{0:D2}", dateTmp2.Day)
                            txtTargetStartDate.Text = strTmp
                        Else
                            txtTargetStartDate.Text = String.Empty
                        End If

                    End If
                End If
            End If

            '-----< 例外処理 >-----
        Catch ex As Exception
            MsgBox("画面の作成に失敗しました" & vbNewLine & ex.Message & vbNewLine & ex.StackTrace, MsgBoxStyle.Critical, Me.Text)
        End Try
    End Sub
#End Region


#Region "関数"
    ''' <summary>
    ''' Returns DateTime.MinValue for DBNull, unparsable input or any exception, so callers cannot
    ''' tell a failure from the minimum date.
    ''' </summary>
    Private Function GetDateItem(obj As Object) As Date
        Try
            Dim strReturn As DateTime = DateTime.MinValue
            If IsDBNull(obj) Then
                Return DateTime.MinValue
            End If
            If DateTime.TryParse(obj, strReturn) Then
                Return strReturn
            Else
                Return DateTime.MinValue
            End If
        Catch ex As Exception
            Return DateTime.MinValue
        End Try
    End Function

    ''' <summary>
    ''' Returns 0 for DBNull, non-integer text, values outside Int32 or any exception. An
    ''' eight-digit date string fits in Int32, so it parses.
    ''' </summary>
    Private Function GetIntegerItem(obj As Object) As Integer
        Try
            Dim intRet As Integer = 0
            If IsDBNull(obj) Then
                Return 0
            End If
            If Integer.TryParse(obj, intRet) Then
                Return intRet
            Else
                Return 0
            End If
        Catch ex As Exception
            Return 0
        End Try
    End Function

    ''' <summary>
    ''' 対象月の最終日をセットする
    ''' </summary>
    ''' <param name="targetDate">対象月</param>
    ''' <remarks></remarks>
    Private Function GetLastDay(ByVal targetDate As Date) As Date
        ' Builds a new DateTime from year, month and days-in-month, so any time of day is dropped.
        ' February of a leap year gives day 29.
        Dim targetYear As Integer = 0
        Dim targetMonth As Integer = 0
        Dim targetDay As Integer = 0
        Dim targetDateTime As DateTime = Nothing

        Try
            targetYear = targetDate.Year
            targetMonth = targetDate.Month
            targetDay = DateTime.DaysInMonth(targetYear, targetMonth)

            Return New DateTime(targetYear, targetMonth, targetDay)

        Catch ex As Exception
            Throw New Exception("最終日取得処理にてエラー" & vbNewLine & ex.Message)
        End Try
    End Function

    ''' <summary>
    ''' 請求番号コンボボックス設定処理
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub SetClaimNoCmbBox()
        ' Loads invoice numbers for the payer currently in cboWhere1, using the same
        ' claim-add-date condition as the payer list.
        Dim drArr() As DataRow
        Try
            Dim ht_Wh As New IT2EXHashTable
            'コンボボックス初期化
            cboInvoiceNo.Items.Clear()
            'データセット設定

            scr.setSingleDBData("MAKE_COMBO_CLAIM_NO")

            '条件設定
            ht_Wh.Add(ex_IS_CLAIM_ADD_DATE, DBNull.Value, "NOT")
            ' The payer code is the text before the first colon of the payer combo, as in its
            ' change handler.
            ht_Wh.Add(ex_IS_PAYER_CD, cboWhere1.Text.Split(":")(0))
            'データロウ獲得
            scr.getSingleDBDataRowAry(drArr, "MAKE_COMBO_CLAIM_NO", ht_Wh)

            '取得データをコンボボックスに設定
            scr.setComboBoxItemFromDataRow(drArr, cboInvoiceNo, False)
            ' Sorted with the same argument as the payer list.
            cboInvoiceNo.MySorted(0)
        Catch ex As Exception
            ' Exceptions go to the caller, which is cboWhere1's change handler when it is called
            ' from there.
            Throw ex
        End Try
    End Sub

#End Region

End Class
