' Records the outcome of an invoice send and sends a prepared data file through the communication
' library. SendCommunication initialises a "SND" session for a data ID, then sends the file,
' stopping at the first step whose result flag is False. setTransUpdate, InsertProc and
' InsertProc_soltezo each walk the rows of the first table of OutDs and run one SQL statement per
' row through engine. They share the form's strSendDate, strClaimDay, strPayerCd, SendRecordCount
' and info fields, and each one resets the updateDate field from strSendDate, so every timestamp
' written in one pass carries the same second.
Imports IT2CommonLib
Imports IT2DBEngine
Imports IT2ScreenCtl
Imports IT2DBctl
Imports SelsaRex
Imports IT2Communication
Imports CyveVex
Imports IT2History
Imports GrapeCity.Win.MultiRow

Partial Public Class FrmV7InvoiceFixSend
    Inherits System.Windows.Forms.Form

#Region "送信電文作成"
    ''' <summary>
    ''' Works in two stages on a single clsCommunicationProcMain built from the chain directory,
    ''' codes, names and history control held in info: initComm, then SendCommunication. Returns
    ''' True only when both stages report R_PROC_ERR_FLG as True. Any exception is re-thrown to the
    ''' caller.
    ''' </summary>
    Private Function SendCommunication(ByVal strDataID As String, ByVal strDataFile As String, Optional ByVal blnResultDisp As Boolean = False) As Boolean
        Try
            Dim comm As New clsCommunicationInfo

            Dim clsComm As New clsCommunicationProcMain(info.DIR_CHAIN_XML, info.CHAIN_CODE, info.CHAIN_NAME, info.USER_CODE, info.USER_NAME, info.HISTORY_DBCTL_OBJECT)
            ' The "SND" mode and strDataID select the send configuration. The send call below
            ' reuses the same clsComm object, so this step must come first.
            comm = clsComm.initComm("SND", strDataID)

            ' A False flag means failure: the library's message is shown, and the method returns
            ' before any file is sent.
            If comm.R_PROC_ERR_FLG = False Then
                MsgBox(comm.R_PROC_ERR_MSG, MsgBoxStyle.Exclamation, Me.Text)
                Return False
            End If

            ' blnResultDisp is passed straight through to the library, which decides whether to
            ' show a result.
            comm = clsComm.SendCommunication(strDataFile, blnResultDisp)

            If comm.R_PROC_ERR_FLG = False Then
                MsgBox(comm.R_PROC_ERR_MSG, MsgBoxStyle.Exclamation, Me.Text)
                Return False
            End If

            Return True
        Catch ex As Exception
            Throw (ex)
        Finally
        End Try
    End Function

    ''' <summary>
    ''' Marks each row of OutDs table 0 as sent by running one UPDATE per row on the invoice source
    ''' table. Returns False at the first failing statement; rows updated before it are not reverted
    ''' here.
    ''' </summary>
    Private Function setTransUpdate() As Boolean
        Dim updCmd As New clsSQLEdit
        Dim hstUpdate As New IT2EXHashTable
        Dim hstUpdateOut As New IT2EXHashTable
        Dim hstWhere As New IT2EXHashTable
        Dim strSQL As String = String.Empty
        Dim rowData As DataRow
        Dim col As String = String.Empty
        Try
            ' updateDate is a form field, so the insert methods overwrite it with the same
            ' formatted send time.
            updateDate = Format(strSendDate, "yyyy/MM/dd HH:mm:ss")
            For i As Integer = 0 To OutDs.Tables(0).Rows.Count - 1
                '送信済の更新
                scr.setDBWhereHashChainCode(c_TABLE_NAME, hstWhere)
                scr.setDBWhereHashUserCode(c_TABLE_NAME, hstWhere)
                ' Together with the chain and user codes, the payer code and the row's own index
                ' make each UPDATE target only the source row being processed.
                hstWhere.Add(ex_IS_PAYER_CD, strPayerCd)
                hstWhere.Add(ex_IS_INDEX, OutDs.Tables(0).Rows(i).Item(ex_IS_INDEX))
                ' Status is written as the string "1" unless the row's status is nonzero, in which
                ' case it becomes "2". For example, a row with status 0 is stored as "1" and a row
                ' with status 5 as "2".
                col = CStr(1) ' SND_F 正常終了
                ' Clearing the claim add date while stamping the update and send dates with the
                ' same value records when this send took place.
                hstUpdate.Add(ex_IS_CLAIM_ADD_DATE, DBNull.Value)
                hstUpdate.Add(ex_IS_UP_DATE, updateDate)
                hstUpdate.Add(ex_IS_SEND_DATE, updateDate)
                ' The claim day selected on the form is kept in extra text 1 of the source row.
                hstUpdate.Add(ex_IS_EXTRA_TEXT1, strClaimDay)
                ' 0:成功以外
                If OutDs.Tables(0).Rows(i).Item(ex_IS_STATUS) <> 0 Then
                    col = CStr(2)
                End If
                hstUpdate.Add(ex_IS_STATUS, col)
                ' The column template comes from the update SQL ID configured on the screen.
                ' makeSQLUpdate combines it with the value and where tables to produce the
                ' statement.
                engine.makeDataRowUpdate(rowData, scr.getExtraValue(ex_SQL_ID_UPDATE_INVOICE_SOURCE))
                strSQL = updCmd.makeSQLUpdate(rowData, hstUpdate, hstWhere, hstUpdateOut, "")
                ' executeSQL returning more than zero is treated as an error, and the engine's
                ' message is shown.
                If engine.executeSQL(strSQL) > 0 Then
                    MsgBox(engine.ERR_MSG, MsgBoxStyle.Exclamation, Me.Text)
                    Return False
                End If
                ' Both tables are emptied so that the next row starts from fresh keys instead of
                ' adding to this row's entries.
                hstUpdate.Clear()
                hstWhere.Clear()
            Next
            Return True
        Catch ex As Exception
            Throw (ex)
        Finally
        End Try
    End Function

    ''' <summary>
    ''' Inserts one invoice list row per OutDs row, copying party, claim and tax columns from the
    ''' source row and adding header fields taken from info and the send time. Returns False at the
    ''' first failed INSERT.
    ''' </summary>
    Private Function InsertProc() As Boolean
        Dim insCmd As New clsSQLEdit
        Dim hstInsert As New IT2EXHashTable
        Dim rowData As DataRow
        Dim strSQL As String = String.Empty
        ' 15 characters of the send time, down to milliseconds, form the prefix of every index
        ' written in this call.
        Dim curDate As String = Format(strSendDate, "yyMMddHHmmssfff")
        Dim editIndex As String = String.Empty
        ' 対象期間(自)：支払法人の締め日で、この締め日の前の締め日の翌日
        Dim cutOff As New clsInvoicePaymentCommonFunc(info)
        ' The period start is worked out once from the payer's cut-off day and the claim day,
        ' before the loop, so every inserted row shares the same start and end dates. An error
        ' here happens outside the Try block.
        Dim startDate As String = Format(cutOff.getCutOffStartDate(cutOff.getCutOffDay(strPayerCd), cutOff.cnvString2Date(strClaimDay)), "yyyyMMdd")
        Try

            updateDate = Format(strSendDate, "yyyy/MM/dd HH:mm:ss")

            For i As Integer = 0 To OutDs.Tables(0).Rows.Count - 1

                ' orrw is the source row whose ex_IS_ values are copied into the matching ex_IL_
                ' columns.
                Dim orrw As DataRow = OutDs.Tables(0).Rows(i)


                'Insert実行
                editIndex = "0000" & i
                ' The row number is left-padded to five digits. For i = 7, "00007" gives 00007;
                ' for i = 123, "0000123" keeps its last five characters, "00123". The result is
                ' the 15-character time prefix followed by these five digits. At i = 100000 the
                ' suffix becomes "00000" again.
                editIndex = editIndex.Substring(editIndex.Length - 5)
                editIndex = curDate & editIndex

                hstInsert.Add(ex_IL_INDEX, editIndex)
                hstInsert.Add(ex_IL_CHAIN_CD, info.CHAIN_CODE)
                hstInsert.Add(ex_IL_USER_CD, info.USER_CODE)
                ' The sender ID and publisher come from the user's SBDH settings, and the receiver
                ' ID and publisher come from the chain's.
                hstInsert.Add(ex_IL_TRANS_ID, info.USER_SBDH_ID)
                hstInsert.Add(ex_IL_TRANS_PUBLISHER, info.USER_SBDH_ID_PUBLISHER)

                hstInsert.Add(ex_IL_RECEIVE_ID, info.CHAIN_SBDH_ID)
                hstInsert.Add(ex_IL_RECEIVE_PUBLISHER, info.CHAIN_SBDH_ID_PUBLISHER)

                hstInsert.Add(ex_IL_VERSION, info.CHAIN_SBDH_TYPE_VERSION)
                ' Instance ID and unique ID use whole seconds only, so all rows from one call
                ' carry identical values.
                hstInsert.Add(ex_IL_INSTANCE_ID, Format(strSendDate, "yyyyMMddHHmmss"))
                hstInsert.Add(ex_IL_DOC_TYPE, "Invoice")
                hstInsert.Add(ex_IL_DATA_CREATE_DATE, Format(strSendDate, "yyyy-MM-ddTHH:mm:ss"))
                If info.TEST_FLG_CLAIM = 1 Then
                    ' テスト時に必須
                    hstInsert.Add(ex_IL_TESTFLG, "1")
                Else
                    ' 本番時には空欄とする
                    hstInsert.Add(ex_IL_TESTFLG, DBNull.Value)
                End If
                hstInsert.Add(ex_IL_FINL_TRANS_ID, String.Empty)
                hstInsert.Add(ex_IL_UNIQUE_ID, "MSG-" & Format(strSendDate, "yyyyMMddHHmmss"))
                hstInsert.Add(ex_IL_SENDER_STATION_AD, String.Empty)
                hstInsert.Add(ex_IL_FINAL_RECEIVER_STATION_AD, String.Empty)
                hstInsert.Add(ex_IL_DIRECT_RECEIVER_STATION_AD, String.Empty)
                ' SendRecordCount is written unchanged on every row; it is not a per-row count.
                hstInsert.Add(ex_IL_NUMBER_OF_TRADE, SendRecordCount)
                hstInsert.Add(ex_IL_COMMON_VERSION_ID, String.Empty)
                hstInsert.Add(ex_IL_MESSAGE_VERSION_ID, String.Empty)
                hstInsert.Add(ex_IL_NAME_SPACE, String.Empty)
                hstInsert.Add(ex_IL_EXTRA_VERSION_ID, String.Empty)

                hstInsert.Add(ex_IL_PAYER_CD, orrw(ex_IS_PAYER_CD))
                hstInsert.Add(ex_IL_PAYER_GLN, orrw(ex_IS_PAYER_GLN))
                hstInsert.Add(ex_IL_PAYER_NAME, orrw(ex_IS_PAYER_NAME))
                hstInsert.Add(ex_IL_PAYER_KANA, orrw(ex_IS_PAYER_KANA))
                hstInsert.Add(ex_IL_BUYER_CD, orrw(ex_IS_BUYER_CD))
                hstInsert.Add(ex_IL_BUYER_GLN, orrw(ex_IS_BUYER_GLN))
                hstInsert.Add(ex_IL_BUYER_NAME, orrw(ex_IS_BUYER_NAME))
                hstInsert.Add(ex_IL_BUYER_KANA, orrw(ex_IS_BUYER_KANA))
                hstInsert.Add(ex_IL_CLAIM_NO, orrw(ex_IS_CLAIM_NO))
                hstInsert.Add(ex_IL_CLAIM_CD, orrw(ex_IS_CLAIM_CD))
                hstInsert.Add(ex_IL_CLAIM_GLN, orrw(ex_IS_CLAIM_GLN))
                hstInsert.Add(ex_IL_CLAIM_NAME, orrw(ex_IS_CLAIM_NAME))
                hstInsert.Add(ex_IL_CLAIM_KANA, orrw(ex_IS_CLAIM_KANA))
                ' The period runs from the computed startDate to the claim day taken as it is.
                hstInsert.Add(ex_IL_START_DATE, startDate)
                hstInsert.Add(ex_IL_END_DATE, strClaimDay)
                hstInsert.Add(ex_IL_TRADE_NUMBER, orrw(ex_IS_TRADE_NUMBER))
                hstInsert.Add(ex_IL_ISSUE_CD, orrw(ex_IS_ISSUE_CD))
                hstInsert.Add(ex_IL_SEQUENTIAL, orrw(ex_IS_SEQUENTIAL))
                hstInsert.Add(ex_IL_SHIPLOC_CD, orrw(ex_IS_SHIPLOC_CD))
                hstInsert.Add(ex_IL_SHIPLOC_GLN, orrw(ex_IS_SHIPLOC_GLN))
                hstInsert.Add(ex_IL_SHIPLOC_NAME, orrw(ex_IS_SHIPLOC_NAME))
                hstInsert.Add(ex_IL_SHIPLOC_KANA, orrw(ex_IS_SHIPLOC_KANA))
                hstInsert.Add(ex_IL_SELLER_CD, orrw(ex_IS_SELLER_CD))
                hstInsert.Add(ex_IL_SELLER_GLN, orrw(ex_IS_SELLER_GLN))
                hstInsert.Add(ex_IL_SELLER_NAME, orrw(ex_IS_SELLER_NAME))
                hstInsert.Add(ex_IL_SELLER_KANA, orrw(ex_IS_SELLER_KANA))
                hstInsert.Add(ex_IL_MAJOR_CATEG, orrw(ex_IS_MAJOR_CATEG))
                hstInsert.Add(ex_IL_SUB_MAJOR_CATEG, orrw(ex_IS_SUB_MAJOR_CATEG))
                hstInsert.Add(ex_IL_TRANS_OWNERSHIP_DATE, orrw(ex_IS_TRANS_OWNERSHIP_DATE))
                hstInsert.Add(ex_IL_TOTAL_TAX, orrw(ex_IS_TOTAL_TAX))
                hstInsert.Add(ex_IL_CLAIM_SIGN, orrw(ex_IS_CLAIM_SIGN))
                hstInsert.Add(ex_IL_CLAIM_PRICE, orrw(ex_IS_CLAIM_PRICE))
                hstInsert.Add(ex_IL_CLAIM_TYPE, orrw(ex_IS_CLAIM_TYPE))
                hstInsert.Add(ex_IL_UNPAID_CA_TYPE, orrw(ex_IS_UNPAID_CA_TYPE))
                hstInsert.Add(ex_IL_PAY_CONTENTS, orrw(ex_IS_PAY_CONTENTS))
                hstInsert.Add(ex_IL_TAXTYPE_CD, orrw(ex_IS_TAXTYPE_CD))
                hstInsert.Add(ex_IL_TAX_RATE, orrw(ex_IS_TAX_RATE))
                ' Extra text columns are written as empty strings, while the extra numeric and
                ' date columns are written as nulls.
                hstInsert.Add(ex_IL_EXTRA_TEXT1, String.Empty)
                hstInsert.Add(ex_IL_EXTRA_TEXT2, String.Empty)
                hstInsert.Add(ex_IL_EXTRA_TEXT3, String.Empty)
                hstInsert.Add(ex_IL_EXTRA_TEXT4, String.Empty)
                hstInsert.Add(ex_IL_EXTRA_TEXT5, String.Empty)
                hstInsert.Add(ex_IL_EXTRA_NUM1, DBNull.Value)
                hstInsert.Add(ex_IL_EXTRA_NUM2, DBNull.Value)
                hstInsert.Add(ex_IL_EXTRA_NUM3, DBNull.Value)
                hstInsert.Add(ex_IL_EXTRA_NUM4, DBNull.Value)
                hstInsert.Add(ex_IL_EXTRA_NUM5, DBNull.Value)
                hstInsert.Add(ex_IL_EXTRA_DATE1, DBNull.Value)
                hstInsert.Add(ex_IL_EXTRA_DATE2, DBNull.Value)

                'コネクトオンラインマスタ追加対応 ADD STA
                If orrw(ex_IS_SRC_DATA) = "9" Then
                    ' Only a source data code of "9" gives online type 1; any other value,
                    ' including a different type that converts to "9", is compared as it stands,
                    ' and a mismatch gives 0.
                    hstInsert.Add(ex_IL_ONLINE_TYPE, 1)
                Else
                    hstInsert.Add(ex_IL_ONLINE_TYPE, 0)
                End If
                'コネクトオンラインマスタ追加対応 ADD END

                hstInsert.Add(ex_IL_PRINT_CLAIM_SUM_LIST_DATE, DBNull.Value)
                hstInsert.Add(ex_IL_PRINT_CLAIM_DETAILS_LIST_DATE, DBNull.Value)
                ' Transmission, update and add dates all take the stamp set at the start of the
                ' method.
                hstInsert.Add(ex_IL_TRANS_DATE, updateDate)
                hstInsert.Add(ex_IL_UP_DATE, updateDate)
                hstInsert.Add(ex_IL_ADD_DATE, updateDate)

                ' The insert template comes from the invoice list SQL ID, which is shared with
                ' InsertProc_soltezo, so both methods write to the same table layout.
                engine.makeDataRowInsert(rowData, scr.getExtraValue(ex_SQL_ID_INSERT_INVOICE_LIST))
                strSQL = insCmd.makeSQLInsert(rowData, hstInsert)
                ' The same error rule as in setTransUpdate applies: a result above zero stops the
                ' loop with a message.
                If engine.executeSQL(strSQL) > 0 Then
                    MsgBox(engine.ERR_MSG, MsgBoxStyle.Exclamation, Me.Text)
                    Return False
                End If

                ' Clearing the table lets the same keys be added again for the next row.
                hstInsert.Clear()

            Next

            Return True
        Catch ex As Exception
            Throw (ex)
        Finally
        End Try
    End Function

    '================================================================================
    '　機能　：請求書Mマスタ_IF用Insert関数
    '　制作日：2017/03/01
    '================================================================================
    Private Function InsertProc_soltezo() As Boolean
        ' Fills the same invoice list insert as InsertProc, but with a reduced set of columns. GLN
        ' columns hold "0"; names, kana, claim number, start date, tax and claim type are null;
        ' and the unused header fields are null rather than empty strings.
        Dim insCmd As New clsSQLEdit
        Dim hstInsert As New IT2EXHashTable
        Dim rowData As DataRow
        Dim strSQL As String = String.Empty
        Dim curDate As String = Format(strSendDate, "yyMMddHHmmssfff")
        Dim editIndex As String = String.Empty

        Try

            updateDate = Format(strSendDate, "yyyy/MM/dd HH:mm:ss")

            For i As Integer = 0 To OutDs.Tables(0).Rows.Count - 1

                Dim orrw As DataRow = OutDs.Tables(0).Rows(i)

                'Insert実行
                editIndex = "0000" & i
                editIndex = editIndex.Substring(editIndex.Length - 5)
                editIndex = curDate & editIndex

                hstInsert.Add(ex_IL_INDEX, editIndex)
                hstInsert.Add(ex_IL_CHAIN_CD, info.CHAIN_CODE)
                hstInsert.Add(ex_IL_USER_CD, info.USER_CODE)
                ' Unlike InsertProc, the sender ID here is the user code and not the user's SBDH
                ' ID.
                hstInsert.Add(ex_IL_TRANS_ID, info.USER_CODE)
                hstInsert.Add(ex_IL_TRANS_PUBLISHER, info.USER_SBDH_ID_PUBLISHER)
                hstInsert.Add(ex_IL_RECEIVE_ID, info.CHAIN_SBDH_ID)
                hstInsert.Add(ex_IL_RECEIVE_PUBLISHER, info.CHAIN_SBDH_ID_PUBLISHER)
                hstInsert.Add(ex_IL_VERSION, info.CHAIN_SBDH_TYPE_VERSION)
                hstInsert.Add(ex_IL_INSTANCE_ID, Format(strSendDate, "yyyyMMddHHmmss"))
                hstInsert.Add(ex_IL_DOC_TYPE, "Invoice")
                hstInsert.Add(ex_IL_DATA_CREATE_DATE, Format(strSendDate, "yyyy-MM-ddTHH:mm:ss"))
                ' The test flag is written as stored in info, with no conversion of the non-test
                ' case to null.
                hstInsert.Add(ex_IL_TESTFLG, info.TEST_FLG_CLAIM)
                hstInsert.Add(ex_IL_FINL_TRANS_ID, DBNull.Value)
                hstInsert.Add(ex_IL_UNIQUE_ID, "MSG-" & Format(strSendDate, "yyyyMMddHHmmss"))
                hstInsert.Add(ex_IL_SENDER_STATION_AD, DBNull.Value)
                hstInsert.Add(ex_IL_FINAL_RECEIVER_STATION_AD, DBNull.Value)
                hstInsert.Add(ex_IL_DIRECT_RECEIVER_STATION_AD, DBNull.Value)
                hstInsert.Add(ex_IL_NUMBER_OF_TRADE, SendRecordCount)
                hstInsert.Add(ex_IL_COMMON_VERSION_ID, DBNull.Value)
                hstInsert.Add(ex_IL_MESSAGE_VERSION_ID, DBNull.Value)
                hstInsert.Add(ex_IL_NAME_SPACE, DBNull.Value)
                hstInsert.Add(ex_IL_EXTRA_VERSION_ID, DBNull.Value)

                hstInsert.Add(ex_IL_PAYER_CD, orrw(ex_IS_PAYER_CD))
                ' Only codes are copied for payer, buyer, claim and ship location. Each GLN
                ' becomes "0" and each name becomes null.
                hstInsert.Add(ex_IL_PAYER_GLN, "0")
                hstInsert.Add(ex_IL_PAYER_NAME, DBNull.Value)
                hstInsert.Add(ex_IL_PAYER_KANA, DBNull.Value)
                hstInsert.Add(ex_IL_BUYER_CD, orrw(ex_IS_BUYER_CD))
                hstInsert.Add(ex_IL_BUYER_GLN, "0")
                hstInsert.Add(ex_IL_BUYER_NAME, DBNull.Value)
                hstInsert.Add(ex_IL_BUYER_KANA, DBNull.Value)
                hstInsert.Add(ex_IL_CLAIM_NO, DBNull.Value)
                hstInsert.Add(ex_IL_CLAIM_CD, orrw(ex_IS_CLAIM_CD))
                hstInsert.Add(ex_IL_CLAIM_GLN, "0")
                hstInsert.Add(ex_IL_CLAIM_NAME, DBNull.Value)
                hstInsert.Add(ex_IL_CLAIM_KANA, DBNull.Value)
                ' No period start is computed here, so only the end date, the claim day, is
                ' stored.
                hstInsert.Add(ex_IL_START_DATE, DBNull.Value)
                hstInsert.Add(ex_IL_END_DATE, strClaimDay)
                hstInsert.Add(ex_IL_TRADE_NUMBER, orrw(ex_IS_TRADE_NUMBER))
                hstInsert.Add(ex_IL_ISSUE_CD, orrw(ex_IS_ISSUE_CD))
                hstInsert.Add(ex_IL_SEQUENTIAL, orrw(ex_IS_SEQUENTIAL))
                hstInsert.Add(ex_IL_SHIPLOC_CD, orrw(ex_IS_SHIPLOC_CD))
                hstInsert.Add(ex_IL_SHIPLOC_GLN, "0")
                hstInsert.Add(ex_IL_SHIPLOC_NAME, DBNull.Value)
                hstInsert.Add(ex_IL_SHIPLOC_KANA, DBNull.Value)
                ' Seller columns are chosen in three cases. If a seller code exists, that code is
                ' used with its kana. If there is no code but a kana exists, the user code is used
                ' as the seller code. If both are null, all four seller columns are null.
                If Not IsDBNull(orrw(ex_IS_SELLER_CD)) Then
                    hstInsert.Add(ex_IL_SELLER_CD, orrw(ex_IS_SELLER_CD))
                    hstInsert.Add(ex_IL_SELLER_GLN, "0")
                    hstInsert.Add(ex_IL_SELLER_NAME, DBNull.Value)
                    hstInsert.Add(ex_IL_SELLER_KANA, orrw(ex_IS_SELLER_KANA))
                ElseIf Not IsDBNull(orrw(ex_IS_SELLER_KANA)) Then
                    hstInsert.Add(ex_IL_SELLER_CD, info.USER_CODE)
                    hstInsert.Add(ex_IL_SELLER_GLN, "0")
                    hstInsert.Add(ex_IL_SELLER_NAME, DBNull.Value)
                    hstInsert.Add(ex_IL_SELLER_KANA, orrw(ex_IS_SELLER_KANA))
                Else
                    hstInsert.Add(ex_IL_SELLER_CD, DBNull.Value)
                    hstInsert.Add(ex_IL_SELLER_GLN, DBNull.Value)
                    hstInsert.Add(ex_IL_SELLER_NAME, DBNull.Value)
                    hstInsert.Add(ex_IL_SELLER_KANA, DBNull.Value)
                End If
                ' The major category is "0" only when a sub-major category is present; otherwise
                ' it is null, so the two columns are filled or empty together.
                If IsDBNull(orrw(ex_IS_SUB_MAJOR_CATEG)) Then
                    hstInsert.Add(ex_IL_MAJOR_CATEG, DBNull.Value)
                Else
                    hstInsert.Add(ex_IL_MAJOR_CATEG, "0")
                End If
                hstInsert.Add(ex_IL_SUB_MAJOR_CATEG, orrw(ex_IS_SUB_MAJOR_CATEG))
                hstInsert.Add(ex_IL_TRANS_OWNERSHIP_DATE, orrw(ex_IS_TRANS_OWNERSHIP_DATE))
                ' Total tax, claim type, tax type and tax rate are not copied from the source row
                ' and are stored as null.
                hstInsert.Add(ex_IL_TOTAL_TAX, DBNull.Value)
                hstInsert.Add(ex_IL_CLAIM_SIGN, orrw(ex_IS_CLAIM_SIGN))
                hstInsert.Add(ex_IL_CLAIM_PRICE, orrw(ex_IS_CLAIM_PRICE))
                hstInsert.Add(ex_IL_CLAIM_TYPE, DBNull.Value)
                hstInsert.Add(ex_IL_UNPAID_CA_TYPE, orrw(ex_IS_UNPAID_CA_TYPE))
                hstInsert.Add(ex_IL_PAY_CONTENTS, orrw(ex_IS_PAY_CONTENTS))
                hstInsert.Add(ex_IL_TAXTYPE_CD, DBNull.Value)
                hstInsert.Add(ex_IL_TAX_RATE, DBNull.Value)
                hstInsert.Add(ex_IL_EXTRA_TEXT1, DBNull.Value)
                hstInsert.Add(ex_IL_EXTRA_TEXT2, DBNull.Value)
                hstInsert.Add(ex_IL_EXTRA_TEXT3, DBNull.Value)
                hstInsert.Add(ex_IL_EXTRA_TEXT4, DBNull.Value)
                hstInsert.Add(ex_IL_EXTRA_TEXT5, DBNull.Value)
                hstInsert.Add(ex_IL_EXTRA_NUM1, DBNull.Value)
                hstInsert.Add(ex_IL_EXTRA_NUM2, DBNull.Value)
                hstInsert.Add(ex_IL_EXTRA_NUM3, DBNull.Value)
                hstInsert.Add(ex_IL_EXTRA_NUM4, DBNull.Value)
                hstInsert.Add(ex_IL_EXTRA_NUM5, DBNull.Value)
                hstInsert.Add(ex_IL_EXTRA_DATE1, DBNull.Value)
                hstInsert.Add(ex_IL_EXTRA_DATE2, DBNull.Value)

                'コネクトオンラインマスタ追加対応 ADD STA
                If orrw(ex_IS_SRC_DATA) = "9" Then
                    ' The online type rule is the same as in InsertProc: "9" gives 1, anything
                    ' else gives 0.
                    hstInsert.Add(ex_IL_ONLINE_TYPE, 1)
                Else
                    hstInsert.Add(ex_IL_ONLINE_TYPE, 0)
                End If
                'コネクトオンラインマスタ追加対応 ADD END

                hstInsert.Add(ex_IL_PRINT_CLAIM_SUM_LIST_DATE, DBNull.Value)
                hstInsert.Add(ex_IL_PRINT_CLAIM_DETAILS_LIST_DATE, DBNull.Value)

                hstInsert.Add(ex_IL_TRANS_DATE, updateDate)
                hstInsert.Add(ex_IL_UP_DATE, updateDate)
                hstInsert.Add(ex_IL_ADD_DATE, updateDate)

                engine.makeDataRowInsert(rowData, scr.getExtraValue(ex_SQL_ID_INSERT_INVOICE_LIST))
                strSQL = insCmd.makeSQLInsert(rowData, hstInsert)
                ' Any statement result above zero shows the engine message and returns False. Rows
                ' inserted earlier in this call stay in place.
                If engine.executeSQL(strSQL) > 0 Then
                    MsgBox(engine.ERR_MSG, MsgBoxStyle.Exclamation, Me.Text)
                    Return False
                End If

                hstInsert.Clear()

            Next

            Return True
        Catch ex As Exception
            Throw (ex)
        Finally
        End Try
    End Function


#End Region

#Region "請求情報更新処理"


#End Region

End Class
