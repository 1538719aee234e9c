' Builds Shift_JIS invoice CSV files from the first table of a DataSet, in two layouts written by
' OutputDS2CSV_Invoice_for_Belnedex and OutputDS2CSV_Invoice_NorreMex. Both routines first
' overwrite the ex_IS_SEQUENTIAL column of every row with a capped running number. They then write
' one H header line from the form's info settings and strSendDate, followed by A, B and C lines.
' An A line opens each new payer group and a B line each new claim group, and every row then
' yields exactly one C line. Grouping compares each row's key only with the previous row's key, so
' the row order decides where groups break.
Imports System.IO
Imports System.Text
Imports IT2CommonLib

Partial Public Class FrmV7InvoiceFixSend
    Inherits System.Windows.Forms.Form

    '請求対象開始日
#Region " For CSV V7(6桁CD Version) "
    'もしよんくタスク追加
#End Region

#Region "Invoice StoragePath for belnedex"

    ''' <summary>
    ''' Invoice用　出力処理
    ''' </summary>
    ''' <param name="outDs"></param>
    ''' <param name="strCSVFilePath"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function OutputDS2CSV_Invoice_for_Belnedex(ByRef outDs As DataSet _
             , ByVal strCSVFilePath As String) As Boolean

        ' Declared outside Try so that Finally can close the writer on the normal return, on the
        ' early False return and when an exception propagates.
        Dim sw As StreamWriter = Nothing
        Try
            ' With no DataSet nothing is opened or written. A DataSet without tables fails later
            ' at Tables(0) with an exception instead.
            If outDs Is Nothing Then Return False

            Dim ary() As DataRow

            ' Each pair holds the current row's grouping key and the key last seen. Comparing them
            ' is how A and B lines are emitted only at group boundaries.
            Dim strStaticKeyInfo As String = String.Empty
            Dim strKeepKeyInfo As String = String.Empty
            Dim strTradeStaticKeyInfo As String = String.Empty
            Dim strTradeKeepKeyInfo As String = String.Empty

            Dim blnFirstRecord As Boolean = False
            Dim blnFirstTradeRecord As Boolean = False

            Dim DB2 As New ClsFuncDataSet

            ' The False argument truncates any existing file at strCSVFilePath, so the file is
            ' replaced even if the method later returns False at the partner-code check.
            sw = New StreamWriter(strCSVFilePath, False, System.Text.Encoding.GetEncoding("Shift_JIS"))

            Dim sbHeaderCol As System.Text.StringBuilder

            'データセットにセットされているシーケンシャルNo
            '99,999件目以降は99999とする
            For cnt As Integer = 0 To outDs.Tables(0).Rows.Count - 1
                ' Indexes 0 through 99998 get cnt+1, which is 1 to 99999. From index 99999 on,
                ' every row gets 99999; for example, index 100004 is written as 99999. The values
                ' are stored in the caller's table, which is passed ByRef.
                If cnt > 99998 Then
                    outDs.Tables(0).Rows(cnt).Item(ex_IS_SEQUENTIAL) = 99999
                Else
                    outDs.Tables(0).Rows(cnt).Item(ex_IS_SEQUENTIAL) = cnt + 1
                End If

            Next

            ' Select with no filter returns every row, and the loop below walks them in this
            ' array's order.
            ary = outDs.Tables(0).Select()

            '' ヘッダーレコード送信
            sbHeaderCol = New StringBuilder

            ' The H line is written as built, while the A, B and C lines below all pass through
            ' removeC first.
            sbHeaderCol.Append(makeCSVColumn("H", 0)) 'レコード区分
            ' The partner SBDH ID must be exactly 8 characters. Its first six are kept and "00" is
            ' appended, so "ABCDEF12" becomes "ABCDEF00".
            If info.USER_SBDH_ID.Length = 8 Then
                sbHeaderCol.Append(makeCSVColumn(info.USER_SBDH_ID.Substring(0, 6) & "00", 0)) '取引先コード
            Else

                '共通取引先コードが８桁で無い場合はおかしい
                MsgBox("共通取引先コード、またはステーションアドレスが正しくセットされていません", MsgBoxStyle.Exclamation, Me.Text)
                ' The caller gets False after the message box. The file already opened above is
                ' closed by Finally without any lines in it.
                Return False
            End If
            sbHeaderCol.Append(makeCSVColumn(info.USER_SBDH_ID_PUBLISHER, 0)) '取引先コード発行者
            sbHeaderCol.Append(makeCSVColumn(info.CHAIN_SBDH_ID, 0)) 'チェーンアドレス
            sbHeaderCol.Append(makeCSVColumn(info.CHAIN_SBDH_ID_PUBLISHER, 0)) 'チェーンアドレス発行者
            sbHeaderCol.Append(makeCSVColumn(info.CHAIN_SBDH_TYPE_VERSION, 0)) 'チェーンアドレスタイプ・バージョン
            ' The dataSetID and the dataRecipientInfoId below use the same 17-digit timestamp with
            ' milliseconds, so both carry the same value after their prefixes.
            sbHeaderCol.Append(Format(strSendDate, "yyyyMMddHHmmssfff") & ",") 'dataSetID
            sbHeaderCol.Append("Invoice,") 'type
            sbHeaderCol.Append(Format(strSendDate, "yyyy-MM-ddTHH:mm:ss") & ",") 'creatTime
            ' Numeric text equal to 1, such as "1" or "1.0", sets testFlg. Any other number leaves
            ' it blank, and non-numeric text makes CDbl throw, which propagates out of the method.
            If CDbl(info.TEST_FLG_CLAIM) = 1 Then
                sbHeaderCol.Append("1,") 'testFlg
            Else
                sbHeaderCol.Append(",") 'testFlg
            End If
            sbHeaderCol.Append(",") 'version
            sbHeaderCol.Append("MSG-" & Format(strSendDate, "yyyyMMddHHmmssfff") & ",") 'dataRecipientInfoId
            sbHeaderCol.Append(",") 'dataRecipientUserId
            sbHeaderCol.Append(",") 'dataProviderInfoId
            sbHeaderCol.Append(",") 'dataProviderUserId
            sbHeaderCol.Append(",") 'dataContributorInfoId
            sbHeaderCol.Append(",") 'dataContributorUserId
            sbHeaderCol.Append(",") 'dataTransporterInfoId
            sbHeaderCol.Append(",") 'displayName
            ' Appending an empty string after displayName's comma leaves the last item-count
            ' column present but blank.
            sbHeaderCol.Append(String.Empty) '項目数

            sw.WriteLine(sbHeaderCol.ToString)

            ' One builder is reused for every line: each line is written and then cleared by
            ' setting Length to 0 before the next one is built.
            sbHeaderCol.Length = 0


            '' 送り状管理データセクション
            '' 送り状ヘッダーレコード
            blnFirstRecord = False
            ' The keep keys start empty. Every built key contains at least its commas, so the
            ' first row never matches and always opens an A line and a B line.
            blnFirstTradeRecord = False
            strKeepKeyInfo = String.Empty
            strTradeKeepKeyInfo = String.Empty

            '' 取引ごとのレコード生成
            For i As Integer = 0 To ary.Length - 1


                ' The payer key joins the payer code and the buyer name, so the same code with a
                ' different name still opens a new A group.
                strStaticKeyInfo = DB2.DB2String(ary(i).Item(ex_IS_PAYER_CD)) & "," _
          & DB2.DB2String(ary(i).Item(ex_IS_BUYER_NAME)) & ","


                ' The claim key joins the claim code and the claim number. A change in either part
                ' opens a new B line.
                strTradeStaticKeyInfo = DB2.DB2String(ary(i).Item(ex_IS_CLAIM_CD)) & "," _
                                        & DB2.DB2String(ary(i).Item(ex_IS_CLAIM_NO)) & ","


                ' A payer change also forces a B line even when the claim key equals the previous
                ' row's, so every A line is followed by a B line.
                If Not strStaticKeyInfo.Equals(strKeepKeyInfo) Then
                    ' 請求社が替わった場合
                    blnFirstRecord = True
                    blnFirstTradeRecord = True
                    strKeepKeyInfo = strStaticKeyInfo
                End If

                '請求先データセット用フラグがTrueの場合請求先データセット
                If blnFirstRecord Then

                    ''' ━━━━━━━━━━━━請求先データセット━━━━━━━━━━━━
                    sbHeaderCol.Append(makeCSVColumn("A", 0))  'レコード区分
                    sbHeaderCol.Append(makeCSVColumn(DB2.DB2String(ary(i).Item(ex_IS_PAYER_CD)), 0))  '請求先コード
                    sbHeaderCol.Append(makeCSVColumn("0", 0))  '消費税納め方
                    sbHeaderCol.Append(makeCSVColumn("", 0))  '消費税計算方法
                    sbHeaderCol.Append(makeCSVColumn("", 0))  '消費税端数処理方法
                    sbHeaderCol.Append(makeCSVColumn("3006", 0)) '連結組織識別コード
                    sbHeaderCol.Append(makeCSVColumn("0", 0)) '金融機関コンビ手数料負担区分
                    sbHeaderCol.Append(makeCSVColumn(DB2.DB2String(ary(i).Item(ex_IS_BUYER_NAME)), 0))  '請求先の名称漢字
                    sbHeaderCol.Append(makeCSVColumn(DB2.DB2String(ary(i).Item(ex_IS_BUYER_KANA)), 0))  '請求先名称半角カナ

                    sw.WriteLine(removeC(sbHeaderCol.ToString))
                    sbHeaderCol.Length = 0

                    blnFirstRecord = False

                End If

                ' Only the previous key is remembered. Claim keys in the order 1, 2, 1 on
                ' consecutive rows therefore produce three B lines, not two.
                If Not strTradeStaticKeyInfo.Equals(strTradeKeepKeyInfo) Then
                    '請求番号が変わった場合
                    blnFirstTradeRecord = True
                    strTradeKeepKeyInfo = strTradeStaticKeyInfo

                End If

                If blnFirstTradeRecord Then
                    ''' ━━━━━━━━━━━━請求データセット━━━━━━━━━━━━
                    sbHeaderCol.Append(makeCSVColumn("B", 0)) 'レコード区分
                    ' The issuer code, names and period dates come from form state and are the
                    ' same on every B line. Only the claim number varies with the row.
                    sbHeaderCol.Append(makeCSVColumn(info.USER_CODE, 0))  '請求元コード
                    sbHeaderCol.Append(makeCSVColumn("0", 0))  '請求依頼区分
                    sbHeaderCol.Append(makeCSVColumn(info.USER_NAME, 0))  '請求元の名称漢字
                    sbHeaderCol.Append(makeCSVColumn(info.USER_NAME_KANA, 0))  '請求元の名称半角カナ
                    sbHeaderCol.Append(makeCSVColumn(strTargetStartDate, 3))  '請求期間開始月日
                    sbHeaderCol.Append(makeCSVColumn(strClaimDay, 3))  '請求期間終了月日
                    sbHeaderCol.Append(makeCSVColumn(DB2.DB2String(ary(i).Item(ex_IS_CLAIM_NO)), 0)) '請求番号
                    sw.WriteLine(removeC(sbHeaderCol.ToString))
                    sbHeaderCol.Length = 0
                    blnFirstTradeRecord = False
                End If

                ' Exactly one C line is written per row, after any A or B line that row opened.
                sbHeaderCol.Append(makeCSVColumn("C", 0))    'レコード区分
                sbHeaderCol.Append(makeCSVColumn(DB2.DB2String(ary(i).Item(ex_IS_TRADE_NUMBER)), 0))   '売上計算書番号
                sbHeaderCol.Append(makeCSVColumn("", 0))  'タスク通番(サポートページの修正に記載してある)
                ' The 5-digit capped sequence numbered above goes into the invoice sequence column
                ' here. The NorreMex layout puts it in the task sequence column instead.
                sbHeaderCol.Append(makeCSVColumn(DB2.DB2String(ary(i).Item(ex_IS_SEQUENTIAL)), 1))   '送り状通番
                sbHeaderCol.Append(makeCSVColumn(DB2.DB2String(ary(i).Item(ex_IS_SHIPLOC_CD)), 0)) '納品場所コード
                sbHeaderCol.Append(makeCSVColumn("0", 0)) '配送料区分
                sbHeaderCol.Append(makeCSVColumn("", 0))  '配送料計算区分
                sbHeaderCol.Append(makeCSVColumn("", 0))  '配送料端数処理区分

                ' When the seller code is blank, the four seller columns are still written empty,
                ' so the C line keeps the same column count.
                If DB2.DB2String(ary(i).Item(ex_IS_SELLER_CD)) <> String.Empty Then
                    sbHeaderCol.Append(makeCSVColumn(DB2.DB2String(ary(i).Item(ex_IS_SELLER_CD)), 0))    '取引先一般コード
                    sbHeaderCol.Append(makeCSVColumn("0", 0))    '会社組織コード識別コード
                    sbHeaderCol.Append(makeCSVColumn(DB2.DB2String(ary(i).Item(ex_IS_SELLER_NAME)), 0))   '取引先の名称漢字
                    sbHeaderCol.Append(makeCSVColumn(DB2.DB2String(ary(i).Item(ex_IS_SELLER_KANA)), 0))   '取引先名称半角カナ
                Else
                    sbHeaderCol.Append(makeCSVColumn("", 0))    '取引先一般コード
                    sbHeaderCol.Append(makeCSVColumn("", 0))    '会社組織コード識別コード
                    sbHeaderCol.Append(makeCSVColumn("", 0))    '取引先の名称漢字
                    sbHeaderCol.Append(makeCSVColumn("", 0))    '取引先名称半角カナ
                End If

                ' This layout leaves both category columns blank, while the NorreMex layout fills
                ' the major category from ex_IS_SUB_MAJOR_CATEG.
                sbHeaderCol.Append(makeCSVColumn("", 0))    '大分類IT(項目4-9)
                sbHeaderCol.Append(makeCSVColumn("", 0))    '小分類IT(項目4-10)
                sbHeaderCol.Append(makeCSVColumn(DB2.DB2String(ary(i).Item(ex_IS_TRANS_OWNERSHIP_DATE)), 3))   '所有権移転日付
                ' A blank column comes before the ex_IS_CLAIM_SIGN value, so two columns carry the
                ' same sign label.
                sbHeaderCol.Append(makeCSVColumn("", 0))    '請求額符号
                sbHeaderCol.Append(makeCSVColumn(DB2.DB2String(ary(i).Item(ex_IS_CLAIM_SIGN)), 0))   '請求額符号
                sbHeaderCol.Append(makeCSVColumn(DB2.DB2String(ary(i).Item(ex_IS_CLAIM_PRICE)), 1))   '請求金額（符号）
                sbHeaderCol.Append(makeCSVColumn(DB2.DB2String(ary(i).Item(ex_IS_CLAIM_TYPE)), 0))   '請求金額区分
                sbHeaderCol.Append(makeCSVColumn("", 0))    '未収区分
                sbHeaderCol.Append(makeCSVColumn(DB2.DB2String(ary(i).Item(ex_IS_PAY_CONTENTS)), 0))   '内容
                sbHeaderCol.Append(makeCSVColumn(DB2.DB2String(ary(i).Item(ex_IS_TAXTYPE_CD)), 0))   '課税区分
                sbHeaderCol.Append(makeCSVColumn(DB2.DB2String(ary(i).Item(ex_IS_TAX_RATE)), 1))   '消費税率
                sw.WriteLine(removeC(sbHeaderCol.ToString))
                sbHeaderCol.Length = 0

            Next

            ' An empty table reaches this line too and returns True with a file holding only the H
            ' line.
            Return True

        Catch ex As Exception
            ' The exception propagates to the caller after Finally has closed the writer.
            Throw ex
        Finally
            If sw IsNot Nothing Then sw.Close()
        End Try

    End Function

#End Region

#Region "Invoice StoragePath for NorreMex"

    ''' <summary>
    ''' Invoice用　出力処理
    ''' </summary>
    ''' <param name="outDs"></param>
    ''' <param name="strCSVFilePath"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function OutputDS2CSV_Invoice_NorreMex(ByRef outDs As DataSet _
             , ByVal strCSVFilePath As String) As Boolean

        ' Writes the NorreMex layout. A records are grouped by payer and ship-location prefix, and
        ' B records by claim code. Returns False only when the DataSet is Nothing.
        Dim sw As StreamWriter = Nothing
        Try
            If outDs Is Nothing Then Return False

            Dim ary() As DataRow

            ' These keys follow the same compare-with-previous scheme as the other routine, but
            ' the keys are built differently, as shown below.
            Dim strStaticKeyInfo As String = String.Empty
            Dim strKeepKeyInfo As String = String.Empty
            Dim strTradeStaticKeyInfo As String = String.Empty
            Dim strTradeKeepKeyInfo As String = String.Empty

            Dim blnFirstRecord As Boolean = False
            Dim blnFirstTradeRecord As Boolean = False

            Dim DB2 As New ClsFuncDataSet

            Dim strDataSetID As String = String.Empty

            sw = New StreamWriter(strCSVFilePath, False, System.Text.Encoding.GetEncoding("Shift_JIS"))

            Dim sbHeaderCol As System.Text.StringBuilder

            'データセットにセットされているシーケンシャルNo
            '99,999件目以降は99999とする
            For cnt As Integer = 0 To outDs.Tables(0).Rows.Count - 1
                ' Same capping rule as the other routine: the first 99,999 rows get 1 to 99999,
                ' and all later rows share 99999.
                If cnt > 99998 Then
                    outDs.Tables(0).Rows(cnt).Item(ex_IS_SEQUENTIAL) = 99999
                Else
                    outDs.Tables(0).Rows(cnt).Item(ex_IS_SEQUENTIAL) = cnt + 1
                End If

            Next

            ary = outDs.Tables(0).Select()

            ' SendRecordCount is form state set to the full row count before the header is
            ' written, so it keeps that total even if writing later throws.
            SendRecordCount = ary.Length

            '' ヘッダーレコード送信
            sbHeaderCol = New StringBuilder
            '' Invoice コード仕様変更 by 2012/02/15
            strDataSetID = info.CHAIN_SBDH_ID & "-" & info.USER_SBDH_ID & "-"

            '' 2011/02/26 ミリ秒削除のため追加
            strDataSetID = strDataSetID & Format(strSendDate, "yyyyMMddHHmmssf")
            sbHeaderCol.Append(makeCSVColumn("H", 0)) 'レコード区分
            ' The code is taken from USER_CODE as it stands, with no length check. Once a DataSet
            ' is given, this routine has no False return.
            sbHeaderCol.Append(makeCSVColumn(info.USER_CODE, 0)) '取引先コード

            sbHeaderCol.Append(makeCSVColumn(info.USER_SBDH_ID_PUBLISHER, 0)) '取引先コード発行者
            sbHeaderCol.Append(makeCSVColumn(info.CHAIN_SBDH_ID, 0)) 'チェーンアドレス
            sbHeaderCol.Append(makeCSVColumn(info.CHAIN_SBDH_ID_PUBLISHER, 0)) 'チェーンアドレス発行者
            sbHeaderCol.Append(makeCSVColumn(info.CHAIN_SBDH_TYPE_VERSION, 0)) 'チェーンアドレスタイプ・バージョン

            ' strDataSetID is the chain address, a hyphen, the partner SBDH ID, a hyphen, and a
            ' 15-digit timestamp that ends in tenths of a second. For example, "C1" and "P1" give
            ' "C1-P1-" followed by those digits.
            sbHeaderCol.Append(strDataSetID & ",") 'dataSetID
            sbHeaderCol.Append("Invoice,") 'type
            sbHeaderCol.Append(Format(strSendDate, "yyyy-MM-ddTHH:mm:ss") & ",") 'creatTime
            ' testFlg is always blank in this layout, and TEST_FLG_CLAIM is not read.
            sbHeaderCol.Append(",") 'testFlg
            sbHeaderCol.Append(",") 'version
            ' The recipient ID is "MSG-" in front of the same dataSetID, so the two values always
            ' match after the prefix.
            sbHeaderCol.Append("MSG-" & strDataSetID & ",") 'dataRecipientInfoId
            sbHeaderCol.Append(",") 'dataRecipientUserId
            sbHeaderCol.Append(",") 'dataProviderInfoId
            sbHeaderCol.Append(",") 'dataProviderUserId
            sbHeaderCol.Append(",") 'dataContributorInfoId
            sbHeaderCol.Append(",") 'dataContributorUserId
            sbHeaderCol.Append(",") 'dataTransporterInfoId
            sbHeaderCol.Append(",") 'displayName
            sbHeaderCol.Append(String.Empty) '項目数
            ' ━━━━━━━━━━━送信ファイルへの書き込み処理━━━━━━━━━━━
            sw.WriteLine(sbHeaderCol.ToString)

            sbHeaderCol.Length = 0


            '' 送り状管理データセクション
            '' 送り状ヘッダーレコード
            blnFirstRecord = False
            blnFirstTradeRecord = False
            strKeepKeyInfo = String.Empty
            strTradeKeepKeyInfo = String.Empty

            '' 取引ごとのレコード生成
            For i As Integer = 0 To ary.Length - 1


                ' The A key is the payer code plus the first two characters of the ship-location
                ' code, with fixed "0" parts. Mid returns fewer characters for short codes, so
                ' "12345" keys as "12", "7" as "7" and an empty code as "".
                strStaticKeyInfo = DB2.DB2String(ary(i).Item(ex_IS_PAYER_CD)) & "," _
                                  & "0" & "," _
                                  & Mid(DB2.DB2String(ary(i).Item(ex_IS_SHIPLOC_CD)), 1, 2) & "," _
                                  & "0" & ","

                ' The B key uses only the claim code. The claim number plays no part here, and its
                ' column on the B line is left blank.
                strTradeStaticKeyInfo = DB2.DB2String(ary(i).Item(ex_IS_CLAIM_CD)) & "," _
                                        & "0" & ","

                ' A change in either the payer or the ship-location prefix opens a new A line and
                ' forces a B line. For example, one payer with locations "12…" then "13…" yields
                ' two A lines.
                If Not strStaticKeyInfo.Equals(strKeepKeyInfo) Then
                    '請求先、または納品場所コードが替わった場合
                    blnFirstRecord = True
                    blnFirstTradeRecord = True
                    strKeepKeyInfo = strStaticKeyInfo
                End If

                '請求先データセット用フラグがTrueの場合
                If blnFirstRecord Then
                    ''' ━━━━━━━━━━━━請求先データセット━━━━━━━━━━━━
                    sbHeaderCol.Append(makeCSVColumn("A", 0)) 'レコード区分
                    sbHeaderCol.Append(makeCSVColumn(DB2.DB2String(ary(i).Item(ex_IS_PAYER_CD)), 0)) '請求先コード
                    sbHeaderCol.Append(makeCSVColumn("0", 0))  '消費税納め方
                    sbHeaderCol.Append(makeCSVColumn("", 0))  '消費税計算区分
                    sbHeaderCol.Append(makeCSVColumn("", 0))  '消費税端数処理区分
                    ' This column repeats the same two-character prefix that the grouping key
                    ' uses, so each A line shows the prefix of its group.
                    sbHeaderCol.Append(makeCSVColumn(Mid(DB2.DB2String(ary(i).Item(ex_IS_SHIPLOC_CD)), 1, 2), 0))  '納品場所コード
                    sbHeaderCol.Append(makeCSVColumn("0", 0))  '送り状区分
                    sbHeaderCol.Append(makeCSVColumn("", 0))  '送り状計算区分
                    sbHeaderCol.Append(makeCSVColumn("", 0))  '送り状端数処理区分
                    ' ━━━━━━━━━━━送信ファイルへの書き込み処理━━━━━━━━━━━
                    sw.WriteLine(removeC(sbHeaderCol.ToString))
                    sbHeaderCol.Length = 0
                    blnFirstRecord = False

                End If

                If Not strTradeStaticKeyInfo.Equals(strTradeKeepKeyInfo) Then
                    '請求番号が変わった場合
                    blnFirstTradeRecord = True
                    strTradeKeepKeyInfo = strTradeStaticKeyInfo

                End If

                If blnFirstTradeRecord Then
                    ''' ━━━━━━━━━━━━請求データセット━━━━━━━━━━━━
                    sbHeaderCol.Append(makeCSVColumn("B", 0)) 'レコード区分
                    ' The B line's code column takes the row's claim code, which is the same value
                    ' that keys this group.
                    sbHeaderCol.Append(makeCSVColumn(DB2.DB2String(ary(i).Item(ex_IS_CLAIM_CD)), 0)) '請求先コード
                    sbHeaderCol.Append(makeCSVColumn("0", 0))  '請求依頼区分
                    sbHeaderCol.Append(makeCSVColumn("", 0))  '請求元の名称漢字
                    sbHeaderCol.Append(makeCSVColumn("", 0))  '請求元の名称半角カナ
                    sbHeaderCol.Append(makeCSVColumn("", 0))  '請求期間開始月日
                    ' Only the period end date, from strClaimDay, is filled. The start date,
                    ' issuer names and claim number stay blank.
                    sbHeaderCol.Append(makeCSVColumn(strClaimDay, 3))  '請求期間終了月日
                    sbHeaderCol.Append(makeCSVColumn("", 0))  '請求番号
                    sw.WriteLine(removeC(sbHeaderCol.ToString))
                    sbHeaderCol.Length = 0
                    blnFirstTradeRecord = False
                End If

                sbHeaderCol.Append(makeCSVColumn("C", 0))    'レコード区分
                sbHeaderCol.Append(makeCSVColumn(DB2.DB2String(ary(i).Item(ex_IS_TRADE_NUMBER)), 0))   '売上計算書番号
                ' The issue code fills the slip-type column, and the capped sequence number goes
                ' into the task sequence column.
                sbHeaderCol.Append(makeCSVColumn(DB2.DB2String(ary(i).Item(ex_IS_ISSUE_CD)), 0))   '伝票種類
                sbHeaderCol.Append(makeCSVColumn(DB2.DB2String(ary(i).Item(ex_IS_SEQUENTIAL)), 1))   'タスク通番
                sbHeaderCol.Append(makeCSVColumn(DB2.DB2String(ary(i).Item(ex_IS_SHIPLOC_CD)), 0)) '納品場所コード
                sbHeaderCol.Append(makeCSVColumn("0", 0)) '配送料区分

                sbHeaderCol.Append(makeCSVColumn("", 0))    '配送料計算区分
                sbHeaderCol.Append(makeCSVColumn("", 0))    '配送料端数処理区分

                ' Even when a seller code is present, the seller name columns stay blank in this
                ' layout, so only the code and a fixed "0" are sent.
                If DB2.DB2String(ary(i).Item(ex_IS_SELLER_CD)) <> String.Empty Then
                    sbHeaderCol.Append(makeCSVColumn(DB2.DB2String(ary(i).Item(ex_IS_SELLER_CD)), 0))    '取引先一般コード
                    sbHeaderCol.Append(makeCSVColumn("0", 0))    '会社組織コード識別コード
                    sbHeaderCol.Append(makeCSVColumn("", 0))    '取引先の名称漢字
                    sbHeaderCol.Append(makeCSVColumn("", 0))    '取引先名称半角カナ
                Else
                    sbHeaderCol.Append(makeCSVColumn("", 0))    '取引先一般コード
                    sbHeaderCol.Append(makeCSVColumn("", 0))    '会社組織コード識別コード
                    sbHeaderCol.Append(makeCSVColumn("", 0))    '取引先の名称漢字
                    sbHeaderCol.Append(makeCSVColumn("", 0))    '取引先名称半角カナ
                End If
                ' A constant "0" is written in the production column on every C line, ahead of the
                ' major category taken from the row.
                sbHeaderCol.Append(makeCSVColumn("0", 0))    '生産区分

                sbHeaderCol.Append(makeCSVColumn(DB2.DB2String(ary(i).Item(ex_IS_SUB_MAJOR_CATEG)), 0))    '大分類IT(項目4-9)
                sbHeaderCol.Append(makeCSVColumn(DB2.DB2String(ary(i).Item(ex_IS_TRANS_OWNERSHIP_DATE)), 3))   '所有権移転日付

                sbHeaderCol.Append(makeCSVColumn("", 0))    '請求額符号
                sbHeaderCol.Append(makeCSVColumn(DB2.DB2String(ary(i).Item(ex_IS_CLAIM_SIGN)), 0))   '請求額符号
                sbHeaderCol.Append(makeCSVColumn(DB2.DB2String(ary(i).Item(ex_IS_CLAIM_PRICE)), 1))   '請求金額（符号）
                sbHeaderCol.Append(makeCSVColumn("", 0))    '請求金額区分
                ' The unpaid type and the content come from the row, while the amount-type,
                ' tax-type and tax-rate columns are always blank here.
                sbHeaderCol.Append(makeCSVColumn(DB2.DB2String(ary(i).Item(ex_IS_UNPAID_CA_TYPE)), 0))   '未収区分
                sbHeaderCol.Append(makeCSVColumn(DB2.DB2String(ary(i).Item(ex_IS_PAY_CONTENTS)), 0))   '内容
                sbHeaderCol.Append(makeCSVColumn("", 0))    '課税区分
                sbHeaderCol.Append(makeCSVColumn("", 0))    '消費税率
                sw.WriteLine(removeC(sbHeaderCol.ToString))
                sbHeaderCol.Length = 0

            Next

            ' True is also returned for an empty table, leaving a file with only the H line.
            Return True

        Catch ex As Exception
            ' Any exception reaches the caller after Finally has closed the writer.
            Throw ex
        Finally
            If sw IsNot Nothing Then sw.Close()
        End Try

    End Function

#End Region

End Class
