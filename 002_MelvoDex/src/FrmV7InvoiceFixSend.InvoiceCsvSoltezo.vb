' Writes an invoice dataset to a Shift_JIS CSV file as one header record followed by grouped A, B
' and C records, with one C record per data row. OutputDS2CSV_Invoice_soltezo first renumbers the
' rows, then walks them in table order. Each record is built in one reused StringBuilder from
' makeCSVColumn fields and passed through removeC to drop its final comma before it is written. A
' and B records are emitted only when their grouping key differs from the previous row's, so the
' grouping relies on the rows already being ordered by those keys. Besides the file, the method
' sets SendRecordCount and reads header values from info and strSendDate and the billing day from
' strClaimDay.
Imports IT2CommonLib
Imports IT2CommonLib.LogUtility
Imports System.IO

Partial Public Class FrmV7InvoiceFixSend
    Inherits Form

#Region "Private Function"
    ''' <summary>
    ''' CSV出力(INVOICE)
    ''' </summary>
    ''' <param name="outDS"></param>
    ''' <param name="strCSVFilePath"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function OutputDS2CSV_Invoice_soltezo(ByRef outDs As DataSet, ByVal strCSVFilePath As String) As Boolean

        ' Only a Nothing dataset yields False. Any exception from writing or reading columns is
        ' rethrown to the caller, so True means the whole file was written.
        Try
            If outDs Is Nothing Then
                Return False
            End If

            '変数宣言
            Dim arrDR() As DataRow
            ' Store key of the current row and of the last row that produced an A record; an A
            ' record is written when they differ.
            Dim strLineTenpo As String = String.Empty
            Dim strLineTenpoBef As String = String.Empty
            ''↓↓Append START
            Dim strLineClaimdate1 As String = String.Empty
            ''↓↓Append END
            Dim strLineClaimdate As String = String.Empty
            ' Flags set when the next A or B record must be written and cleared once it has been.
            Dim bolFrom_A As Boolean = False
            ''↓↓Append START
            Dim blnFrom_B As Boolean = False
            ''↓↓Append END

            Dim cDf As New ClsFuncDataSet

            ' The file is created or overwritten because append is False, and the Using block
            ' disposes the writer even when an exception escapes.
            Using sw As New StreamWriter(strCSVFilePath, False, System.Text.Encoding.GetEncoding("Shift_JIS"))

                '20160204 Add Start
                '連番変換
                For i As Integer = 0 To outDs.Tables(0).Rows.Count - 1
                    ' Sequence numbers are 1-based and capped at five digits: index 0 gets 1,
                    ' index 99998 gets 99999, and every index from 99999 on also gets 99999. The
                    ' values are written into the caller's table and later feed the C record's
                    ' sequence column.
                    If i > 99998 Then
                        outDs.Tables(0).Rows(i).Item(ex_IS_SEQUENTIAL) = 99999
                    Else
                        outDs.Tables(0).Rows(i).Item(ex_IS_SEQUENTIAL) = i + 1
                    End If

                Next
                '20160204 Add End

                'データセットのフィルタリングテーブル作成
                arrDR = outDs.Tables(0).Select()
                ' Counts data rows, which equals the number of C records; the header, A and B
                ' records are not included.
                SendRecordCount = arrDR.Length

                Dim sbLine As New System.Text.StringBuilder
                'ヘッダ行
                sbLine.Append(makeCSVColumn("H", 0))                               'データ区分
                sbLine.Append(makeCSVColumn(info.USER_CODE, 0))                    '企業コード
                sbLine.Append(makeCSVColumn(info.USER_SBDH_ID_PUBLISHER, 0))       '発行者固有ID
                sbLine.Append(makeCSVColumn(info.CHAIN_SBDH_ID, 0))                'チェーンコード
                sbLine.Append(makeCSVColumn(info.CHAIN_SBDH_ID_PUBLISHER, 0))      '発行者固有ID
                sbLine.Append(makeCSVColumn(info.CHAIN_SBDH_TYPE_VERSION, 0))      'SBDH TYPE VERSION
                ' The same send-date format feeds this transaction ID and, with a "MSG-" prefix,
                ' the message ID below, so the two IDs match apart from the prefix.
                sbLine.Append(Format(strSendDate, "yyyyMMddHHmmssf") & ",")                 'TRANSACTIONID
                sbLine.Append("Invoice,")                                                   'DOCUMENTTYPE
                sbLine.Append(Format(strSendDate, "yyyy-MM-ddTHH:mm:ss") & ",")             '送信日時
                sbLine.Append(",")
                sbLine.Append(",")
                sbLine.Append("MSG-" + Format(strSendDate, "yyyyMMddHHmmssf") & ",")
                sbLine.Append(",")
                sbLine.Append(",")
                sbLine.Append(",")
                sbLine.Append(",")
                sbLine.Append(",")
                sbLine.Append(",")
                sbLine.Append(",")
                sbLine.Append(String.Empty)

                ' The header is written without removeC, so unlike the other records it keeps its
                ' trailing comma.
                sw.WriteLine(sbLine.ToString)

                sbLine.Length = 0

                ' With empty previous keys, the first row always differs from them, so the body
                ' starts with an A and a B record whenever there is at least one row.
                bolFrom_A = False
                blnFrom_B = False
                strLineTenpoBef = String.Empty
                strLineClaimdate = String.Empty
                For i As Integer = 0 To arrDR.Length - 1
                    '小売事業所グループ化キー設定　ＣＳＶは小売事業所毎の明細数制限無し
                    strLineTenpo = cDf.DB2String(arrDR(i).Item(ex_IS_PAYER_CD)) & ","
                    strLineTenpo &= "0,"
                    strLineTenpo &= Mid(cDf.DB2String(arrDR(i).Item(ex_IS_SHIPLOC_CD)), 1, 2) & ","
                    strLineTenpo &= "0,"

                    ' Claim key uses only the claim code and is compared with the key of the last
                    ' B record written.
                    strLineClaimdate1 = cDf.DB2String(arrDR(i).Item(ex_IS_CLAIM_CD)) & ","
                    strLineClaimdate1 &= "0,"

                    ' A store change forces both A and B, so every A record is followed by a B
                    ' record even when the claim code is unchanged. Only the previous row is
                    ' compared, so rows of one store that are not adjacent produce a new A record
                    ' each time that store recurs.
                    If Not strLineTenpo.Equals(strLineTenpoBef) Then
                        bolFrom_A = True
                        blnFrom_B = True
                        strLineTenpoBef = strLineTenpo
                    End If

                    If bolFrom_A = True Then
                        '売上部門明細（レコード区分 A）
                        sbLine.Append(makeCSVColumn("A", 0))                           'データ区分
                        sbLine.Append(makeCSVColumn(cDf.DB2String(arrDR(i).Item(ex_IS_PAYER_CD)), 0))         '支払先コード
                        sbLine.Append(makeCSVColumn("0", 0))                                                   '計上区分
                        sbLine.Append(makeCSVColumn("", 0))                                                  '貸・借・マイナス区分
                        sbLine.Append(makeCSVColumn("", 0))                                                        '決済区分
                        ' Department code is the same two-character prefix used in the store key,
                        ' while the C record writes the full ship-location code.
                        sbLine.Append(makeCSVColumn(Mid(cDf.DB2String(arrDR(i).Item(ex_IS_SHIPLOC_CD)), 1, 2), 0))       '部門コード
                        sbLine.Append(makeCSVColumn("0", 0))                                                            '消費税コード
                        sbLine.Append(makeCSVColumn("", 0))                                                            '軽減税率対象品目区分
                        sbLine.Append(makeCSVColumn("", 0))                                                         '内税対象額
                        sw.WriteLine(removeC(sbLine.ToString()))

                        sbLine.Length = 0
                        bolFrom_A = False
                    End If


                    ' Example: claim codes 10, 10, 20 under one store give B records for the first
                    ' and third rows only.
                    If Not strLineClaimdate1.Equals(strLineClaimdate) Then
                        blnFrom_B = True
                        strLineClaimdate = strLineClaimdate1
                    End If

                    '締日区分作成
                    ''↓↓Append START
                    If blnFrom_B = True Then
                        sbLine.Append(makeCSVColumn("B", 0))             'データ区分
                        sbLine.Append(makeCSVColumn(cDf.DB2String(arrDR(i).Item(ex_IS_CLAIM_CD)), 0))                 '締日
                        sbLine.Append(makeCSVColumn("0", 0))                                                   '計上区分
                        sbLine.Append(makeCSVColumn("", 0))                                                        '貸・借・マイナス区分
                        sbLine.Append(makeCSVColumn("", 0))                                                        '決済区分
                        sbLine.Append(makeCSVColumn("", 0))                                                         '軽減税率対象品目区分
                        ' Type 3 writes a claim day of "0" as an empty quoted field.
                        sbLine.Append(makeCSVColumn(strClaimDay, 3))                                           '請求日
                        sbLine.Append(makeCSVColumn("", 0))

                        sw.WriteLine(removeC(sbLine.ToString()))

                        sbLine.Length = 0
                        blnFrom_B = False
                    End If
                    ''↑↑Append END
                    '取引明細（レコード区分 C）
                    sbLine.Append(makeCSVColumn("C", 0))                             'データ区分
                    sbLine.Append(makeCSVColumn(cDf.DB2String(arrDR(i).Item(ex_IS_TRADE_NUMBER)), 0))             '取引番号
                    sbLine.Append(makeCSVColumn(cDf.DB2String(arrDR(i).Item(ex_IS_ISSUE_CD)), 0))                  '発行番号
                    ' The sequence number is written unquoted (type 1).
                    sbLine.Append(makeCSVColumn(cDf.DB2String(arrDR(i).Item(ex_IS_SEQUENTIAL)), 1))                       '取引明細SEQ
                    sbLine.Append(makeCSVColumn(cDf.DB2String(arrDR(i).Item(ex_IS_SHIPLOC_CD)), 0))        '部門コード 20160804 upd
                    sbLine.Append(makeCSVColumn("0", 0))                       '消費税コード
                    sbLine.Append(makeCSVColumn("", 0))                   '軽減税率対象品目区分
                    sbLine.Append(makeCSVColumn("", 0))            '内税対象額
                    ' Each of the three seller branches appends exactly four columns, keeping the
                    ' later C record columns in fixed positions: a seller code is used as is, a
                    ' kana name without a code gets info.USER_CODE as the seller code, and neither
                    ' leaves all four empty.
                    If cDf.DB2String(arrDR(i).Item(ex_IS_SELLER_CD)) <> String.Empty Then
                        sbLine.Append(makeCSVColumn(cDf.DB2String(arrDR(i).Item(ex_IS_SELLER_CD)), 0))             'セラーコード(販売者コード)
                        sbLine.Append(makeCSVColumn("0", 0))                       'MD先コード 非対応
                        sbLine.Append(makeCSVColumn("", 0))                  'MD先カナ名称 非対応
                        ''↓↓Append START
                        'セラーカナ名称
                        sbLine.Append(makeCSVColumn(cDf.DB2String(arrDR(i).Item(ex_IS_SELLER_KANA)), 0))
                        ''↑↑Append END
                    ElseIf cDf.DB2String(arrDR(i).Item(ex_IS_SELLER_KANA)) <> String.Empty Then
                        sbLine.Append(makeCSVColumn(info.USER_CODE, 0))                                   'セラーコードにimplで発行者を設定する
                        sbLine.Append(makeCSVColumn("0", 0))                       'MD先コード　非対応
                        sbLine.Append(makeCSVColumn("", 0))                  'MD先カナ名称 非対応
                        ''↓↓Append START
                        'セラーカナ名称
                        sbLine.Append(makeCSVColumn(cDf.DB2String(arrDR(i).Item(ex_IS_SELLER_KANA)), 0))
                        ''↑↑Append END
                    Else
                        sbLine.Append(makeCSVColumn("", 0))                                   'セラーコード
                        sbLine.Append(makeCSVColumn("", 0))                       'MD先コード
                        sbLine.Append(makeCSVColumn("", 0))                  'MD先カナ名称
                        ''↓↓Append START
                        'セラーカナ名称
                        sbLine.Append(makeCSVColumn("", 0))
                        ''↑↑Append END
                    End If

                    sbLine.Append(makeCSVColumn(getInputString(arrDR(i), "0", True, ex_IS_SUB_MAJOR_CATEG), 0))    '小分類 20160804 Upd
                    sbLine.Append(makeCSVColumn(cDf.DB2String(arrDR(i).Item(ex_IS_SUB_MAJOR_CATEG)), 0))        '補助科目名
                    ' Type 3 turns an ownership transfer date of "0" into an empty quoted field.
                    sbLine.Append(makeCSVColumn(cDf.DB2String(arrDR(i).Item(ex_IS_TRANS_OWNERSHIP_DATE)), 3))              '移転日
                    sbLine.Append(makeCSVColumn("", 0))                    '数量
                    sbLine.Append(makeCSVColumn(cDf.DB2String(arrDR(i).Item(ex_IS_CLAIM_SIGN)), 0))                        '金額符号
                    ' The amount is written unquoted, while its sign goes in the separate quoted
                    ' column before it.
                    sbLine.Append(makeCSVColumn(cDf.DB2String(arrDR(i).Item(ex_IS_CLAIM_PRICE)), 1))                  '金額
                    sbLine.Append(makeCSVColumn("", 0))                                   '磁気符号
                    sbLine.Append(makeCSVColumn(cDf.DB2String(arrDR(i).Item(ex_IS_UNPAID_CA_TYPE)), 0))        '未差引税込み対象区分
                    sbLine.Append(makeCSVColumn(cDf.DB2String(arrDR(i).Item(ex_IS_PAY_CONTENTS)), 0))        '内訳
                    ''↓↓Append START
                    'INVOICE対応
                    sbLine.Append(makeCSVColumn("", 0))        '消込番号
                    ' The comma after this last column is the one removeC strips.
                    sbLine.Append(makeCSVColumn("", 0))        '税率
                    ''↑↑Append END
                    sw.WriteLine(removeC(sbLine.ToString()))

                    sbLine.Length = 0
                Next

                sw.Close()
            End Using

            Return True

        Catch ex As Exception
            Throw ex
        End Try

    End Function

    ''' <summary>
    ''' 文字列を囲って"," を付加する
    ''' </summary>
    ''' <param name="strValue"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function makeCSVColumn(ByVal strValue As String, Optional ByVal strType As Integer = 0) As String

        ' Every result ends with a comma so fields can be concatenated directly. Type 0 quotes the
        ' value, type 1 writes it raw, type 2 writes it raw but turns "0" into an empty field, and
        ' type 3 quotes it but turns "0" into "". For example ("12", 0) gives "12", with quotes
        ' and ("12", 1) gives 12, without.
        Try
            Select Case strType
                Case 0
                    Return """" & strValue & ""","
                Case 1
                    Return strValue & ","
                Case 2
                    If strValue.Equals("0") Then
                        Return ","
                    Else
                        Return strValue & ","
                    End If
                Case 3
                    If strValue.Equals("0") Then
                        Return """"","
                    Else
                        Return """" & strValue & ""","
                    End If
            End Select

        Catch ex As Exception
            Throw ex
        End Try

        ' Reached only when strType is outside 0 to 3; the returned Nothing adds nothing when
        ' appended to a StringBuilder.
        Return Nothing

    End Function

    ''' <summary>
    ''' CSV1行の最後に余計な","を削除する
    ''' </summary>
    ''' <param name="strValue"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function removeC(ByVal strValue As String) As String

        Try
            Dim strReturn As String = String.Empty
            ' Drops exactly one trailing comma, so "A","P1", becomes "A","P1". An empty string, or
            ' one not ending in a comma, yields an empty string rather than the input; the records
            ' passed in here always end with a comma.
            If strValue.Length > 0 AndAlso strValue.Substring(strValue.Length - 1, 1).Equals(",") Then
                strReturn = strValue.Substring(0, strValue.Length - 1)
            End If

            Return strReturn

        Catch ex As Exception
            Throw ex
        End Try

    End Function

#End Region

End Class
