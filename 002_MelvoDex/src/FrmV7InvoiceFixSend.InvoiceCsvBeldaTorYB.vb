' Writes invoice send data from a DataSet's first table to a Shift_JIS CSV file in two layouts,
' and adds a helper that picks a column value or a fixed value. Each writer numbers the rows into
' ex_IS_SEQUENTIAL and writes one H header line from info and strSendDate. It then walks the rows
' in order, writing an A line when the payer grouping key changes, a B line when the claim key
' changes or right after an A, and one C line per row. Grouping compares each row only with the
' previous row, so rows must arrive sorted by those keys or A and B lines repeat. Both writers use
' the form members info, strSendDate and strClaimDay and the helpers makeCSVColumn and removeC,
' and the YB writer also sets SendRecordCount.
Imports System.IO
Imports System.Text
Imports System.Data.OleDb
Imports IT2CommonLib

Partial Public Class FrmV7InvoiceFixSend
    Inherits System.Windows.Forms.Form

#Region "メンバー定数"

#End Region

#Region "クラス変数"

#End Region

#Region "入出力項目"

#End Region

#Region "100社向け出力処理"

#Region "請求確定データ"

#Region "１００社向けInvoice　CSVファイルの作成"
    ''' <summary>
    ''' １００社向けInvoice　CSVデータセットをCSVファイル出力する処理
    ''' </summary>
    ''' <param name="outDs">出力内容データセット</param>
    ''' <param name="strCSVFilePath">出力先ファイルパス</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function OutputDS2CSV_Invoice_for_BeldaTor(ByRef outDs As DataSet, ByVal strCSVFilePath As String) As Boolean
        ' Declared outside Try so Finally can reach it; it stays Nothing when outDs is Nothing,
        ' and Finally then skips Close.
        Dim OutputCsvData As StreamWriter = Nothing
        Try
            ' A Nothing dataset is the only case that returns False; any other failure comes back
            ' as a rethrown exception, and success returns True.
            If outDs Is Nothing Then
                Return False
            End If
            Dim CsvStr As String       'CSV文字列
            Dim newPayerCd As String = String.Empty        '支払先コード比較用
            Dim newPayerBuyercd As String = String.Empty   '支払先仕入先コード比較用
            Dim newClaimCD As String = String.Empty        '請求先コード比較用
            Dim newClaimPayerCD As String = String.Empty   '請求先支払先コード比較用

            Dim OutputHIflg As Boolean = False     'ヘッダ出力済フラグ
            Dim OutputBIflg As Boolean = False     'B行出力済フラグ
            Dim clsFnc As New ClsFuncDataSet       'DB取得用関数クラス

            ' The False argument overwrites an existing file instead of appending to it, and every
            ' line is encoded as Shift_JIS.
            OutputCsvData = New StreamWriter(strCSVFilePath, False, Encoding.GetEncoding("Shift_JIS"))

            ' Numbers the rows in place in the caller's DataSet. Indexes 0 to 99998 get 1 to
            ' 99999, and any later row is capped at 99999, so index 100000 also gets 99999. This
            ' layout never prints the number, but the values remain in the DataSet afterward.
            For i As Integer = 0 To outDs.Tables(0).Rows.Count - 1
                If i > 99998 Then
                    outDs.Tables(0).Rows(i).Item(ex_IS_SEQUENTIAL) = 99999
                Else
                    outDs.Tables(0).Rows(i).Item(ex_IS_SEQUENTIAL) = i + 1
                End If
            Next
            ''送信レコードを取得
            Dim motoDr() As DataRow = outDs.Tables(0).Select '検索条件と一致する行の配列を返す
            Dim StrBld As StringBuilder
            ''ヘッダーレコード作成
            StrBld = New StringBuilder
            ' The H header holds sender fields from info, then the send time formatted as
            ' yyyyMMddHHmmssfff as the identifier, the literal document type, and the send time in
            ' a second, ISO-like format.
            StrBld.Append(makeCSVColumn("H", 0))
            StrBld.Append(makeCSVColumn(info.USER_CODE, 0))                    'データ送信元識別子
            StrBld.Append(makeCSVColumn(info.USER_SBDH_ID_PUBLISHER, 0))
            StrBld.Append(makeCSVColumn(info.CHAIN_SBDH_ID, 0))
            StrBld.Append(makeCSVColumn(info.CHAIN_SBDH_ID_PUBLISHER, 0))
            StrBld.Append(makeCSVColumn(info.CHAIN_SBDH_TYPE_VERSION, 0))
            StrBld.Append(Format(strSendDate, "yyyyMMddHHmmssfff") & ",")
            StrBld.Append("Invoice,")
            StrBld.Append(Format(strSendDate, "yyyy-MM-ddTHH:mm:ss") & ",")

            ' The test marker is "1" only when TEST_FLG_CLAIM is 1 and is empty otherwise, so the
            ' column positions stay the same in both cases.
            If info.TEST_FLG_CLAIM = 1 Then
                StrBld.Append("1,")
            Else
                StrBld.Append(",")
            End If

            StrBld.Append(",")
            ' The message name reuses the identifier's time pattern, so both fields carry the same
            ' stamp.
            StrBld.Append("MSG-Invoice" & Format(strSendDate, "yyyyMMddHHmmssfff") & ",") 'ファイル名
            StrBld.Append(",")
            StrBld.Append(",")
            StrBld.Append(",")
            StrBld.Append(",")
            StrBld.Append(",")
            StrBld.Append(",")
            StrBld.Append(",")
            StrBld.Append(String.Empty)
            ' The header is written exactly as built, without the removeC pass that the A, B and C
            ' lines go through.
            OutputCsvData.WriteLine(StrBld.ToString) 'CSVファイルの書き込み
            StrBld.Length = 0

            ' Resetting the previous keys to empty makes the first row open both an A line and a B
            ' line, because every built key ends in a comma and so never equals an empty string.
            OutputHIflg = False                    'ヘッダー未登録状態
            OutputBIflg = False
            newPayerBuyercd = String.Empty
            newClaimCD = String.Empty

            For i As Integer = 0 To motoDr.Length - 1 Step 1
                'Aレコード作成判定
                newPayerCd = clsFnc.DB2String(motoDr(i).Item(ex_IS_PAYER_CD)) & ","

                newPayerCd += clsFnc.DB2String(motoDr(i).Item(ex_IS_BUYER_CD)) & ","

                newClaimPayerCD = clsFnc.DB2String(motoDr(i).Item(ex_IS_CLAIM_CD)) & ","

                ' A new payer key also forces a B line, so every A line is followed by a B line
                ' even when the claim code hasn't changed.
                If newPayerCd.Equals(newPayerBuyercd) = False Then
                    OutputHIflg = True
                    OutputBIflg = True
                    newPayerBuyercd = newPayerCd
                End If

                If OutputHIflg = True Then
                    StrBld.Append(makeCSVColumn("A", 0))
                    StrBld.Append(makeCSVColumn(clsFnc.DB2String(motoDr(i).Item(ex_IS_PAYER_CD)), 0))
                    StrBld.Append(makeCSVColumn("0", 0))
                    StrBld.Append(makeCSVColumn("", 0))
                    StrBld.Append(makeCSVColumn("", 0))

                    StrBld.Append(makeCSVColumn(clsFnc.DB2String(motoDr(i).Item(ex_IS_BUYER_CD)), 0))
                    StrBld.Append(makeCSVColumn("0", 0))
                    StrBld.Append(makeCSVColumn("", 0))
                    StrBld.Append(makeCSVColumn("", 0))

                    OutputCsvData.WriteLine(removeC(StrBld.ToString))
                    StrBld.Length = 0
                    OutputHIflg = False
                End If

                'Bレコード作成判定
                If newClaimPayerCD.Equals(newClaimCD) = False Then
                    OutputBIflg = True
                    newClaimCD = newClaimPayerCD
                End If

                If OutputBIflg = True Then
                    StrBld.Append(makeCSVColumn("B", 0))
                    ' This layout puts the sender's USER_CODE in the B line, not the row's claim
                    ' code, and strClaimDay is the same in every B line of the file.
                    StrBld.Append(makeCSVColumn(info.USER_CODE, 0))
                    StrBld.Append(makeCSVColumn("0", 0))
                    StrBld.Append(makeCSVColumn("", 0))
                    StrBld.Append(makeCSVColumn("", 0))
                    StrBld.Append(makeCSVColumn("", 0))

                    StrBld.Append(makeCSVColumn(strClaimDay, 3))
                    StrBld.Append(makeCSVColumn("", 0))
                    OutputCsvData.WriteLine(removeC(StrBld.ToString))
                    StrBld.Length = 0
                    OutputBIflg = False
                End If

                'Cレコード作成
                StrBld.Append(makeCSVColumn("C", 0))
                StrBld.Append(makeCSVColumn(clsFnc.DB2String(motoDr(i).Item(ex_IS_TRADE_NUMBER)), 0))
                StrBld.Append(makeCSVColumn("", 0))
                StrBld.Append(makeCSVColumn("", 0))
                StrBld.Append(makeCSVColumn(clsFnc.DB2String(motoDr(i).Item(ex_IS_SHIPLOC_CD)), 0))
                StrBld.Append(makeCSVColumn("0", 0))
                StrBld.Append(makeCSVColumn("", 0))
                StrBld.Append(makeCSVColumn("", 0))
                Dim strSellerCdTmp As String = clsFnc.DB2String(motoDr(i).Item(ex_IS_SELLER_CD))
                ' Both branches append four fields, so the columns after the seller block keep
                ' their positions whether or not a seller code exists.
                If strSellerCdTmp <> String.Empty Then
                    StrBld.Append(makeCSVColumn(clsFnc.DB2String(motoDr(i).Item(ex_IS_SELLER_CD)), 0))
                    StrBld.Append(makeCSVColumn("0", 0))
                    StrBld.Append(makeCSVColumn("", 0))
                    StrBld.Append(makeCSVColumn("", 0))
                Else
                    StrBld.Append(makeCSVColumn("", 0))
                    StrBld.Append(makeCSVColumn("", 0))
                    StrBld.Append(makeCSVColumn("", 0))
                    StrBld.Append(makeCSVColumn("", 0))
                End If
                StrBld.Append(makeCSVColumn(clsFnc.DB2String(motoDr(i).Item(ex_IS_MAJOR_CATEG)), 0))
                ' The "0" follows the major category only when a category is present; otherwise
                ' the pair is two empty fields.
                If clsFnc.DB2String(motoDr(i).Item(ex_IS_MAJOR_CATEG)) <> String.Empty Then
                    StrBld.Append(makeCSVColumn("0", 0))
                Else
                    StrBld.Append(makeCSVColumn("", 0))
                End If
                StrBld.Append(makeCSVColumn(clsFnc.DB2String(motoDr(i).Item(ex_IS_TRANS_OWNERSHIP_DATE)), 3))
                StrBld.Append(makeCSVColumn("", 0))
                StrBld.Append(makeCSVColumn(clsFnc.DB2String(motoDr(i).Item(ex_IS_CLAIM_SIGN)), 0))
                StrBld.Append(makeCSVColumn(clsFnc.DB2String(motoDr(i).Item(ex_IS_CLAIM_PRICE)), 1))
                StrBld.Append(makeCSVColumn("", 0))
                StrBld.Append(makeCSVColumn("", 0))
                StrBld.Append(makeCSVColumn(clsFnc.DB2String(motoDr(i).Item(ex_IS_PAY_CONTENTS)), 0))
                ' The tax pair is two empty fields when there is no tax type and no rate. With no
                ' tax type but a rate, it is "00" plus the rate, so rate 8 gives "00","8". With a
                ' tax type, it is the type plus whatever rate the row has.
                If clsFnc.DB2String(motoDr(i).Item(ex_IS_TAXTYPE_CD)) = String.Empty Then
                    If clsFnc.DB2String(motoDr(i).Item(ex_IS_TAX_RATE)) = String.Empty Then
                        StrBld.Append(makeCSVColumn("", 0))
                        StrBld.Append(makeCSVColumn("", 0))
                    Else
                        StrBld.Append(makeCSVColumn("00", 0))
                        StrBld.Append(makeCSVColumn(clsFnc.DB2String(motoDr(i).Item(ex_IS_TAX_RATE)), 1))
                    End If
                Else
                    StrBld.Append(makeCSVColumn(clsFnc.DB2String(motoDr(i).Item(ex_IS_TAXTYPE_CD)), 0))
                    StrBld.Append(makeCSVColumn(clsFnc.DB2String(motoDr(i).Item(ex_IS_TAX_RATE)), 1))
                End If

                ''Cレコード書き込み
                OutputCsvData.WriteLine(removeC(StrBld.ToString))
                ' Setting the length to zero empties the builder so it can be reused for the next
                ' line.
                StrBld.Length = 0
            Next

            '正常リターン
            Return True

        Catch ex As Exception
            ' The exception goes back to the caller; Finally still closes the writer, so a partly
            ' written file is not left open.
            Throw ex
        Finally
            If OutputCsvData IsNot Nothing Then
                OutputCsvData.Close()
            End If
        End Try
    End Function

#End Region

#Region "１００社向けInvoice　CSVファイルの作成"
    ''' <summary>
    ''' １００社向けInvoice　CSVデータセットをCSVファイル出力する処理
    ''' </summary>
    ''' <param name="outDs">出力内容データセット</param>
    ''' <param name="strCSVFilePath">出力先ファイルパス</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function OutputDS2CSV_Invoice_YB(ByRef outDs As DataSet, ByVal strCSVFilePath As String) As Boolean
        ' Declared outside Try so Finally can close it; it stays Nothing when outDs is Nothing.
        Dim OutputCsvData As StreamWriter = Nothing
        Try
            If outDs Is Nothing Then
                Return False
            End If
            Dim CsvStr As String       'CSV文字列
            Dim newPayerCd As String = String.Empty        '支払先コード比較用
            Dim newPayerBuyercd As String = String.Empty   '支払先仕入先コード比較用
            Dim newClaimCD As String = String.Empty        '請求先コード比較用
            Dim newClaimPayerCD As String = String.Empty   '請求先支払先コード比較用

            Dim OutputHIflg As Boolean = False     'ヘッダ出力済フラグ
            Dim OutputBIflg As Boolean = False     'B行出力済フラグ
            Dim clsFnc As New ClsFuncDataSet       'DB取得用関数クラス
            ' Built below from CHAIN_SBDH_ID, USER_CODE and the send time formatted with a single
            ' trailing f (tenths of a second), joined by hyphens. It serves as the header
            ' identifier and, with a "MSG-" prefix, as the message name.
            Dim fName As String = String.Empty

            OutputCsvData = New StreamWriter(strCSVFilePath, False, Encoding.GetEncoding("Shift_JIS"))

            ''送信レコードを取得
            For i As Integer = 0 To outDs.Tables(0).Rows.Count - 1
                ' Same capped numbering as the other layout, but here the value matters because
                ' the C lines print ex_IS_SEQUENTIAL, so every row after the 99999th prints 99999.
                If i > 99998 Then
                    outDs.Tables(0).Rows(i).Item(ex_IS_SEQUENTIAL) = 99999
                Else
                    outDs.Tables(0).Rows(i).Item(ex_IS_SEQUENTIAL) = i + 1
                End If
            Next

            Dim motoDr() As DataRow = outDs.Tables(0).Select '検索条件と一致する行の配列を返す
            ' Publishes the row count, which equals the number of C lines, through the form member
            ' SendRecordCount. It is set before any detail line is written, so it holds its value
            ' even if writing fails later.
            SendRecordCount = motoDr.Length


            Dim StrBld As StringBuilder
            ''ヘッダーレコード作成
            StrBld = New StringBuilder
            fName = info.CHAIN_SBDH_ID & "-"
            fName = fName & info.USER_CODE & "-"
            fName = fName & Format(strSendDate, "yyyyMMddHHmmssf")
            StrBld.Append(makeCSVColumn("H", 0))
            StrBld.Append(makeCSVColumn(info.USER_CODE, 0))                    'データ送信元識別子
            StrBld.Append(makeCSVColumn(info.USER_SBDH_ID_PUBLISHER, 0))
            StrBld.Append(makeCSVColumn(info.CHAIN_SBDH_ID, 0))
            StrBld.Append(makeCSVColumn(info.CHAIN_SBDH_ID_PUBLISHER, 0))
            StrBld.Append(makeCSVColumn(info.CHAIN_SBDH_TYPE_VERSION, 0))
            StrBld.Append(fName & ",")
            StrBld.Append("Invoice,")
            StrBld.Append(Format(strSendDate, "yyyy-MM-ddTHH:mm:ss") & ",")
            ' This layout has no test marker, so both of these fields stay empty.
            StrBld.Append(",")
            StrBld.Append(",")
            StrBld.Append("MSG-" & fName & ",")               'ファイル名
            StrBld.Append(",")
            StrBld.Append(",")
            StrBld.Append(",")
            StrBld.Append(",")
            StrBld.Append(",")
            StrBld.Append(",")
            StrBld.Append(",")
            StrBld.Append(String.Empty)
            OutputCsvData.WriteLine(StrBld.ToString) 'CSVファイルの書き込み
            StrBld.Length = 0

            OutputHIflg = False                    'ヘッダー未登録状態
            OutputBIflg = False
            newPayerBuyercd = String.Empty
            newClaimCD = String.Empty

            For i As Integer = 0 To motoDr.Length - 1 Step 1
                'Aレコード作成判定
                newPayerCd = clsFnc.DB2String(motoDr(i).Item(ex_IS_PAYER_CD)) & ","

                newPayerCd += "0,"

                ' Mid returns at most two characters, so a one-character location code is kept
                ' whole.
                newPayerCd += Mid(clsFnc.DB2String(motoDr(i).Item(ex_IS_SHIPLOC_CD)), 1, 2) & ","
                newPayerCd += "0,"
                ' The claim key has a constant suffix, so only the claim code decides whether it
                ' changes.
                newClaimPayerCD = clsFnc.DB2String(motoDr(i).Item(ex_IS_CLAIM_CD)) & ","
                newClaimPayerCD += "0,"

                If newPayerCd.Equals(newPayerBuyercd) = False Then
                    OutputHIflg = True
                    OutputBIflg = True
                    newPayerBuyercd = newPayerCd
                End If

                If OutputHIflg = True Then
                    StrBld.Append(makeCSVColumn("A", 0))
                    StrBld.Append(makeCSVColumn(clsFnc.DB2String(motoDr(i).Item(ex_IS_PAYER_CD)), 0))
                    StrBld.Append(makeCSVColumn("0", 0))
                    StrBld.Append(makeCSVColumn("", 0))
                    StrBld.Append(makeCSVColumn("", 0))

                    StrBld.Append(makeCSVColumn(Mid(clsFnc.DB2String(motoDr(i).Item(ex_IS_SHIPLOC_CD)), 1, 2), 0))
                    StrBld.Append(makeCSVColumn("0", 0))
                    StrBld.Append(makeCSVColumn("", 0))
                    StrBld.Append(makeCSVColumn("", 0))

                    OutputCsvData.WriteLine(removeC(StrBld.ToString))
                    StrBld.Length = 0
                    OutputHIflg = False
                End If

                'Bレコード作成判定
                If newClaimPayerCD.Equals(newClaimCD) = False Then
                    OutputBIflg = True
                    newClaimCD = newClaimPayerCD
                End If

                If OutputBIflg = True Then
                    StrBld.Append(makeCSVColumn("B", 0))

                    ' Unlike the other layout, this B line carries the row's claim code.
                    StrBld.Append(makeCSVColumn(clsFnc.DB2String(motoDr(i).Item(ex_IS_CLAIM_CD)), 0))
                    StrBld.Append(makeCSVColumn("0", 0))
                    StrBld.Append(makeCSVColumn("", 0))
                    StrBld.Append(makeCSVColumn("", 0))
                    StrBld.Append(makeCSVColumn("", 0))

                    StrBld.Append(makeCSVColumn(strClaimDay, 3))
                    StrBld.Append(makeCSVColumn("", 0))
                    OutputCsvData.WriteLine(removeC(StrBld.ToString))
                    StrBld.Length = 0
                    OutputBIflg = False
                End If

                'Cレコード作成
                StrBld.Append(makeCSVColumn("C", 0))
                StrBld.Append(makeCSVColumn(clsFnc.DB2String(motoDr(i).Item(ex_IS_TRADE_NUMBER)), 0))
                ' The issue code and the sequence number assigned above follow the trade number.
                StrBld.Append(makeCSVColumn(clsFnc.DB2String(motoDr(i).Item(ex_IS_ISSUE_CD)), 0))
                StrBld.Append(makeCSVColumn(clsFnc.DB2String(motoDr(i).Item(ex_IS_SEQUENTIAL)), 1))
                StrBld.Append(makeCSVColumn(clsFnc.DB2String(motoDr(i).Item(ex_IS_SHIPLOC_CD)), 0))
                StrBld.Append(makeCSVColumn("0", 0))
                StrBld.Append(makeCSVColumn("", 0))
                StrBld.Append(makeCSVColumn("", 0))
                Dim strSellerCdTmp As String = clsFnc.DB2String(motoDr(i).Item(ex_IS_SELLER_CD))
                If strSellerCdTmp <> String.Empty Then
                    StrBld.Append(makeCSVColumn(clsFnc.DB2String(motoDr(i).Item(ex_IS_SELLER_CD)), 0))
                    StrBld.Append(makeCSVColumn("0", 0))
                    StrBld.Append(makeCSVColumn("", 0))
                    StrBld.Append(makeCSVColumn("", 0))
                Else
                    StrBld.Append(makeCSVColumn("", 0))
                    StrBld.Append(makeCSVColumn("", 0))
                    StrBld.Append(makeCSVColumn("", 0))
                    StrBld.Append(makeCSVColumn("", 0))
                End If
                ' These fields are fixed: "0" before the sub major category even when it is empty,
                ' "01" before the payment contents, and two empty trailing fields instead of a tax
                ' pair.
                StrBld.Append(makeCSVColumn("0", 0))
                StrBld.Append(makeCSVColumn(clsFnc.DB2String(motoDr(i).Item(ex_IS_SUB_MAJOR_CATEG)), 0))
                StrBld.Append(makeCSVColumn(clsFnc.DB2String(motoDr(i).Item(ex_IS_TRANS_OWNERSHIP_DATE)), 3))
                StrBld.Append(makeCSVColumn("", 0))
                StrBld.Append(makeCSVColumn(clsFnc.DB2String(motoDr(i).Item(ex_IS_CLAIM_SIGN)), 0))
                StrBld.Append(makeCSVColumn(clsFnc.DB2String(motoDr(i).Item(ex_IS_CLAIM_PRICE)), 1))
                StrBld.Append(makeCSVColumn("", 0))
                StrBld.Append(makeCSVColumn("01", 0))
                StrBld.Append(makeCSVColumn(clsFnc.DB2String(motoDr(i).Item(ex_IS_PAY_CONTENTS)), 0))
                StrBld.Append(makeCSVColumn("", 0))
                StrBld.Append(makeCSVColumn("", 0))
                OutputCsvData.WriteLine(removeC(StrBld.ToString))
                StrBld.Length = 0
            Next

            '正常リターン
            Return True

        Catch ex As Exception
            ' The exception is rethrown after Finally closes the writer.
            Throw ex
        Finally
            If OutputCsvData IsNot Nothing Then
                OutputCsvData.Close()
            End If
        End Try
    End Function

