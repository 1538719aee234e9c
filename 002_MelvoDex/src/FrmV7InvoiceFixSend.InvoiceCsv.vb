' Writes the rows of the first table of a DataSet to a Shift_JIS CSV file as a hierarchical
' invoice message. The file holds one H header line first, then one line per row in table order,
' each preceded by A and B lines when their groups change. The header carries the row count and an
' identifier built from the shared info settings and strSendDate, and it stores that count in
' SendRecordCount. A-line and B-line output is driven by comparing each row's payer/buyer key and
' claim key with the previous row's. Every field goes through makeCSVColumn, and the A, B and C
' lines also pass through removeC before writing.
Option Strict Off
Option Explicit On

Imports IT2InOutCtl.IT2InOutCtl
Imports CyveVex.CyveVex
Imports BMS13ClaimCreate.BMS13ClaimCreate
Imports IT2PrintOut.IT2PrintOut
Imports IT2AcceptReturn.IT2AcceptReturn
Imports IT2DBCtl.IT2DBCtl
Imports IT2Communication.IT2Communication
Imports IT2CommonLib.IT2CommonLib
Imports IT2ScreenCtl.IT2ScreenCtl

Partial Public Class FrmV7InvoiceFixSend
    Inherits System.Windows.Forms.Form


#Region "システム共通変数の定義--必ずこのままで使用"

#End Region

#Region "システム共通変数の定義--必ずこのままで使用"

    ''************************************************************
    '   (請求書請求書データ　ＣＳＶ出力用)
    ''************************************************************

