' Turns each row of the form's first output table into an invoice-list record and inserts the
' records one at a time, in one of two layouts. Both functions read the send time, the shared info
' object and form fields such as strClaimDay. For each row they build a field-to-value table, have
' engine and sqlEdit turn it into an INSERT statement, and run it through engine. Each call
' overwrites the form field updateDate from the send time, and that value goes into the transfer,
' update and add date columns of every record. Within one call, records differ only in the index
' suffix and in the values taken from the row.
Imports IT2DBEngine
Imports IT2CommonLib
Imports System.Drawing.Printing
Imports SelsaRex
Imports GrapeCity.Win.MultiRow


Partial Public Class FrmV7InvoiceFixSend
    Inherits System.Windows.Forms.Form

#Region "変数"
#End Region

#Region "SQLキー定数"
#End Region

#Region "クラス変数"
#End Region


#Region "商品項目"

#End Region


    ''' <summary>
    ''' InvoiceListへのINSERTを行う
    ''' </summary>
    ''' <returns>True正常、False異常</returns>
    ''' <remarks>InvoiceListへのINSERT</remarks>
    Private Function InsertProc_Torleren() As Boolean
        ' Builds and inserts one invoice-list record per row of the first OutDs table, using the
        ' Torleren layout. With no rows, nothing is inserted and True is returned. On the first
        ' insert failure, a message is shown and False is returned.
        Try
            ' sqlEdit and fv live for the whole call; fv is refilled for each row and emptied
            ' after each successful insert.
            Dim sqlEdit As New clsSQLEdit                           'SQL編集クラス


            '-------- フィールドと値のコレクション ---------------
            Dim fv As New IT2EXHashTable                            'フィールドと値のコレクション

            ' row is not set here; it is handed to engine.makeDataRowInsert with the value scr
            ' returns for the invoice-list insert ID, and then passed to makeSQLInsert together
            ' with fv.
            Dim row As DataRow                                      'DataRowオブジェクト
            Dim sql As String = String.Empty                        'SQL編集用
            Dim indexCount As String = String.Empty

            '請求データ.初回データ作成日（yyMMddHHmmssfff）
            Dim claimFisrtDed As String = Format(strSendDate, "yyMMddHHmmssfff")

            ' 更新日付時刻 = 送信日時
            updateDate = Format(strSendDate, "yyyy/MM/dd HH:mm:ss")

            ' Rows are processed in table order, and the zero-based counter becomes the record's
            ' index suffix, so the first row gets suffix 00000.
            For counter As Integer = 0 To Me.OutDs.Tables(0).Rows.Count - 1

                Dim reader As DataRow = OutDs.Tables(0).Rows(counter)

                ' INDEX連番
                indexCount = "0000" & counter
                ' Padding with four zeros and keeping the last five characters gives a fixed-width
                ' suffix: counter 7 gives "00007", and counter 12 gives "000012", cut to "00012".
                ' From counter 100000 on, only the last five digits remain, so the suffix is
                ' distinct only for the first 100000 rows.
                indexCount = indexCount.Substring(indexCount.Length - 5)

                ' INDEXカラム
                indexCount = claimFisrtDed & indexCount

                ' The index is the send-time stamp in claimFisrtDed followed by the five-digit
                ' suffix, so two calls with the same strSendDate build the same sequence of
                ' indexes.
                fv.Add(ex_IL_INDEX, indexCount)
                fv.Add(ex_IL_CHAIN_CD, info.CHAIN_CODE)                                                       'チェーンコード
                fv.Add(ex_IL_USER_CD, info.USER_CODE)                                                         'ユーザーシステム
                fv.Add(ex_IL_TRANS_ID, info.USER_SBDH_ID)
                fv.Add(ex_IL_TRANS_PUBLISHER, info.USER_SBDH_ID_PUBLISHER)
                fv.Add(ex_IL_RECEIVE_ID, info.CHAIN_SBDH_ID)
                fv.Add(ex_IL_RECEIVE_PUBLISHER, info.CHAIN_SBDH_ID_PUBLISHER)
                fv.Add(ex_IL_VERSION, info.CHAIN_SBDH_TYPE_VERSION)
                ' The instance ID has second precision and is the same for every row of the call,
                ' unlike the index.
                fv.Add(ex_IL_INSTANCE_ID, Format(strSendDate, "yyyyMMddHHmmss"))
                fv.Add(ex_IL_DOC_TYPE, "Invoice")
                fv.Add(ex_IL_DATA_CREATE_DATE, Format(strSendDate, "yyyy-MM-ddTHH:mm:ss"))
                ' Only a test flag of exactly 1 writes "1"; any other value leaves the column
                ' null.
                If info.TEST_FLG_CLAIM = 1 Then                                                           '請求データ.テストフラグが1の場合
                    fv.Add(ex_IL_TESTFLG, "1")
                Else
                    fv.Add(ex_IL_TESTFLG, DBNull.Value)
                End If
                fv.Add(ex_IL_FINL_TRANS_ID, DBNull.Value)
                ' The unique ID depends only on the send time, so all rows of one call share it.
                fv.Add(ex_IL_UNIQUE_ID, "MSG-" & Format(strSendDate, "yyyyMMddHHmmss"))
                fv.Add(ex_IL_SENDER_STATION_AD, DBNull.Value)
                fv.Add(ex_IL_FINAL_RECEIVER_STATION_AD, DBNull.Value)
                fv.Add(ex_IL_DIRECT_RECEIVER_STATION_AD, DBNull.Value)
                ' Every record carries the same SendRecordCount, not a count for its own row.
                fv.Add(ex_IL_NUMBER_OF_TRADE, Me.SendRecordCount)
                fv.Add(ex_IL_COMMON_VERSION_ID, DBNull.Value)
                fv.Add(ex_IL_MESSAGE_VERSION_ID, DBNull.Value)
                fv.Add(ex_IL_NAME_SPACE, DBNull.Value)
                fv.Add(ex_IL_EXTRA_VERSION_ID, DBNull.Value)
                ' Values from the row are copied as they are, DBNull included; only the seller,
                ' tax and source columns are checked for DBNull below.
                fv.Add(ex_IL_PAYER_CD, reader(Me.ex_IS_PAYER_CD))
                ' The GLN columns get the fixed text "0" rather than a value from the row.
                fv.Add(ex_IL_PAYER_GLN, "0")
                fv.Add(ex_IL_PAYER_NAME, DBNull.Value)
                fv.Add(ex_IL_PAYER_KANA, DBNull.Value)
                fv.Add(ex_IL_BUYER_CD, reader(Me.ex_IS_BUYER_CD))
                fv.Add(ex_IL_BUYER_GLN, "0")
                fv.Add(ex_IL_BUYER_NAME, reader(Me.ex_IS_BUYER_NAME))
                fv.Add(ex_IL_BUYER_KANA, reader(Me.ex_IS_BUYER_KANA))
                ' Claim number, start date and end date come from form fields, so they are
                ' identical on every record of the call.
                fv.Add(ex_IL_CLAIM_NO, strInvoiceNo)
                fv.Add(ex_IL_CLAIM_CD, info.USER_CODE)
                fv.Add(ex_IL_CLAIM_GLN, "0")
                fv.Add(ex_IL_CLAIM_NAME, info.USER_NAME)                                                         'ユーザーマスタ.ユーザー名
                fv.Add(ex_IL_CLAIM_KANA, info.USER_NAME_KANA)                                                       'ユーザーマスタ.ユーザー名カナ
                fv.Add(ex_IL_START_DATE, Me.strTargetStartDate)
                fv.Add(ex_IL_END_DATE, Me.strClaimDay)
                fv.Add(ex_IL_TRADE_NUMBER, reader(Me.ex_IS_TRADE_NUMBER))                           'REGISTRATION.TradeNumber
                fv.Add(ex_IL_ISSUE_CD, DBNull.Value)
                fv.Add(ex_IL_SEQUENTIAL, DBNull.Value)
                fv.Add(ex_IL_SHIPLOC_CD, reader(Me.ex_IS_SHIPLOC_CD))
                fv.Add(ex_IL_SHIPLOC_GLN, "0")
                fv.Add(ex_IL_SHIPLOC_NAME, DBNull.Value)
                fv.Add(ex_IL_SHIPLOC_KANA, DBNull.Value)
                ' The four seller columns are filled together or left null together, decided by
                ' the seller code alone; when the code is present, name and kana are copied even
                ' if they are null.
                If Not IsDBNull(reader(Me.ex_IS_SELLER_CD)) Then
                    fv.Add(ex_IL_SELLER_CD, reader(Me.ex_IS_SELLER_CD))
                    fv.Add(ex_IL_SELLER_GLN, "0")
                    fv.Add(ex_IL_SELLER_NAME, reader(Me.ex_IS_SELLER_NAME))
                    fv.Add(ex_IL_SELLER_KANA, reader(Me.ex_IS_SELLER_KANA))
                Else
                    fv.Add(ex_IL_SELLER_CD, DBNull.Value)
                    fv.Add(ex_IL_SELLER_GLN, DBNull.Value)
                    fv.Add(ex_IL_SELLER_NAME, DBNull.Value)
                    fv.Add(ex_IL_SELLER_KANA, DBNull.Value)

                End If
                fv.Add(ex_IL_MAJOR_CATEG, DBNull.Value)
                fv.Add(ex_IL_SUB_MAJOR_CATEG, DBNull.Value)
                fv.Add(ex_IL_TRANS_OWNERSHIP_DATE, reader(Me.ex_IS_TRANS_OWNERSHIP_DATE))
                fv.Add(ex_IL_TOTAL_TAX, DBNull.Value)
                fv.Add(ex_IL_CLAIM_SIGN, reader(Me.ex_IS_CLAIM_SIGN))                           'REGISTRATION.ClaimSign
                fv.Add(ex_IL_CLAIM_PRICE, reader(Me.ex_IS_CLAIM_PRICE))                         'REGISTRATION.ClaimPrice
                fv.Add(ex_IL_CLAIM_TYPE, reader(Me.ex_IS_CLAIM_TYPE))                           'REGISTRATION.ClaimType
                fv.Add(ex_IL_UNPAID_CA_TYPE, reader(Me.ex_IS_UNPAID_CA_TYPE))                  'REGISTRATION.UnpaidCaType
                fv.Add(ex_IL_PAY_CONTENTS, reader(Me.ex_IS_PAY_CONTENTS))
                ' Tax type and rate are resolved together. Both null stay null. A rate without a
                ' type gets type "00". A given type copies both columns as read, so a type with a
                ' null rate keeps the null rate. Example: type DBNull and rate 8 write "00" and 8.
                If IsDBNull(reader(Me.ex_IS_TAXTYPE_CD)) Then
                    If IsDBNull(reader(Me.ex_IS_TAX_RATE)) Then
                        fv.Add(ex_IL_TAXTYPE_CD, DBNull.Value)
                        fv.Add(ex_IL_TAX_RATE, DBNull.Value)       'REGISTRATION.TaxRate
                    Else
                        fv.Add(ex_IL_TAXTYPE_CD, "00")
                        fv.Add(ex_IL_TAX_RATE, reader(Me.ex_IS_TAX_RATE))         'REGISTRATION.TaxRate
                    End If
                Else
                    fv.Add(ex_IL_TAXTYPE_CD, reader(Me.ex_IS_TAXTYPE_CD))         'REGISTRATION.TaxTypeCd
                    fv.Add(ex_IL_TAX_RATE, reader(Me.ex_IS_TAX_RATE))         'REGISTRATION.TaxRate
                End If

                fv.Add(ex_IL_EXTRA_TEXT1, DBNull.Value)
                fv.Add(ex_IL_EXTRA_TEXT2, DBNull.Value)
                fv.Add(ex_IL_EXTRA_TEXT3, DBNull.Value)
                fv.Add(ex_IL_EXTRA_TEXT4, DBNull.Value)
                fv.Add(ex_IL_EXTRA_TEXT5, DBNull.Value)
                fv.Add(ex_IL_EXTRA_NUM1, DBNull.Value)
                fv.Add(ex_IL_EXTRA_NUM2, DBNull.Value)
                fv.Add(ex_IL_EXTRA_NUM3, DBNull.Value)
                fv.Add(ex_IL_EXTRA_NUM4, DBNull.Value)
                fv.Add(ex_IL_EXTRA_NUM5, DBNull.Value)
                fv.Add(ex_IL_EXTRA_DATE1, DBNull.Value)
                fv.Add(ex_IL_EXTRA_DATE2, DBNull.Value)
                ' Source data "9" marks the record as online type 1; every other value gives 0.
                If reader(Me.ex_IS_SRC_DATA) = "9" Then
                    fv.Add(ex_IL_ONLINE_TYPE, 1)
                Else
                    fv.Add(ex_IL_ONLINE_TYPE, 0)
                End If
                fv.Add(ex_IL_PRINT_CLAIM_SUM_LIST_DATE, DBNull.Value)
                fv.Add(ex_IL_PRINT_CLAIM_DETAILS_LIST_DATE, DBNull.Value)
                ' All three date columns receive updateDate, set above from the send time, so the
                ' transfer, update and add times match.
                fv.Add(ex_IL_TRANS_DATE, Me.updateDate)
                fv.Add(ex_IL_UP_DATE, Me.updateDate)                                                          '更新日時
                fv.Add(ex_IL_ADD_DATE, Me.updateDate)                                                         '追加日時

                ' Clears only the local reference once every row value has been read; the table
                ' row itself is untouched.
                reader = Nothing
                '-------- SQL（INSERT）の作成 ------------
                '２）更新するデータの設定を行う（インサート文）・・・(*2) 
                engine.makeDataRowInsert(row, scr.getExtraValue(Me.ex_SQL_ID_INSERT_INVOICE_LIST))               'INSERT文
                ' The statement is built from the prepared row and fv, so only columns already
                ' added to fv can appear in it.
                sql = sqlEdit.makeSQLInsert(row, fv)

                '３）データベースアクセスクラスのUPDATAメソッドを実行・・・(*3) 
                If engine.executeSQL(sql) > 0 Then
                    '失敗した場合               
                    'メッセージを表示
                    MsgBox(engine.ERR_MSG, MsgBoxStyle.Exclamation, Me.Text)
                    ' A positive result from executeSQL counts as failure. The loop stops here,
                    ' and rows inserted earlier in this call stay in place, since nothing here
                    ' undoes them.
                    Return False

                End If

                ' Emptying fv before the next row keeps one row's values from carrying into the
                ' next record.
                fv.Clear()

            Next

            Return True
        Catch excp As Exception
            ' Exceptions from data access or from reading row columns go to the caller without a
            ' message box and without a False result.
            Throw excp          'スローした例外をキャッチ
        End Try
    End Function

    ''' <summary>
    ''' InvoiceListへのINSERTを行う
    ''' </summary>
    ''' <returns>True正常、False異常</returns>
    ''' <remarks>InvoiceListへのINSERT</remarks>
    Private Function InsertProc_BeldaTor() As Boolean
        ' The BeldaTor layout follows the same steps as InsertProc_Torleren. It differs in
        ' transaction ID, document type, ID precision, and which name, claim, category and unpaid
        ' fields are filled or left null.
        Try
            ' Same local setup as InsertProc_Torleren: one sqlEdit and one fv, reused across all
            ' rows.
            Dim sqlEdit As New clsSQLEdit   'SQL編集クラス

            '-------- フィールドと値のコレクション ---------------
            Dim fv As New IT2EXHashTable    'フィールドと値のコレクション

            Dim row As DataRow              'DataRowオブジェクト
            Dim sql As String = String.Empty                        'SQL編集用
            Dim indexCount As String = String.Empty

            '請求データ.初回データ作成日（yyMMddHHmmssfff）
            Dim claimFisrtDed As String = Format(strSendDate, "yyMMddHHmmssfff")


            ' 更新日付時刻 = 送信日時
            updateDate = Format(strSendDate, "yyyy/MM/dd HH:mm:ss")

            For counter As Integer = 0 To Me.OutDs.Tables(0).Rows.Count - 1

                Dim reader As DataRow = OutDs.Tables(0).Rows(counter)

                ' INDEX連番
                indexCount = "0000" & counter
                ' The same five-digit suffix rule applies as in the Torleren layout.
                indexCount = indexCount.Substring(indexCount.Length - 5)

                ' INDEXカラム
                indexCount = claimFisrtDed & indexCount

                fv.Add(ex_IL_INDEX, indexCount)
                fv.Add(ex_IL_CHAIN_CD, info.CHAIN_CODE)                                                       'チェーンコード
                fv.Add(ex_IL_USER_CD, info.USER_CODE)                                                         'ユーザーシステム
                ' This layout sends the user code as the transaction ID, where the Torleren layout
                ' sends the SBDH ID.
                fv.Add(ex_IL_TRANS_ID, info.USER_CODE)
                fv.Add(ex_IL_TRANS_PUBLISHER, info.USER_SBDH_ID_PUBLISHER)
                fv.Add(ex_IL_RECEIVE_ID, info.CHAIN_SBDH_ID)
                fv.Add(ex_IL_RECEIVE_PUBLISHER, info.CHAIN_SBDH_ID_PUBLISHER)
                fv.Add(ex_IL_VERSION, info.CHAIN_SBDH_TYPE_VERSION)
                ' The instance ID here keeps milliseconds, like the index prefix, but it is still
                ' the same for every row of the call.
                fv.Add(ex_IL_INSTANCE_ID, Format(strSendDate, "yyyyMMddHHmmssfff"))
                ' Upper case here, "Invoice" in the Torleren layout.
                fv.Add(ex_IL_DOC_TYPE, "INVOICE")
                fv.Add(ex_IL_DATA_CREATE_DATE, Format(strSendDate, "yyyy-MM-ddTHH:mm:ss"))
                If info.TEST_FLG_CLAIM = 1 Then                                                           '請求データ.テストフラグが1の場合
                    fv.Add(ex_IL_TESTFLG, "1")
                Else
                    fv.Add(ex_IL_TESTFLG, DBNull.Value)
                End If
                fv.Add(ex_IL_FINL_TRANS_ID, DBNull.Value)
                ' The unique ID adds the text INVOICE and keeps milliseconds, so for the same send
                ' time it differs from the Torleren value; every row of the call shares it.
                fv.Add(ex_IL_UNIQUE_ID, "MSG-INVOICE" & Format(strSendDate, "yyyyMMddHHmmssfff"))  'INVOICE
                fv.Add(ex_IL_SENDER_STATION_AD, DBNull.Value)
                fv.Add(ex_IL_FINAL_RECEIVER_STATION_AD, DBNull.Value)
                fv.Add(ex_IL_DIRECT_RECEIVER_STATION_AD, DBNull.Value)
                ' No trade count is written in this layout; the Torleren layout writes
                ' SendRecordCount.
                fv.Add(ex_IL_NUMBER_OF_TRADE, DBNull.Value)
                fv.Add(ex_IL_COMMON_VERSION_ID, DBNull.Value)
                fv.Add(ex_IL_MESSAGE_VERSION_ID, DBNull.Value)
                fv.Add(ex_IL_NAME_SPACE, DBNull.Value)
                fv.Add(ex_IL_EXTRA_VERSION_ID, DBNull.Value)
                fv.Add(ex_IL_PAYER_CD, reader(Me.ex_IS_PAYER_CD))
                fv.Add(ex_IL_PAYER_GLN, "0")
                fv.Add(ex_IL_PAYER_NAME, DBNull.Value)
                fv.Add(ex_IL_PAYER_KANA, DBNull.Value)
                fv.Add(ex_IL_BUYER_CD, reader(Me.ex_IS_BUYER_CD))
                fv.Add(ex_IL_BUYER_GLN, "0")
                ' The buyer code comes from the row, but buyer name and kana stay null, where the
                ' Torleren layout copies them.
                fv.Add(ex_IL_BUYER_NAME, DBNull.Value)
                fv.Add(ex_IL_BUYER_KANA, DBNull.Value)
                ' Claim number and start date are null in this layout; only the end date comes
                ' from strClaimDay.
                fv.Add(ex_IL_CLAIM_NO, DBNull.Value)
                fv.Add(ex_IL_CLAIM_CD, info.USER_CODE)
                fv.Add(ex_IL_CLAIM_GLN, "0")
                fv.Add(ex_IL_CLAIM_NAME, DBNull.Value)
                fv.Add(ex_IL_CLAIM_KANA, DBNull.Value)
                fv.Add(ex_IL_START_DATE, DBNull.Value)
                fv.Add(ex_IL_END_DATE, Me.strClaimDay)
                fv.Add(ex_IL_TRADE_NUMBER, reader(Me.ex_IS_TRADE_NUMBER))                                             'REGISTRATION.TradeNumber
                fv.Add(ex_IL_ISSUE_CD, DBNull.Value)
                fv.Add(ex_IL_SEQUENTIAL, DBNull.Value)
                fv.Add(ex_IL_SHIPLOC_CD, reader(Me.ex_IS_SHIPLOC_CD))
                fv.Add(ex_IL_SHIPLOC_GLN, "0")
                fv.Add(ex_IL_SHIPLOC_NAME, DBNull.Value)
                fv.Add(ex_IL_SHIPLOC_KANA, DBNull.Value)
                ' Seller code and GLN follow the same present-or-null rule as the Torleren layout,
                ' but name and kana stay null even when a seller code exists.
                If Not IsDBNull(reader(Me.ex_IS_SELLER_CD)) Then
                    fv.Add(ex_IL_SELLER_CD, reader(Me.ex_IS_SELLER_CD))
                    fv.Add(ex_IL_SELLER_GLN, "0")
                    fv.Add(ex_IL_SELLER_NAME, DBNull.Value)
                    fv.Add(ex_IL_SELLER_KANA, DBNull.Value)
                Else
                    fv.Add(ex_IL_SELLER_CD, DBNull.Value)
                    fv.Add(ex_IL_SELLER_GLN, DBNull.Value)
                    fv.Add(ex_IL_SELLER_NAME, DBNull.Value)
                    fv.Add(ex_IL_SELLER_KANA, DBNull.Value)

                End If
                ' The major category comes from the row and the sub category is fixed at "0". The
                ' Torleren layout leaves both null.
                fv.Add(ex_IL_MAJOR_CATEG, reader(Me.ex_IS_MAJOR_CATEG))
                fv.Add(ex_IL_SUB_MAJOR_CATEG, "0")
                fv.Add(ex_IL_TRANS_OWNERSHIP_DATE, reader(Me.ex_IS_TRANS_OWNERSHIP_DATE))
                fv.Add(ex_IL_TOTAL_TAX, DBNull.Value)
                fv.Add(ex_IL_CLAIM_SIGN, reader(Me.ex_IS_CLAIM_SIGN))                           'REGISTRATION.ClaimSign
                fv.Add(ex_IL_CLAIM_PRICE, reader(Me.ex_IS_CLAIM_PRICE))                         'REGISTRATION.ClaimPrice
                fv.Add(ex_IL_CLAIM_TYPE, reader(Me.ex_IS_CLAIM_TYPE))                           'REGISTRATION.ClaimType
                ' The unpaid type is not read from the row in this layout and is always null.
                fv.Add(ex_IL_UNPAID_CA_TYPE, DBNull.Value)
                fv.Add(ex_IL_PAY_CONTENTS, reader(Me.ex_IS_PAY_CONTENTS))
                ' Same tax rule as the Torleren layout: a rate with no type gets type "00", and
                ' two nulls stay null.
                If IsDBNull(reader(Me.ex_IS_TAXTYPE_CD)) Then
                    If IsDBNull(reader(Me.ex_IS_TAX_RATE)) Then
                        fv.Add(ex_IL_TAXTYPE_CD, DBNull.Value)
                        fv.Add(ex_IL_TAX_RATE, DBNull.Value)       'REGISTRATION.TaxRate
                    Else
                        fv.Add(ex_IL_TAXTYPE_CD, "00")
                        fv.Add(ex_IL_TAX_RATE, reader(Me.ex_IS_TAX_RATE))         'REGISTRATION.TaxRate
                    End If
                Else
                    fv.Add(ex_IL_TAXTYPE_CD, reader(Me.ex_IS_TAXTYPE_CD))         'REGISTRATION.TaxTypeCd
                    fv.Add(ex_IL_TAX_RATE, reader(Me.ex_IS_TAX_RATE))         'REGISTRATION.TaxRate
                End If

                fv.Add(ex_IL_EXTRA_TEXT1, DBNull.Value)
                fv.Add(ex_IL_EXTRA_TEXT2, DBNull.Value)
                fv.Add(ex_IL_EXTRA_TEXT3, DBNull.Value)
                fv.Add(ex_IL_EXTRA_TEXT4, DBNull.Value)
                fv.Add(ex_IL_EXTRA_TEXT5, DBNull.Value)
                fv.Add(ex_IL_EXTRA_NUM1, DBNull.Value)
                fv.Add(ex_IL_EXTRA_NUM2, DBNull.Value)
                fv.Add(ex_IL_EXTRA_NUM3, DBNull.Value)
                fv.Add(ex_IL_EXTRA_NUM4, DBNull.Value)
                fv.Add(ex_IL_EXTRA_NUM5, DBNull.Value)
                fv.Add(ex_IL_EXTRA_DATE1, DBNull.Value)
                fv.Add(ex_IL_EXTRA_DATE2, DBNull.Value)
                ' Source data "9" gives online type 1 here too; anything else gives 0.
                If reader(Me.ex_IS_SRC_DATA) = "9" Then
                    fv.Add(ex_IL_ONLINE_TYPE, 1)
                Else
                    fv.Add(ex_IL_ONLINE_TYPE, 0)
                End If
                fv.Add(ex_IL_PRINT_CLAIM_SUM_LIST_DATE, DBNull.Value)
                fv.Add(ex_IL_PRINT_CLAIM_DETAILS_LIST_DATE, DBNull.Value)
                ' updateDate was reset at the top of this call, so these dates follow this call's
                ' send time.
                fv.Add(ex_IL_TRANS_DATE, Me.updateDate)
                fv.Add(ex_IL_UP_DATE, Me.updateDate)                                                          '更新日時
                fv.Add(ex_IL_ADD_DATE, Me.updateDate)                                                         '追加日時

                reader = Nothing
                '-------- SQL（INSERT）の作成 ------------
                '２）更新するデータの設定を行う（インサート文）・・・(*2) 
                engine.makeDataRowInsert(row, scr.getExtraValue(Me.ex_SQL_ID_INSERT_INVOICE_LIST))               'INSERT文
                ' As in the Torleren layout, the statement can only contain columns already placed
                ' in fv.
                sql = sqlEdit.makeSQLInsert(row, fv)

                '３）データベースアクセスクラスのUPDATAメソッドを実行・・・(*3) 
                If engine.executeSQL(sql) > 0 Then
                    '失敗した場合               
                    'メッセージを表示
                    MsgBox(engine.ERR_MSG, MsgBoxStyle.Exclamation, Me.Text)
                    ' Stops at the first failing insert after showing engine.ERR_MSG; earlier
                    ' inserts of this call remain.
                    Return False
                End If

                ' fv is emptied only after a successful insert, ready for the next row.
                fv.Clear()

            Next

            ' True means every row was inserted, or the table had no rows.
            Return True
        Catch excp As Exception
            ' Exceptions propagate to the caller here as well, with no message box.
            Throw excp          'スローした例外をキャッチ
        End Try
    End Function


End Class