#End Region


#End Region

#End Region

    ''' <summary>
    ''' CSVレイアウト出力データの取得
    ''' </summary>
    ''' <param name="targetDr">対象データ行</param>
    ''' <param name="returnTarget">返却対象データ</param>
    ''' <param name="FixFlag">固定値出力フラグ</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function getInputString(ByVal targetDr As DataRow, ByVal returnTarget As String, ByVal FixFlag As Boolean, ByVal strColumn As String) As String
        ' When FixFlag is False, the result is the value of column returnTarget; when True,
        ' returnTarget itself is returned as a literal. In both cases the result is empty when
        ' column strColumn is empty, so that column acts as a gate. With FixFlag True and
        ' returnTarget "0", an empty strColumn gives "" and a filled one gives "0".
        Try
            Dim clsFnc As New ClsFuncDataSet         'DB取得用関数クラス
            Dim dataString As String = String.Empty  '比較用引数
            Dim returnString As String = String.Empty '返却文字列
            If FixFlag = False Then
                returnString = clsFnc.DB2String(targetDr.Item(returnTarget))
            Else
                returnString = returnTarget
            End If

            ' dataString is never changed from empty, so this test depends only on whether
            ' strColumn's value is empty. A column name that doesn't exist makes Item throw, and
            ' that exception is rethrown.
            If (dataString & clsFnc.DB2String(targetDr.Item(strColumn))) = String.Empty Then
                Return String.Empty
            End If

            Return returnString
        Catch ex As Exception
            Throw ex
        End Try

    End Function

End Class
