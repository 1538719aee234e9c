' Writes the first table of a DataSet to a Shift_JIS CSV invoice file with one header line, then
' for each row a "C" detail line, preceded by a buyer "A" line and a claim "B" line whenever those
' keys change from the previous row. Before writing, it renumbers the sequential column in the
' DataSet and writes normalized trade numbers back into the rows, so the caller's DataSet is
' changed. Header and "B" values come from form-level state (info, strSendDate,
' strTargetStartDate, strClaimDay, strInvoiceNo). SendRecordCount is set as a side effect.
Imports System.Text
Imports System.IO
Imports IT2CommonLib.ClsMsg
Imports IT2CommonLib.ClsCommon
Imports IT2CommonLib.ClsFile
Imports IT2CommonLib.ClsMaster
Imports IT2CommonLib.ClsFuncDataSet
Imports IT2DBEngine.ClsCommon
Imports IT2DBEngine.ClsDbConnection
Imports IT2ScreenCtl.ClsScrFormControl
Imports IT2PrintOut.clsPrintBMS
Imports GrapeCity.Win.MultiRow
Imports CyveVex.clsMasterMng

Partial Public Class FrmV7InvoiceFixSend
    Inherits System.Windows.Forms.Form

    'Buyer
    'Claim

    ''' <summary>
    ''' CSVファイルの作成（ＩＦ用）
    ''' </summary>
    ''' <returns >bool</returns>
    ''' <remarks></remarks>
    Private Function OutputDS2CSV_Invoice_for_Torleren(ByRef outDs As DataSet, ByVal strCSVFilePath As String) As Boolean

        ' Declared outside the Try so Finally can close it; if the StreamWriter constructor
        ' throws, it stays Nothing and nothing is closed.
        Dim objSw As StreamWriter

        Try

            ' A null DataSet returns False before any file is created; an empty table still
            ' produces a header line with a record count of 0.
            If outDs Is Nothing Then
                Return False
            End If

            Dim st As String
            Dim dr() As DataRow
            Dim strB1 As String = String.Empty
            Dim strBuyer As String = String.Empty
            Dim strClaim As String = String.Empty
            Dim strB2 As String = String.Empty

            Dim BFlag As Boolean = False
            Dim CFlag As Boolean = False

            Dim clsFnc As New IT2CommonLib.ClsFuncDataSet

            ' The False argument overwrites any existing file rather than appending.
            objSw = New StreamWriter(strCSVFilePath, False, System.Text.Encoding.GetEncoding("Shift_JIS"))

            Dim sbData As StringBuilder

            ' Row index 0 gets 1, index 99997 gets 99998, and every index from 99998 upward gets
            ' 99999, so values never exceed 99999.
            For i As Integer = 0 To outDs.Tables(0).Rows.Count - 1
                If i > 99998 Then

                    '******************************************************************************
                    'EDI取込と連番がかぶると困るので連番には[99999]をセットする
                    '******************************************************************************
                    outDs.Tables(0).Rows(i).Item(ex_IS_SEQUENTIAL) = 99999

                Else

                    outDs.Tables(0).Rows(i).Item(ex_IS_SEQUENTIAL) = i + 1

                End If

            Next

            ' SendRecordCount is the number of rows selected here and is written into the header's
            ' data-count field below.
            dr = outDs.Tables(0).Select()

            SendRecordCount = dr.Length


            sbData = New StringBuilder

            sbData.Append(makeCSVColumn("H", 0)) 'データ区分 
            sbData.Append(makeCSVColumn(info.USER_SBDH_ID, 0)) 'ユーザＳＢＤＨ識別子 
            sbData.Append(makeCSVColumn(info.USER_SBDH_ID_PUBLISHER, 0)) 'ユーザＳＢＤＨ識別子発行者ＩＤ 
            sbData.Append(makeCSVColumn(info.CHAIN_SBDH_ID, 0)) 'チェーンＳＢＤＨ識別子 
            sbData.Append(makeCSVColumn(info.CHAIN_SBDH_ID_PUBLISHER, 0)) 'チェーンＳＢＤＨ識別子発行者ＩＤ 
            sbData.Append(makeCSVColumn(info.CHAIN_SBDH_TYPE_VERSION, 0)) 'チェーンＳＢＤＨバージョン 
            sbData.Append(Format(strSendDate, "yyyyMMddHHmmss") & ",") 'SBDH送信日時 
            sbData.Append("Invoice" & ",") 'ユーザＳＢＤＨ識別子発行者ドキュメントタイプ 
            sbData.Append(Format(strSendDate, "yyyy-MM-ddTHH:mm:ss") & ",") 'SBDH出力日時 
            ' CDbl throws if the flag is not numeric, and that exception is rethrown by the Catch;
            ' only a value equal to 1 sets test mode.
            If CDbl(info.TEST_FLG_CLAIM) = 1 Then  'テスト事業者であれば
                sbData.Append("1" & ",") 'テストモードフラグ 
            Else
                sbData.Append("" & ",") 'テストモードフラグ 
            End If
            sbData.Append("" & ",") 'SBDH出力日時 
            sbData.Append("MSG-" & Format(strSendDate, "yyyyMMddHHmmss") & ",") 'メッセージ ID 
            sbData.Append("" & ",") '業態返品抑制のためのデータ量通知データ件数 
            sbData.Append("" & ",") 'ケース横持移動量 
            sbData.Append("" & ",") 'バラ横持移動量 
            sbData.Append("" & ",") '事前出荷件数 
            sbData.Append(SendRecordCount & ",") 'データ作成件数 
            sbData.Append("" & ",") 'データ作成数量合計 
            sbData.Append("" & ",") 'データ作成金額合計 
            sbData.Append("" & ",") '移動仕分件数 
            sbData.Append(String.Empty) 'チェーンインフォメーション 

            objSw.WriteLine(sbData.ToString)

            ' Clearing the builder lets one StringBuilder be reused for every line.
            sbData.Length = 0

            ' strB1 and strClaim always end with commas, so they never equal these empty starting
            ' values; the first data row therefore always emits both an "A" and a "B" line.
            BFlag = False
            CFlag = False
            strBuyer = String.Empty
            strB2 = String.Empty

            'データ部
            For i As Integer = 0 To dr.Length - 1

                ' The buyer key is payer code plus buyer name, and the claim key is claim code
                ' plus claim number; the trailing commas keep, for example, "1"+"23" distinct from
                ' "12"+"3".
                strB1 = clsFnc.DB2String(dr(i).Item(ex_IS_PAYER_CD)) & ","

                strB1 = strB1 & clsFnc.DB2String(dr(i).Item(ex_IS_BUYER_NAME)) & ","

                strClaim = clsFnc.DB2String(dr(i).Item(ex_IS_CLAIM_CD)) & ","

                strClaim = strClaim & clsFnc.DB2String(dr(i).Item(ex_IS_CLAIM_NO)) & ","

                'B1とB2が一致するものはまとめる
                If Not strB1.Equals(strBuyer) Then
                    ' Each row is compared only with the previous row, so rows must arrive grouped
                    ' by buyer and then claim. A buyer change also forces a "B" line: rows
                    ' (P1,C1),(P2,C1) produce A,B,C,A,B,C.
                    BFlag = True
                    CFlag = True
                    strBuyer = strB1
                End If

                If BFlag Then
                    'B1

                    sbData.Append(makeCSVColumn("A", 0)) 'データ種
                    sbData.Append(makeCSVColumn(clsFnc.DB2String(dr(i).Item(ex_IS_PAYER_CD)), 0)) '請求者
                    sbData.Append(makeCSVColumn("0", 0)) '請求者支所コード
                    sbData.Append(makeCSVColumn("", 0)) '請求者部署コード
                    sbData.Append(makeCSVColumn("", 0)) 'バイヤー部署コード
                    sbData.Append(makeCSVColumn(clsFnc.DB2String(dr(i).Item(ex_IS_BUYER_CD)), 0)) 'バイヤーコード
                    sbData.Append(makeCSVColumn("0", 0)) 'バイヤー支所コード
                    sbData.Append(makeCSVColumn(clsFnc.DB2String(dr(i).Item(ex_IS_BUYER_NAME)), 0)) 'バイヤ－名(正式名称）
                    sbData.Append(makeCSVColumn(clsFnc.DB2String(dr(i).Item(ex_IS_BUYER_KANA)), 0)) 'バイヤー名(正式名称カナ)

                    objSw.WriteLine(removeC(sbData.ToString))

                    sbData.Length = 0

                    BFlag = False

                End If

                If Not strClaim.Equals(strB2) Then
                    CFlag = True
                    strB2 = strClaim
                End If

                If CFlag Then
                    'B2
                    sbData.Append(makeCSVColumn("B", 0)) 'データ種
                    ' The row's claim key only decides when a "B" line is written; every field on
                    ' it comes from form-level values.
                    sbData.Append(makeCSVColumn(info.USER_CODE, 0)) '請求者
                    sbData.Append(makeCSVColumn("0", 0)) '請求者支所コード
                    sbData.Append(makeCSVColumn(info.USER_NAME, 0)) '請求者名
                    sbData.Append(makeCSVColumn(info.USER_NAME_KANA, 0)) '請求者名カナ
                    sbData.Append(makeCSVColumn(strTargetStartDate, 3)) '月度
                    sbData.Append(makeCSVColumn(strClaimDay, 3)) '請求年月日
                    sbData.Append(makeCSVColumn(strInvoiceNo, 0)) '請求書番号

                    objSw.WriteLine(removeC(sbData.ToString))

                    sbData.Length = 0

                    CFlag = False

                End If

                'C

                sbData.Append(makeCSVColumn("C", 0)) 'データ種

                st = clsFnc.DB2String(dr(i).Item(ex_IS_TRADE_NUMBER))

                ' For source "9", trade numbers of length 9 or 10 are kept. Length 8 not starting
                ' "00" becomes "00" plus characters 2–7, so "12345678" becomes "00234567". Length
                ' 7 gains one leading zero. Other lengths are zero-padded to 8, so "123" becomes
                ' "00000123" and an empty value becomes "00000000".
                If clsFnc.DB2String(dr(i).Item("IS_SRC_DATA")) = "9" Then
                    Select Case st.Length
                        Case 9
                        Case 10
                        Case 8
                            If Mid(st, 1, 2) <> "00" Then
                                st = "00" & Mid(st, 2, 6)
                            End If
                        Case 7
                            st = "0" & st
                        Case Else
                            st = Strings.Left("00000000", 8 - st.Length) & st
                    End Select
                Else
                    ' Other sources always become "00" plus characters 2–7, so "A1234567" becomes
                    ' "00123456"; a shorter input yields fewer characters after the "00".
                    st = "00" & Mid(st, 2, 6)
                End If

                ' Writes the normalized number back into the DataSet row, so the caller sees the
                ' same value that was written to the file.
                dr(i).Item(ex_IS_TRADE_NUMBER) = st

                sbData.Append(makeCSVColumn(st, 0)) '伝票番号
                sbData.Append(makeCSVColumn("", 0)) '連番
                sbData.Append(makeCSVColumn("", 0)) '計量フラグ
                sbData.Append(makeCSVColumn(clsFnc.DB2String(dr(i).Item(ex_IS_SHIPLOC_CD)), 0)) '出荷拠点コード
                sbData.Append(makeCSVColumn("0", 0)) '出荷拠点支所コード
                sbData.Append(makeCSVColumn("", 0)) 'リアル業態
                sbData.Append(makeCSVColumn("", 0)) '事業所コード

                ' An empty seller code blanks all four seller columns, including the branch code
                ' that would otherwise be "0".
                If clsFnc.DB2String(dr(i).Item(ex_IS_SELLER_CD)) <> String.Empty Then
                    sbData.Append(makeCSVColumn(clsFnc.DB2String(dr(i).Item(ex_IS_SELLER_CD)), 0)) '売上会社コード
                    sbData.Append(makeCSVColumn("0", 0)) '売上会社支所コード
                    sbData.Append(makeCSVColumn(clsFnc.DB2String(dr(i).Item(ex_IS_SELLER_NAME)), 0)) '売上会社名
                    sbData.Append(makeCSVColumn(clsFnc.DB2String(dr(i).Item(ex_IS_SELLER_KANA)), 0)) '売上会社名カナ
                Else
                    sbData.Append(makeCSVColumn("", 0)) '売上会社コード
                    sbData.Append(makeCSVColumn("", 0)) '売上会社支所コード
                    sbData.Append(makeCSVColumn("", 0)) '売上会社名
                    sbData.Append(makeCSVColumn("", 0)) '売上会社名カナ
                End If

                sbData.Append(makeCSVColumn("", 0)) '物流SAL
                sbData.Append(makeCSVColumn("", 0)) 'データ用途
                ' The second argument to makeCSVColumn differs by column kind here: 3 for dates, 1
                ' for amount and tax rate, and 0 for the rest.
                sbData.Append(makeCSVColumn(clsFnc.DB2String(dr(i).Item(ex_IS_TRANS_OWNERSHIP_DATE)), 3)) '取引所有権移転年月日
                sbData.Append(makeCSVColumn("", 0)) '売上仕入区分コード
                sbData.Append(makeCSVColumn(clsFnc.DB2String(dr(i).Item(ex_IS_CLAIM_SIGN)), 0)) '請求符号
                sbData.Append(makeCSVColumn(clsFnc.DB2String(dr(i).Item(ex_IS_CLAIM_PRICE)), 1)) '金額
                sbData.Append(makeCSVColumn(clsFnc.DB2String(dr(i).Item(ex_IS_CLAIM_TYPE)), 0)) '請求区分
                sbData.Append(makeCSVColumn(clsFnc.DB2String(dr(i).Item(ex_IS_UNPAID_CA_TYPE)), 0)) '未確定区分
                sbData.Append(makeCSVColumn(clsFnc.DB2String(dr(i).Item(ex_IS_PAY_CONTENTS)), 0)) '支払内容
                ' With no tax-type code, an empty rate leaves both columns blank, while a present
                ' rate writes type "00" with that rate; a row that has a tax-type code writes both
                ' values from the row.
                If clsFnc.DB2String(dr(i).Item(ex_IS_TAXTYPE_CD)) = String.Empty Then

                    If clsFnc.DB2String(dr(i).Item(ex_IS_TAX_RATE)) = String.Empty Then
                        sbData.Append(makeCSVColumn("", 0)) '消費税区分
                        sbData.Append(makeCSVColumn("", 0)) '消費税率

                    Else
                        sbData.Append(makeCSVColumn("00", 0)) '消費税区分
                        sbData.Append(makeCSVColumn(clsFnc.DB2String(dr(i).Item(ex_IS_TAX_RATE)), 1)) '消費税率

                    End If

                Else
                    sbData.Append(makeCSVColumn(clsFnc.DB2String(dr(i).Item(ex_IS_TAXTYPE_CD)), 0)) '消費税区分
                    sbData.Append(makeCSVColumn(clsFnc.DB2String(dr(i).Item(ex_IS_TAX_RATE)), 1)) '消費税率
                End If

                objSw.WriteLine(removeC(sbData.ToString))

                sbData.Length = 0

            Next

            ' True is returned only after every row has been written; the file is closed in
            ' Finally.
            Return True

        Catch ex As Exception
            ' Exceptions reach the caller unchanged in type. Any lines written before the failure
            ' remain in the file, because Finally only closes the writer.
            Throw ex
        Finally
            If objSw IsNot Nothing Then
                objSw.Close()
            End If

        End Try

    End Function

End Class
