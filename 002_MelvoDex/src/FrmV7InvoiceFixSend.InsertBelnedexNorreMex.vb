' Builds and inserts invoice-list records, one for each row of the first table in OutDs, in two
' variants with different field rules: InsertProc_Belnedex and InsertProc_NorreMex. Each method
' formats strSendDate into an index prefix and into the shared updateDate field. For every source
' row it then fills an IT2EXHashTable with column values taken from the row, from info, or from
' fixed literals and DBNull. That hash and a row layout from the engine become an INSERT statement
' through clsSQLEdit, which runs at once, so each record is written before the next row is read.
' OutDs, info, strSendDate and the claim date fields must be set before either method is called.
Option Explicit On

Imports IT2DBEngine

Partial Public Class FrmV7InvoiceFixSend

    Inherits Form

#Region " Windows フォーム デザイナで生成されたコード "
#End Region

#Region "ローカル定数定義"
#End Region
#Region "ローカル変数定義"

    '代理補完データセット

    'データオブジェクト

    'マスタ更新共通項目

    '送信レコード件数

    ' <summary>
    ' 得意先マスタ項目定義
    ' </summary>
    ' <remarks></remarks>


    '請求書（レシート単位）送信用データセット項目

#End Region

#Region "送信データセット作成処理"
    ''' <summary>
    ''' 関連テーブルに登録するデータセットを作成する
    ''' </summary>
    ''' <returns>TRUE:作成成功 FALSE:作成失敗</returns>
    ''' <remarks></remarks>
    Private Function InsertProc_Belnedex() As Boolean

        ' Holds the row layout that engine.makeDataRowInsert fills for each record;
        ' sqlEdit.makeSQLInsert uses it together with the value hash to build the statement.
        Dim insertRow As DataRow = Nothing
        Try
            ' One SQL builder and one value hash serve the whole loop; the hash is cleared after
            ' each insert rather than recreated.
            Dim sqlEdit As New clsSQLEdit
            ' Maps column keys (the ex_IL_ constants) to the values for the record being built;
            ' one entry is added per column on every pass.
            Dim extHash As New IT2CommonLib.IT2EXHashTable
            Dim strSQL As String = String.Empty
            ' Receives the 20-character record index built on each pass: the 15-character
            ' timestamp prefix plus a 5-digit row sequence.
            Dim strID As String = String.Empty

            ' 処理日時取得
            Dim datNow As String = Format(strSendDate, "yyMMddHHmmssfff")
            '登録用日付型
            updateDate = Format(strSendDate, "yyyy/MM/dd HH:mm:ss")

            ' Runs once per row of the first table; an empty table inserts nothing and the method
            ' returns True.
            For i As Integer = 0 To OutDs.Tables(0).Rows.Count - 1
                Dim row As DataRow = OutDs.Tables(0).Rows(i)
                ' インデックスの設定:日時(yyMMddHHmmssfff)+連番(00000～)
                strID = "0000" & i
                ' Keeps the last five characters of the zero-padded counter, so i = 7 gives
                ' "00007" and i = 123 gives "0000123", trimmed to "00123".
                strID = strID.Substring(strID.Length - 5)
                ' The same datNow prefix serves every row of this run; the sequence suffix is what
                ' makes each index distinct within it.
                strID = datNow + strID

                ' Every value in this record is fixed here, before any SQL is built, because
                ' makeSQLInsert reads the whole hash in one call.
                extHash.Add(ex_IL_INDEX, strID)
                ' チェーンコード
                extHash.Add(ex_IL_CHAIN_CD, info.CHAIN_CODE)
                ' ユーザーコード
                extHash.Add(ex_IL_USER_CD, info.USER_CODE)
                ' 送信元ID
                extHash.Add(ex_IL_TRANS_ID, (info.USER_SBDH_ID.Substring(0, 6) & "00"))
                ' 送信元IDパブリッシャ
                extHash.Add(ex_IL_TRANS_PUBLISHER, info.USER_SBDH_ID_PUBLISHER)
                ' 送信先ID
                extHash.Add(ex_IL_RECEIVE_ID, info.CHAIN_SBDH_ID)
                ' 送信先IDパブリッシャ
                extHash.Add(ex_IL_RECEIVE_PUBLISHER, info.CHAIN_SBDH_ID_PUBLISHER)
                ' バージョン
                extHash.Add(ex_IL_VERSION, info.CHAIN_SBDH_TYPE_VERSION)
                ' インスタンス識別子
                extHash.Add(ex_IL_INSTANCE_ID, Format(strSendDate, "yyyyMMddHHmmssfff"))
                ' ドキュメントタイプ
                extHash.Add(ex_IL_DOC_TYPE, "Invoice")
                ' データ作成日時
                extHash.Add(ex_IL_DATA_CREATE_DATE, Format(strSendDate, "yyyy-MM-ddTHH:mm:ss"))
                ' テストフラグ
                If info.TEST_FLG_CLAIM = 1 Then
                    ' Only a TEST_FLG_CLAIM of exactly 1 is stored as the string "1"; any other
                    ' value leaves the column DBNull.
                    extHash.Add(ex_IL_TESTFLG, "1")
                Else
                    ' The non-test case is stored as DBNull rather than "0".
                    extHash.Add(ex_IL_TESTFLG, DBNull.Value)
                End If
                ' 最終送信先ID
                extHash.Add(ex_IL_FINL_TRANS_ID, DBNull.Value)
                ' ユニークID
                extHash.Add(ex_IL_UNIQUE_ID, "MSG-" & Format(strSendDate, "yyyyMMddHHmmssfff"))
                ' 拡張ヘッダ-送信者
                extHash.Add(ex_IL_SENDER_STATION_AD, DBNull.Value)
                ' 拡張ヘッダ-最終受信者
                extHash.Add(ex_IL_FINAL_RECEIVER_STATION_AD, DBNull.Value)
                ' 拡張ヘッダ-直接受信者
                extHash.Add(ex_IL_DIRECT_RECEIVER_STATION_AD, DBNull.Value)
                ' 送信総数
                extHash.Add(ex_IL_NUMBER_OF_TRADE, DBNull.Value)
                ' 共通メッセージバージョン
                extHash.Add(ex_IL_COMMON_VERSION_ID, DBNull.Value)
                ' メッセージバージョン
                extHash.Add(ex_IL_MESSAGE_VERSION_ID, DBNull.Value)
                ' 名前空間
                extHash.Add(ex_IL_NAME_SPACE, DBNull.Value)
                ' バージョン
                extHash.Add(ex_IL_EXTRA_VERSION_ID, DBNull.Value)
                ' 支払先コード
                extHash.Add(ex_IL_PAYER_CD, row.Item(ex_IS_PAYER_CD))
                ' 支払先GLN
                extHash.Add(ex_IL_PAYER_GLN, "0")
                ' 支払先名称
                extHash.Add(ex_IL_PAYER_NAME, DBNull.Value)
                ' 支払先カナ名称
                extHash.Add(ex_IL_PAYER_KANA, DBNull.Value)
                ' 得意先コード（CT）
                extHash.Add(ex_IL_BUYER_CD, "3006")
                ' 得意先GLN
                extHash.Add(ex_IL_BUYER_GLN, "0")
                ' 得意先名（全銀名）
                extHash.Add(ex_IL_BUYER_NAME, row.Item(ex_IS_BUYER_NAME))
                ' 得意先名カナ名称（全銀名カナ）
                extHash.Add(ex_IL_BUYER_KANA, row.Item(ex_IS_BUYER_KANA))
                ' 請求書№
                extHash.Add(ex_IL_CLAIM_NO, row.Item(ex_IS_CLAIM_NO))
                ' 請求先コード
                extHash.Add(ex_IL_CLAIM_CD, info.USER_CODE)
                ' 請求先GLN
                extHash.Add(ex_IL_CLAIM_GLN, "0")
                ' 請求先名称
                extHash.Add(ex_IL_CLAIM_NAME, info.USER_NAME)
                ' 請求先名称カナ
                extHash.Add(ex_IL_CLAIM_KANA, info.USER_NAME_KANA)
                ' 開始日
                extHash.Add(ex_IL_START_DATE, strTargetStartDate)
                ' 終了日
                extHash.Add(ex_IL_END_DATE, strClaimDay)
                ' 請求書伝票番号（レシート番号）
                extHash.Add(ex_IL_TRADE_NUMBER, row.Item(ex_IS_TRADE_NUMBER))
                ' 発行区分
                extHash.Add(ex_IL_ISSUE_CD, DBNull.Value)
                ' 請求書枝番
                extHash.Add(ex_IL_SEQUENTIAL, row.Item(ex_IS_SEQUENTIAL))
                ' 納品場所コード
                extHash.Add(ex_IL_SHIPLOC_CD, row.Item(ex_IS_SHIPLOC_CD))
                ' 納品場所GLN
                extHash.Add(ex_IL_SHIPLOC_GLN, "0")
                ' 納品場所名
                extHash.Add(ex_IL_SHIPLOC_NAME, DBNull.Value)
                ' 納品場所名カナ
                extHash.Add(ex_IL_SHIPLOC_KANA, DBNull.Value)
                '店番＋売変の数字部分が格納されている項目が空でない（数字が入っていた）場合
                If Not (IsDBNull(row.Item(ex_IS_SELLER_CD))) Then
                    ' 納品先コード
                    extHash.Add(ex_IL_SELLER_CD, row.Item(ex_IS_SELLER_CD))
                    ' 納品先GLN
                    extHash.Add(ex_IL_SELLER_GLN, "0")
                    ' 納品先名
                    extHash.Add(ex_IL_SELLER_NAME, row.Item(ex_IS_SELLER_NAME))
                    ' 納品先名カナ
                    extHash.Add(ex_IL_SELLER_KANA, row.Item(ex_IS_SELLER_KANA))
                ElseIf Not (IsDBNull(row.Item(ex_IS_SELLER_KANA))) Then
                    ' 納品先コード
                    extHash.Add(ex_IL_SELLER_CD, info.USER_CODE)
                    ' 納品先GLN
                    extHash.Add(ex_IL_SELLER_GLN, "0")
                    ' 納品先名
                    extHash.Add(ex_IL_SELLER_NAME, row.Item(ex_IS_SELLER_NAME))
                    ' 納品先名カナ
                    extHash.Add(ex_IL_SELLER_KANA, row.Item(ex_IS_SELLER_KANA))
                Else
                    ' 納品先コード
                    extHash.Add(ex_IL_SELLER_CD, DBNull.Value)
                    ' 納品先GLN
                    extHash.Add(ex_IL_SELLER_GLN, DBNull.Value)
                    ' 納品先名
                    extHash.Add(ex_IL_SELLER_NAME, DBNull.Value)
                    ' 納品先名カナ
                    extHash.Add(ex_IL_SELLER_KANA, DBNull.Value)
                End If
                ' 取引区分(大)
                extHash.Add(ex_IL_MAJOR_CATEG, DBNull.Value)
                ' 取引区分(微)
                extHash.Add(ex_IL_SUB_MAJOR_CATEG, DBNull.Value)
                ' 伝票日付
                extHash.Add(ex_IL_TRANS_OWNERSHIP_DATE, row.Item(ex_IS_TRANS_OWNERSHIP_DATE))
                ' 内消費税額
                extHash.Add(ex_IL_TOTAL_TAX, DBNull.Value)
                ' 請求金額符号
                extHash.Add(ex_IL_CLAIM_SIGN, row.Item(ex_IS_CLAIM_SIGN))
                ' 請求金額
                extHash.Add(ex_IL_CLAIM_PRICE, row.Item(ex_IS_CLAIM_PRICE))
                ' 請求金額区分
                extHash.Add(ex_IL_CLAIM_TYPE, row.Item(ex_IS_CLAIM_TYPE))
                ' 未収金区分
                extHash.Add(ex_IL_UNPAID_CA_TYPE, DBNull.Value)
                ' 内容
                extHash.Add(ex_IL_PAY_CONTENTS, row.Item(ex_IS_PAY_CONTENTS))

                ' 課税区分
                extHash.Add(ex_IL_TAXTYPE_CD, row.Item(ex_IS_TAXTYPE_CD))

                ' 消費税率
                extHash.Add(ex_IL_TAX_RATE, row.Item(ex_IS_TAX_RATE))
                ' 任意項目_テキスト1
                extHash.Add(ex_IL_EXTRA_TEXT1, DBNull.Value)
                ' 任意項目_テキスト2
                extHash.Add(ex_IL_EXTRA_TEXT2, DBNull.Value)
                ' 任意項目_テキスト3
                extHash.Add(ex_IL_EXTRA_TEXT3, DBNull.Value)
                ' 任意項目_テキスト4
                extHash.Add(ex_IL_EXTRA_TEXT4, DBNull.Value)
                ' 任意項目_テキスト5
                extHash.Add(ex_IL_EXTRA_TEXT5, DBNull.Value)
                ' 任意項目_数字1
                extHash.Add(ex_IL_EXTRA_NUM1, DBNull.Value)
                ' 任意項目_数字2
                extHash.Add(ex_IL_EXTRA_NUM2, DBNull.Value)
                ' 任意項目_数字3
                extHash.Add(ex_IL_EXTRA_NUM3, DBNull.Value)
                ' 任意項目_数字4
                extHash.Add(ex_IL_EXTRA_NUM4, DBNull.Value)
                ' 任意項目_数字5
                extHash.Add(ex_IL_EXTRA_NUM5, DBNull.Value)
                ' 任意項目_日付1
                extHash.Add(ex_IL_EXTRA_DATE1, DBNull.Value)
                ' 任意項目_日付2
                extHash.Add(ex_IL_EXTRA_DATE2, DBNull.Value)
                ' オンライン請求種別
                If row.Item(ex_IS_SRC_DATA) = "9" Then
                    ' A source-data value of "9" gives online type 1; every other value, including
                    ' other digits, gives 0.
                    extHash.Add(ex_IL_ONLINE_TYPE, 1)
                Else
                    ' Stored as an Integer, not as a string as the other flags in this record are.
                    extHash.Add(ex_IL_ONLINE_TYPE, 0)
                End If
                ' 請求明細書発行日時
                extHash.Add(ex_IL_PRINT_CLAIM_SUM_LIST_DATE, DBNull.Value)
                ' 請求書発行日時
                extHash.Add(ex_IL_PRINT_CLAIM_DETAILS_LIST_DATE, DBNull.Value)
                ' 処理日付
                extHash.Add(ex_IL_TRANS_DATE, updateDate)
                ' 更新日時
                extHash.Add(ex_IL_UP_DATE, updateDate)
                ' 追加日時
                extHash.Add(ex_IL_ADD_DATE, updateDate)

                ' Clears only the local reference; the row in OutDs stays as it was, and its
                ' values have already been copied into extHash.
                row = Nothing
                '※SQLを実行せず、SQLを作成する
                engine.makeDataRowInsert(insertRow, scr.getExtraValue(ex_SQL_ID_INSERT_INVOICE_LIST))
                ' The INSERT statement is built from the layout row plus the hash filled above; it
                ' is executed on the next line.
                strSQL = sqlEdit.makeSQLInsert(insertRow, extHash)

                ' A result above zero is treated as failure. The engine's error text is shown and
                ' the method returns False, so the remaining rows are not processed. Records
                ' inserted in earlier passes are not undone in this method.
                If engine.executeSQL(strSQL) > 0 Then
                    MsgBox(engine.ERR_MSG, MsgBoxStyle.Exclamation, Me.Text)
                    Return False
                End If
                ' Empties the hash so the next row starts with no entries; without this, keys from
                ' the previous record would still be present when the next round of Add calls
                ' begins.
                extHash.Clear()

            Next

            ' Reached only when every row has been inserted without a non-zero result from
            ' executeSQL.
            Return True
        Catch ex As Exception
            ' Any exception, such as a failed Substring on a short USER_SBDH_ID, goes on to the
            ' caller instead of becoming a False result.
            Throw ex
        End Try
    End Function
#End Region

#Region " 関連テーブルに登録するデータセットを作成する"
    ''' <summary>
    ''' 関連テーブルに登録するデータセットを作成する
    ''' </summary>
    ''' <returns>TRUE:作成成功 FALSE:作成失敗</returns>
    ''' <remarks></remarks>
    Private Function InsertProc_NorreMex() As Boolean

        ' Same role as in InsertProc_Belnedex: the layout row that the engine fills for each
        ' insert.
        Dim insertRow As DataRow = Nothing
        ' Follows the same build–insert–clear cycle as InsertProc_Belnedex. The differences are a
        ' shared unique string, values from the row for buyer, claim, issue and category codes,
        ' and nulls for the tax fields.
        Try
            Dim sqlEdit As New clsSQLEdit
            Dim extHash As New IT2CommonLib.IT2EXHashTable
            Dim strSQL As String = String.Empty
            Dim strID As String = String.Empty
            ' Built once before the loop, so every record in this run carries the same instance ID
            ' and unique ID.
            Dim strUnique As String = String.Empty

            ' 処理日時取得
            Dim datNow As String = Format(strSendDate, "yyMMddHHmmssfff")
            '登録用日付型
            updateDate = Format(strSendDate, "yyyy/MM/dd HH:mm:ss")

            'DLT-ID＋"-"＋送信元ID＋"-"＋日時(yyyyMMddHHmmssf)
            strUnique = info.CHAIN_SBDH_ID & "-"
            ' Uses the full USER_SBDH_ID, where InsertProc_Belnedex keeps only its first six
            ' characters and adds "00".
            strUnique = strUnique & info.USER_SBDH_ID & "-"
            ' The timestamp here keeps one fractional-second digit (yyyyMMddHHmmssf), unlike the
            ' three digits used for the index prefix.
            strUnique = strUnique + Format(strSendDate, "yyyyMMddHHmmssf")

            ' An empty first table means no inserts and a True result.
            For i As Integer = 0 To OutDs.Tables(0).Rows.Count - 1
                ' Every column value below for this record is read from this row, from info, or
                ' from fixed literals.
                Dim row As DataRow = OutDs.Tables(0).Rows(i)
                ' インデックスの設定:日時(yyMMddHHmmssfff)+連番(00000～)
                strID = "0000" & i
                ' The same five-digit padding as in InsertProc_Belnedex; i = 42 gives "000042",
                ' trimmed to "00042".
                strID = strID.Substring(strID.Length - 5)
                ' Gives a 20-character index: a 15-character timestamp plus the 5-digit sequence.
                strID = datNow + strID

                ' The transmission ID in this record is info.USER_CODE, not an SBDH ID. TESTFLG
                ' stores TEST_FLG_CLAIM as it stands, without mapping it to "1" or DBNull.
                extHash.Add(ex_IL_INDEX, strID)
                ' チェーンコード
                extHash.Add(ex_IL_CHAIN_CD, info.CHAIN_CODE)
                ' ユーザーコード
                extHash.Add(ex_IL_USER_CD, info.USER_CODE)
                ' 送信元ID
                extHash.Add(ex_IL_TRANS_ID, info.USER_CODE)
                ' 送信元IDパブリッシャ
                extHash.Add(ex_IL_TRANS_PUBLISHER, info.USER_SBDH_ID_PUBLISHER)
                ' 送信先ID
                extHash.Add(ex_IL_RECEIVE_ID, info.CHAIN_SBDH_ID)
                ' 送信先IDパブリッシャ
                extHash.Add(ex_IL_RECEIVE_PUBLISHER, info.CHAIN_SBDH_ID_PUBLISHER)
                ' バージョン
                extHash.Add(ex_IL_VERSION, info.CHAIN_SBDH_TYPE_VERSION)
                ' インスタンス識別子
                extHash.Add(ex_IL_INSTANCE_ID, strUnique)
                ' ドキュメントタイプ
                extHash.Add(ex_IL_DOC_TYPE, "Invoice")
                ' データ作成日時
                extHash.Add(ex_IL_DATA_CREATE_DATE, Format(strSendDate, "yyyy-MM-ddTHH:mm:ss"))
                ' テストフラグ
                extHash.Add(ex_IL_TESTFLG, info.TEST_FLG_CLAIM)
                ' 最終送信先ID
                extHash.Add(ex_IL_FINL_TRANS_ID, DBNull.Value)
                ' ユニークID
                extHash.Add(ex_IL_UNIQUE_ID, "MSG-" & strUnique)
                ' 拡張ヘッダ-送信者
                extHash.Add(ex_IL_SENDER_STATION_AD, DBNull.Value)
                ' 拡張ヘッダ-最終受信者
                extHash.Add(ex_IL_FINAL_RECEIVER_STATION_AD, DBNull.Value)
                ' 拡張ヘッダ-直接受信者
                extHash.Add(ex_IL_DIRECT_RECEIVER_STATION_AD, DBNull.Value)
                ' 送信総数
                extHash.Add(ex_IL_NUMBER_OF_TRADE, SendRecordCount)
                ' 共通メッセージバージョン
                extHash.Add(ex_IL_COMMON_VERSION_ID, DBNull.Value)
                ' メッセージバージョン
                extHash.Add(ex_IL_MESSAGE_VERSION_ID, DBNull.Value)
                ' 名前空間
                extHash.Add(ex_IL_NAME_SPACE, DBNull.Value)
                ' バージョン
                extHash.Add(ex_IL_EXTRA_VERSION_ID, DBNull.Value)
                ' 支払先コード
                extHash.Add(ex_IL_PAYER_CD, row.Item(ex_IS_PAYER_CD))
                ' 支払先GLN
                extHash.Add(ex_IL_PAYER_GLN, "0")
                ' 支払先名称
                extHash.Add(ex_IL_PAYER_NAME, DBNull.Value)
                ' 支払先カナ名称
                extHash.Add(ex_IL_PAYER_KANA, DBNull.Value)
                ' 得意先コード（CT）
                extHash.Add(ex_IL_BUYER_CD, row.Item(ex_IS_BUYER_CD))
                ' 得意先GLN
                extHash.Add(ex_IL_BUYER_GLN, "0")
                ' 得意先名（全銀名）
                extHash.Add(ex_IL_BUYER_NAME, DBNull.Value)
                ' 得意先名カナ名称（全銀名カナ）
                extHash.Add(ex_IL_BUYER_KANA, DBNull.Value)
                ' 請求書№
                extHash.Add(ex_IL_CLAIM_NO, DBNull.Value)
                ' 請求先コード
                extHash.Add(ex_IL_CLAIM_CD, row.Item(ex_IS_CLAIM_CD))
                ' 請求先GLN
                extHash.Add(ex_IL_CLAIM_GLN, "0")
                ' 請求先名称
                extHash.Add(ex_IL_CLAIM_NAME, DBNull.Value)
                ' 請求先名称カナ
                extHash.Add(ex_IL_CLAIM_KANA, DBNull.Value)
                ' 開始日
                extHash.Add(ex_IL_START_DATE, DBNull.Value)
                ' 終了日
                extHash.Add(ex_IL_END_DATE, strClaimDay)
                ' 請求書伝票番号（レシート番号）
                extHash.Add(ex_IL_TRADE_NUMBER, row.Item(ex_IS_TRADE_NUMBER))
                ' 発行区分
                extHash.Add(ex_IL_ISSUE_CD, row.Item(ex_IS_ISSUE_CD))
                ' 請求書枝番
                extHash.Add(ex_IL_SEQUENTIAL, row.Item(ex_IS_SEQUENTIAL))
                ' 納品場所コード
                extHash.Add(ex_IL_SHIPLOC_CD, row.Item(ex_IS_SHIPLOC_CD))
                ' 納品場所GLN
                extHash.Add(ex_IL_SHIPLOC_GLN, "0")
                ' 納品場所名
                extHash.Add(ex_IL_SHIPLOC_NAME, DBNull.Value)
                ' 納品場所名カナ
                extHash.Add(ex_IL_SHIPLOC_KANA, DBNull.Value)

                ' Only two cases here. When the seller code is present, the code is copied and the
                ' GLN is set to "0", but names stay DBNull. When it is absent, all four seller
                ' columns are DBNull; there is no fallback to the user code on the kana column.
                If Not (IsDBNull(row.Item(ex_IS_SELLER_CD))) Then
                    ' 納品先コード
                    extHash.Add(ex_IL_SELLER_CD, row.Item(ex_IS_SELLER_CD))
                    ' 納品先GLN
                    extHash.Add(ex_IL_SELLER_GLN, "0")
                    ' 納品先名
                    extHash.Add(ex_IL_SELLER_NAME, DBNull.Value)
                    ' 納品先名カナ
                    extHash.Add(ex_IL_SELLER_KANA, DBNull.Value)
                Else
                    ' 納品先コード
                    extHash.Add(ex_IL_SELLER_CD, DBNull.Value)
                    ' 納品先GLN
                    extHash.Add(ex_IL_SELLER_GLN, DBNull.Value)
                    ' 納品先名
                    extHash.Add(ex_IL_SELLER_NAME, DBNull.Value)
                    ' 納品先名カナ
                    extHash.Add(ex_IL_SELLER_KANA, DBNull.Value)
                End If
                ' 取引区分(大)
                extHash.Add(ex_IL_MAJOR_CATEG, "0")
                ' 取引区分(微)
                extHash.Add(ex_IL_SUB_MAJOR_CATEG, row.Item(ex_IS_SUB_MAJOR_CATEG))
                ' 伝票日付
                extHash.Add(ex_IL_TRANS_OWNERSHIP_DATE, row.Item(ex_IS_TRANS_OWNERSHIP_DATE))
                ' 内消費税額
                extHash.Add(ex_IL_TOTAL_TAX, DBNull.Value)
                ' 請求金額符号
                extHash.Add(ex_IL_CLAIM_SIGN, row.Item(ex_IS_CLAIM_SIGN))
                ' 請求金額
                extHash.Add(ex_IL_CLAIM_PRICE, row.Item(ex_IS_CLAIM_PRICE))
                ' 請求金額区分
                extHash.Add(ex_IL_CLAIM_TYPE, DBNull.Value)
                ' 未収金区分
                extHash.Add(ex_IL_UNPAID_CA_TYPE, row.Item(ex_IS_UNPAID_CA_TYPE))
                ' 内容
                extHash.Add(ex_IL_PAY_CONTENTS, row.Item(ex_IS_PAY_CONTENTS))

                ' 課税区分
                extHash.Add(ex_IL_TAXTYPE_CD, DBNull.Value)

                ' 消費税率
                extHash.Add(ex_IL_TAX_RATE, DBNull.Value)
                ' 任意項目_テキスト1
                extHash.Add(ex_IL_EXTRA_TEXT1, DBNull.Value)
                ' 任意項目_テキスト2
                extHash.Add(ex_IL_EXTRA_TEXT2, DBNull.Value)
                ' 任意項目_テキスト3
                extHash.Add(ex_IL_EXTRA_TEXT3, DBNull.Value)
                ' 任意項目_テキスト4
                extHash.Add(ex_IL_EXTRA_TEXT4, DBNull.Value)
                ' 任意項目_テキスト5
                extHash.Add(ex_IL_EXTRA_TEXT5, DBNull.Value)
                ' 任意項目_数字1
                extHash.Add(ex_IL_EXTRA_NUM1, DBNull.Value)
                ' 任意項目_数字2
                extHash.Add(ex_IL_EXTRA_NUM2, DBNull.Value)
                ' 任意項目_数字3
                extHash.Add(ex_IL_EXTRA_NUM3, DBNull.Value)
                ' 任意項目_数字4
                extHash.Add(ex_IL_EXTRA_NUM4, DBNull.Value)
                ' 任意項目_数字5
                extHash.Add(ex_IL_EXTRA_NUM5, DBNull.Value)
                ' 任意項目_日付1
                extHash.Add(ex_IL_EXTRA_DATE1, DBNull.Value)
                ' 任意項目_日付2
                extHash.Add(ex_IL_EXTRA_DATE2, DBNull.Value)
                ' オンライン請求種別
                If row.Item(ex_IS_SRC_DATA) = "9" Then
                    ' Same rule as in InsertProc_Belnedex: a source-data value of "9" gives 1, and
                    ' anything else gives 0.
                    extHash.Add(ex_IL_ONLINE_TYPE, 1)
                Else
                    ' Stored as an Integer 0 for every non-"9" source value.
                    extHash.Add(ex_IL_ONLINE_TYPE, 0)
                End If
                ' 請求明細書発行日時
                extHash.Add(ex_IL_PRINT_CLAIM_SUM_LIST_DATE, DBNull.Value)
                ' 請求書発行日時
                extHash.Add(ex_IL_PRINT_CLAIM_DETAILS_LIST_DATE, DBNull.Value)
                ' 処理日付
                extHash.Add(ex_IL_TRANS_DATE, updateDate)
                ' 更新日時
                extHash.Add(ex_IL_UP_DATE, updateDate)
                ' 追加日時
                extHash.Add(ex_IL_ADD_DATE, updateDate)

                ' Drops only the local reference; OutDs is not changed by either method.
                row = Nothing
                '※SQLを実行せず、SQLを作成する
                engine.makeDataRowInsert(insertRow, scr.getExtraValue(ex_SQL_ID_INSERT_INVOICE_LIST))
                ' Combines the same INSERT_INVOICE_LIST layout with this method's hash, so both
                ' methods write to the same target described by that SQL ID.
                strSQL = sqlEdit.makeSQLInsert(insertRow, extHash)

                ' A result above zero stops the loop with a message and False. Records already
                ' inserted in earlier passes remain.
                If engine.executeSQL(strSQL) > 0 Then
                    ' Shows the engine's last error text in a warning dialog titled with the form
                    ' caption.
                    MsgBox(engine.ERR_MSG, MsgBoxStyle.Exclamation, Me.Text)
                    Return False
                End If
                ' Must run before the next pass, which adds the same set of keys again.
                extHash.Clear()

            Next

            ' Every row of the first table has been inserted.
            Return True
        Catch ex As Exception
            ' Passes exceptions to the caller; only a non-zero executeSQL result is turned into a
            ' False return.
            Throw ex
        End Try
    End Function
#End Region

End Class