#End Region

    'csvデータ設定用(ディクショナリー)

    Private Function OutputDS2CSV_Invoice(ByRef outDs As DataSet, ByVal strCSVFilePath As String) As Boolean
        ' Declared outside the Try so the Finally block can close it even when opening the file or
        ' writing a row throws.
        Dim writer As System.IO.StreamWriter = Nothing
        Try
            ' A missing DataSet returns False before any file is created or overwritten.
            If outDs Is Nothing Then Return False

            Dim outDR() As DataRow
            Dim str_keijibeforekanaNO As String = String.Empty
            Dim str_keijibeforekanaNO_row As String = String.Empty
            Dim str_seikyuNO As String = String.Empty
            Dim str_seikyuNO_row As String = String.Empty
            Dim h_flg As Boolean = False
            Dim ct_flg As Boolean = False
            Dim commonCls As New IT2CommonLib.ClsFuncDataSet
            ' 日付・税率を C レコードの書式 (yyyyMMdd・余分な小数桁なし) にする
            Dim fmt = Function(v As Object, style As String) If(IsDBNull(v), "", Format(v, style))
            ' The False argument truncates any existing file at this path, so each call produces a
            ' complete new file.
            writer = New System.IO.StreamWriter(strCSVFilePath, False, System.Text.Encoding.GetEncoding("Shift_JIS"))
            outDR = outDs.Tables(0).Select()
            ' Select() with no filter or sort returns every row of Tables(0) in table order, so
            ' this count matches the number of C lines written below and is written into header
            ' field ⑩.
            SendRecordCount = outDR.Length

            Dim t_str As New System.Text.StringBuilder

            'ヘッダー作成
            t_str.Append(makeCSVColumn("H", 0))
            ' The H line takes its sender/receiver identifiers from the shared info object rather
            ' than from the DataSet, so it is the same for every row.
            t_str.Append(makeCSVColumn(info.USER_SBDH_ID, 0))
            t_str.Append(makeCSVColumn(info.USER_SBDH_ID_PUBLISHER, 0))
            t_str.Append(makeCSVColumn(info.CHAIN_SBDH_ID, 0))
            t_str.Append(makeCSVColumn(info.CHAIN_SBDH_ID_PUBLISHER, 0))
            t_str.Append(makeCSVColumn(info.CHAIN_SBDH_TYPE_VERSION, 0))

            'データ作成基本情報
            '①
            t_str.Append(info.USER_SBDH_ID & "-" & info.CHAIN_SBDH_ID & "-" & Format(strSendDate, "yyyyMMddHHmmss") & ",")
            '②
            t_str.Append("Invoice,")
            '③
            t_str.Append(Format(strSendDate, "yyyy-MM-ddTHH:mm:ss") & ",")
            '④
            If info.TEST_FLG_CLAIM = 1 Then
                ' Only a value of exactly 1 marks the message as a test; any other value leaves
                ' field ④ empty.
                t_str.Append("1,")
            Else
                t_str.Append(",")
            End If
            '⑤
            t_str.Append(",")
            '⑥
            t_str.Append("MSG-" & info.USER_SBDH_ID & "-" & info.CHAIN_SBDH_ID & "-" & Format(strSendDate, "yyyyMMddHHmmss") & ",")
            '⑦
            t_str.Append(",")
            '⑧
            t_str.Append(",")
            '⑨
            t_str.Append(",")
            '⑩
            t_str.Append(SendRecordCount & ",")
            '⑪
            t_str.Append(",")
            '⑫
            t_str.Append(",")
            '⑬
            t_str.Append(",")
            '⑭
            t_str.Append(String.Empty)

            ' The H line is written without removeC, unlike the A, B and C lines. The builder is
            ' then cleared so the next record starts empty.
            writer.WriteLine(t_str.ToString)
            t_str.Length = 0

            ' Both keys start empty, and a built key always holds at least its commas, so it can
            ' never equal an empty string; the first row therefore always writes an A line and a B
            ' line.
            h_flg = False
            ct_flg = False
            str_keijibeforekanaNO_row = String.Empty
            str_seikyuNO_row = String.Empty

            ' Grouping depends on row order only. If rows for the same payer/buyer or claim key
            ' are not adjacent, their A or B lines are written again at each change.
            For i As Integer = 0 To outDR.Length - 1
                '取引先区分：無(請求先)
                '法人(得意先)
                str_keijibeforekanaNO = commonCls.DB2String(outDR(i).Item(ex_IS_PAYER_CD)) & ","
                ' The trailing commas keep the joined key unambiguous: code "12" with GLN "3"
                ' gives "12,3,", which differs from code "1" with GLN "23", giving "1,23,".
                str_keijibeforekanaNO = str_keijibeforekanaNO & commonCls.DB2String(outDR(i).Item(ex_IS_PAYER_GLN)) & ","
                '法人(統括請求先)
                str_keijibeforekanaNO = str_keijibeforekanaNO & commonCls.DB2String(outDR(i).Item(ex_IS_BUYER_CD)) & ","
                str_keijibeforekanaNO = str_keijibeforekanaNO & commonCls.DB2String(outDR(i).Item(ex_IS_BUYER_GLN)) & ","
                '取引先区分：請求先
                '法人(得意先)
                str_seikyuNO = commonCls.DB2String(outDR(i).Item(ex_IS_CLAIM_CD)) & ","
                str_seikyuNO = str_seikyuNO & commonCls.DB2String(outDR(i).Item(ex_IS_CLAIM_GLN)) & ","

                ' A changed payer/buyer key raises both flags, so a new A group always gets a
                ' fresh B line even when the claim key matches the previous row's.
                If str_keijibeforekanaNO.Equals(str_keijibeforekanaNO_row) = False Then
                    h_flg = True
                    ct_flg = True
                    str_keijibeforekanaNO_row = str_keijibeforekanaNO
                End If

                '支払先レコードが出力されていない場合
                If h_flg = True Then
                    'Headerbの作成
                    t_str.Append(makeCSVColumn("A", 0))
                    '取引区分：無(請求先)
                    '法人(得意先)
                    t_str.Append(makeCSVColumn(commonCls.DB2String(outDR(i).Item(ex_IS_PAYER_CD)), 0))
                    ' An empty payer GLN is written as "0" instead of a blank column. The buyer,
                    ' ship-location and seller GLNs below follow the same rule.
                    If commonCls.DB2String(outDR(i).Item(ex_IS_PAYER_GLN)) = String.Empty Then
                        t_str.Append(makeCSVColumn("0", 0))
                    Else
                        t_str.Append(makeCSVColumn(commonCls.DB2String(outDR(i).Item(ex_IS_PAYER_GLN)), 0))
                    End If

                    t_str.Append(makeCSVColumn(commonCls.DB2String(outDR(i).Item(ex_IS_PAYER_NAME)), 0))
                    t_str.Append(makeCSVColumn(commonCls.DB2String(outDR(i).Item(ex_IS_PAYER_KANA)), 0))

                    '法人(統括請求先)
                    t_str.Append(makeCSVColumn(commonCls.DB2String(outDR(i).Item(ex_IS_BUYER_CD)), 0))

                    '2013/08/13 CSV修正 Mod Start ------------------------------
                    '法人(統括請求先GLN)がブランクの場合
                    If commonCls.DB2String(outDR(i).Item(ex_IS_BUYER_GLN)) = String.Empty Then
                        t_str.Append(makeCSVColumn("0", 0))
                    Else
                        t_str.Append(makeCSVColumn(commonCls.DB2String(outDR(i).Item(ex_IS_BUYER_GLN)), 0))
                    End If
                    '2013/08/13 CSV修正 Mod End --------------------------------

                    t_str.Append(makeCSVColumn(commonCls.DB2String(outDR(i).Item(ex_IS_BUYER_NAME)), 0))
                    t_str.Append(makeCSVColumn(commonCls.DB2String(outDR(i).Item(ex_IS_BUYER_KANA)), 0))

                    ' The flag is cleared after writing so the A line appears once per group,
                    ' until the key changes again.
                    writer.WriteLine(removeC(t_str.ToString))
                    t_str.Length = 0
                    h_flg = False
                End If

                ' The claim key is tracked separately from the payer/buyer key, so several B
                ' groups can sit under one A group.
                If str_seikyuNO.Equals(str_seikyuNO_row) = False Then
                    ct_flg = True
                    str_seikyuNO_row = str_seikyuNO
                End If
                If ct_flg = True Then
                    t_str.Append(makeCSVColumn("B", 0))
                    '法人(得意先)
                    t_str.Append(makeCSVColumn(commonCls.DB2String(outDR(i).Item(ex_IS_CLAIM_CD)), 0))

                    t_str.Append(makeCSVColumn(commonCls.DB2String(outDR(i).Item(ex_IS_CLAIM_GLN)), 0))
                    t_str.Append(makeCSVColumn(commonCls.DB2String(outDR(i).Item(ex_IS_CLAIM_NAME)), 0))
                    t_str.Append(makeCSVColumn(commonCls.DB2String(outDR(i).Item(ex_IS_CLAIM_KANA)), 0))
                    '20180329 法人コード対応

                    t_str.Append(makeCSVColumn(String.Empty, 3))
                    ' strClaimDay is a form-level value, so every B line in the file carries the
                    ' same date, whatever the row holds.
                    t_str.Append(makeCSVColumn(strClaimDay, 3))

                    t_str.Append(makeCSVColumn(commonCls.DB2String(outDR(i).Item(ex_IS_CLAIM_NO)), 0))

                    writer.WriteLine(removeC(t_str.ToString))
                    t_str.Length = 0
                    ct_flg = False
                End If

                ' One C line is written for every row, after any A or B line that the row
                ' triggered.
                t_str.Append(makeCSVColumn("C", 0))
                t_str.Append(makeCSVColumn(commonCls.DB2String(outDR(i).Item(ex_IS_TRADE_NUMBER)), 0))
                t_str.Append(makeCSVColumn(commonCls.DB2String(outDR(i).Item(ex_IS_ISSUE_CD)), 0))
                '2013/08/06 SEQUENTIALのMAX桁数2桁を守るように修正
                '桁あふれを起こす可能性があるので、数値として取り込みする
                t_str.Append(makeCSVColumn(commonCls.DB2String(outDR(i).Item(ex_IS_SEQUENTIAL)), 1))

                '出荷市場/出荷センター
                t_str.Append(makeCSVColumn(commonCls.DB2String(outDR(i).Item(ex_IS_SHIPLOC_CD)), 0))
                '2013/08/14　出荷センターGLNの登録がない場合0を出力するように修正　Mod Start -------------
                If commonCls.DB2String(outDR(i).Item(ex_IS_SHIPLOC_GLN)) = String.Empty Then
                    ' Same "0"-for-blank GLN rule as the A record, applied to the shipping
                    ' location.
                    t_str.Append(makeCSVColumn("0", 0))
                Else
                    t_str.Append(makeCSVColumn(commonCls.DB2String(outDR(i).Item(ex_IS_SHIPLOC_GLN)), 0))
                End If
                '2013/08/14　出荷センターGLNの登録がない場合0を出力するように修正　Mod End ---------------
                t_str.Append(makeCSVColumn(commonCls.DB2String(outDR(i).Item(ex_IS_SHIPLOC_NAME)), 0))
                t_str.Append(makeCSVColumn(commonCls.DB2String(outDR(i).Item(ex_IS_SHIPLOC_KANA)), 0))

                ' With no seller code, all four seller columns are left blank, and the blank-GLN
                ' "0" substitution is skipped. The column count stays the same in both branches.
                If commonCls.DB2String(outDR(i).Item(ex_IS_SELLER_CD)) = String.Empty Then
                    t_str.Append(makeCSVColumn("", 0))
                    t_str.Append(makeCSVColumn("", 0))
                    t_str.Append(makeCSVColumn("", 0))
                    t_str.Append(makeCSVColumn("", 0))
                Else
                    t_str.Append(makeCSVColumn(commonCls.DB2String(outDR(i).Item(ex_IS_SELLER_CD)), 0))
                    If commonCls.DB2String(outDR(i).Item(ex_IS_SELLER_GLN)) = String.Empty Then
                        t_str.Append(makeCSVColumn("0", 0))
                    Else
                        t_str.Append(makeCSVColumn(commonCls.DB2String(outDR(i).Item(ex_IS_SELLER_GLN)), 0))
                    End If
                    t_str.Append(makeCSVColumn(commonCls.DB2String(outDR(i).Item(ex_IS_SELLER_NAME)), 0))
                    t_str.Append(makeCSVColumn(commonCls.DB2String(outDR(i).Item(ex_IS_SELLER_KANA)), 0))
                End If

                'no100-3956_CC上の内容がブランクの場合
                If commonCls.DB2String(outDR(i).Item(ex_IS_MAJOR_CATEG)) = String.Empty AndAlso commonCls.DB2String(outDR(i).Item(ex_IS_SUB_MAJOR_CATEG)) = String.Empty Then
                    ' When both category values are blank, both columns stay blank. When only one
                    ' is blank, that one becomes "0". For example, major "12" with an empty
                    ' sub-category gives "12" and "0".
                    t_str.Append(makeCSVColumn("", 0))
                    t_str.Append(makeCSVColumn("", 0))
                Else
                    If commonCls.DB2String(outDR(i).Item(ex_IS_MAJOR_CATEG)) = String.Empty Then
                        t_str.Append(makeCSVColumn("0", 0))
                    Else
                        t_str.Append(makeCSVColumn(commonCls.DB2String(outDR(i).Item(ex_IS_MAJOR_CATEG)), 0))
                    End If

                    If commonCls.DB2String(outDR(i).Item(ex_IS_SUB_MAJOR_CATEG)) = String.Empty Then
                        t_str.Append(makeCSVColumn("0", 0))
                    Else
                        t_str.Append(makeCSVColumn(commonCls.DB2String(outDR(i).Item(ex_IS_SUB_MAJOR_CATEG)), 0))
                    End If
                End If

                ' fmt turns DBNull into an empty string and otherwise formats the date as
                ' yyyyMMdd, so a missing date yields a blank column rather than an error.
                t_str.Append(makeCSVColumn(fmt(outDR(i).Item(ex_IS_TRANS_OWNERSHIP_DATE), "yyyyMMdd"), 3))
                '2013/08/07 消費税込みの前(=発生)に最大桁数がある様に桁数を調整
                t_str.Append(makeCSVColumn(commonCls.DB2String(outDR(i).Item(ex_IS_TOTAL_TAX)), 1))
                t_str.Append(makeCSVColumn(commonCls.DB2String(outDR(i).Item(ex_IS_CLAIM_SIGN)), 0))
                '2013/08/07 発生の前に最大桁数がある様に桁数を調整
                t_str.Append(makeCSVColumn(commonCls.DB2String(outDR(i).Item(ex_IS_CLAIM_PRICE)), 1))
                t_str.Append(makeCSVColumn(commonCls.DB2String(outDR(i).Item(ex_IS_CLAIM_TYPE)), 0))
                t_str.Append(makeCSVColumn(commonCls.DB2String(outDR(i).Item(ex_IS_UNPAID_CA_TYPE)), 0))
                t_str.Append(makeCSVColumn(commonCls.DB2String(outDR(i).Item(ex_IS_PAY_CONTENTS)), 0))
                ' Tax columns have three cases. With neither code nor rate, both are blank. With a
                ' rate but no code, the code is written as "00". With a code, the rate is
                ' formatted even if blank. The "0.###" style drops unneeded decimals: 8.000
                ' becomes "8" and 0.1 stays "0.1".
                If commonCls.DB2String(outDR(i).Item(ex_IS_TAXTYPE_CD)) = String.Empty Then
                    If commonCls.DB2String(outDR(i).Item(ex_IS_TAX_RATE)) = String.Empty Then
                        t_str.Append(makeCSVColumn("", 0))
                        t_str.Append(makeCSVColumn("", 0))
                    Else
                        t_str.Append(makeCSVColumn("00", 0))
                        '2013/08/07 消費税率の前に最大桁数がある様に桁数を調整
                        t_str.Append(makeCSVColumn(fmt(outDR(i).Item(ex_IS_TAX_RATE), "0.###"), 1))
                    End If
                Else
                    t_str.Append(makeCSVColumn(commonCls.DB2String(outDR(i).Item(ex_IS_TAXTYPE_CD)), 0))
                    '2013/08/07 消費税率の前に最大桁数がある様に桁数を調整
                    t_str.Append(makeCSVColumn(fmt(outDR(i).Item(ex_IS_TAX_RATE), "0.###"), 1))
                End If

                ' Each C line is written as soon as it is built, so a failure on a later row
                ' leaves the earlier lines already written to the file.
                writer.WriteLine(removeC(t_str.ToString))
                t_str.Length = 0

            Next

            ' Reaching here means every row was written, including the case of an empty table,
            ' which yields only the H line with a count of 0.
            Return True

        Catch ex As Exception
            Throw ex
        Finally
            ' Closing flushes buffered lines and releases the file on both success and failure, so
            ' a partly written file remains on disk after an exception.
            If writer IsNot Nothing Then writer.Close()
        End Try
    End Function
End Class
