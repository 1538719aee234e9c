' Writes a shipment notification dataset to a Shift_JIS CSV file as one H header line followed by
' nested A, B and C lines. The rows of the first table are read twice. A first pass counts groups
' into SendRecordCount. After the header, a second pass resets that count and walks the rows
' again, comparing each row's grouping keys only with the previous row. A change in the
' payer/buyer key starts an A line and forces B and C, a change in OL_INDEX starts a B line and
' forces C, and a change in OD_INDEX plus OD_LINE_NO starts a C line. Every line is built with
' makeCSVColumn and passed through removeC before it is written.
Imports IT2CommonLib.ClsCommon
Imports IT2CommonLib.ClsConstants
Imports IT2CommonLib.ClsUserControls
Imports IT2CommonLib.ClsUserObject
Imports IT2CommonLib.ClsUserObjectCommon
Imports IT2CommonLib.FrmConstants
Imports IT2CommonLib.My.Resources
Imports IT2DBCtl.ClsDBConfig
Imports IT2DBEngine.ClsDB
Imports IT2DBEngine.ClsDBDAO
Imports IT2Logger.ClsLogger
Imports System.Data.SqlClient
Imports System.IO
Imports System.Text

Partial Public Class FrmV7ShipTrans
    Inherits System.Windows.Forms.Form

    '7&iフォーマットのOutputDS2CSV関数
    Private Function OutputDS2CSV_Shipment_7andi(ByRef outDs As DataSet, ByVal strCSVFilePath As String) As Boolean

        ' Declared outside the Try so the Finally block can close it. It stays Nothing when the
        ' method returns before the file is opened or when the StreamWriter constructor throws,
        ' and the Finally block checks for that.
        Dim sw As StreamWriter

        ' MeisaiOld and SubMeisaiOld hold the previous row's keys and start as Nothing. VB string
        ' comparison treats Nothing as an empty string, and every key built below ends with a
        ' comma, so the first row always differs and triggers a break.
        Dim MeisaiOld As String
        Dim SubMeisaiOld As String
        ' SubMeisaiNew holds the previous row's OD_INDEX/OD_LINE_NO key. It is only assigned in
        ' the second pass, so it is still Nothing when that pass starts, and the first row there
        ' always opens a C line.
        Dim SubMeisaiNew As String

        Try
            ' A missing dataset returns False before any file is opened, so an existing file at
            ' the path is left untouched.
            If IsNothing(outDs) Then Return False

            ' Each key joins column text with a trailing comma after every part, so adjacent
            ' values cannot run together. For example, "1" and "23" give "1,23," while "12" and
            ' "3" give "12,3,".
            Dim strTmpHead As String
            Dim strTmpSubHead As String
            Dim strTmpLineHead As String

            '初期化
            Dim isBreakA As Boolean = False
            ' In the first pass isBreakB marks a row that opens a new group to be counted.
            Dim isBreakB As Boolean = False
            Dim isBreakC As Boolean = False

            Dim strOutputLine As String

            Dim clsFS As New IT2CommonLib.ClsFuncDataSet

            ' The False argument overwrites any existing file instead of appending, and the text
            ' is encoded as Shift_JIS.
            sw = New StreamWriter(strCSVFilePath, False, System.Text.Encoding.GetEncoding("Shift_JIS"))
            ' With AutoFlush each WriteLine reaches the file at once, so if an exception occurs,
            ' the file keeps every line written up to that point.
            sw.AutoFlush = True

            Me.SendRecordCount = 0

            ' In the first pass the count rises once for each row whose payer/buyer key or
            ' OL_INDEX differs from the previous row. For example, OL_INDEX values 1, 1, 2 under
            ' one payer give 2. Because only neighbouring rows are compared, the rows must already
            ' be grouped by these keys.
            For Each dr As DataRow In outDs.Tables(0).Rows

                '変化点チェック(L)
                strTmpHead = clsFS.DB2String(dr("OL_PAYER_CD")) & ","
                strTmpHead = strTmpHead & clsFS.DB2String(dr("OL_PAYER_GLN")) & ","
                strTmpHead = strTmpHead & clsFS.DB2String(dr("OL_BUYER_CD")) & ","
                strTmpHead = strTmpHead & clsFS.DB2String(dr("OL_BUYER_GLN")) & ","

                strTmpSubHead = clsFS.DB2String(dr("OL_INDEX")) & ","

                ' This first-pass key includes the two GLN columns, while the second pass puts a
                ' literal "0" in their place.
                If strTmpHead <> MeisaiOld Then
                    isBreakA = True
                    isBreakB = True
                    MeisaiOld = strTmpHead
                End If

                If strTmpSubHead <> SubMeisaiOld Then
                    isBreakB = True
                    isBreakC = True
                    SubMeisaiOld = strTmpSubHead
                End If

                If isBreakB = True Then
                    '出荷報告数カウント
                    Me.SendRecordCount += 1
                    isBreakB = False
                End If

            Next

            ' With an empty table Rows(0) throws here, before the header is written. The handler
            ' then shows the stack trace and rethrows, leaving the file created but empty.
            Dim dr0 As DataRow = outDs.Tables(0).Rows(0)

            '出荷通知データ
            strOutputLine = makeCSVColumn("H", 0)                                           '1.レコード区分
            strOutputLine = strOutputLine & makeCSVColumn(info.USER_SBDH_ID, 0)             '2.送信者ID
            strOutputLine = strOutputLine & makeCSVColumn(info.USER_SBDH_ID_PUBLISHER, 0)   '3.送信者IDパブリッシャー
            strOutputLine = strOutputLine & makeCSVColumn(info.CHAIN_SBDH_ID, 0)            '4.宛先ID(GLN)
            strOutputLine = strOutputLine & makeCSVColumn(info.CHAIN_SBDH_ID_PUBLISHER, 0)  '5.宛先IDパブリッシャー
            strOutputLine = strOutputLine & makeCSVColumn(info.CHAIN_SBDH_TYPE_VERSION, 0)  '6.ドキュメントタイプバージョン
            ' The pattern "yyyyMMddHHmmssf" yields 15 characters, with the last digit giving
            ' tenths of a second. The same stamp is reused in field 12 behind "MSG-", and field 9
            ' uses the dashed form with a literal T between the date and the time.
            strOutputLine = strOutputLine & Format(Me.strSendDate, "yyyyMMddHHmmssf") & ","                                                      '7.作成日時
            strOutputLine = strOutputLine & makeCSVColumn("Shipment Notification", 0)       '8.ドキュメントタイプ
            strOutputLine = strOutputLine & Format(Me.strSendDate, "yyyy-MM-ddTHH:mm:ss") & ","                                                     '9.作成日
            strOutputLine = strOutputLine & ","                                                                                                   '10.文書内容記述
            strOutputLine = strOutputLine & ","                                                                                                   '11.関連番号
            strOutputLine = strOutputLine & "MSG-" & Format(Me.strSendDate, "yyyyMMddHHmmssf") & ","                                                '12.文書内通番
            strOutputLine = strOutputLine & makeCSVColumn(info.USER_SBDH_ID, 0)             '13.送信者ID
            strOutputLine = strOutputLine & ","                                                                                                   '14.送信日時
            strOutputLine = strOutputLine & ","                                                                                                   '15.トレイラレコード通番
            strOutputLine = strOutputLine & ","                                                                                                   '16.上位レコード参照子
            strOutputLine = strOutputLine & ","                                                                                                   '17.上位レコード通番
            strOutputLine = strOutputLine & ","                                                                                                   '18.レコード通番
            strOutputLine = strOutputLine & ","                                                                                                   '19.発注番号
            strOutputLine = strOutputLine & ","                                                                                                   '20.プレビジョン(兼商品)
            ' The header is written once per file, ahead of every A, B and C line.
            sw.WriteLine(removeC(strOutputLine))


            '初期値
            isBreakA = False
            isBreakB = False
            isBreakC = False
            '前回値
            MeisaiOld = ""
            SubMeisaiOld = ""
            SendRecordCount = 0

            For Each dr As DataRow In outDs.Tables(0).Rows
                '変化点チェック(L)
                strTmpHead = clsFS.DB2String(dr("OL_PAYER_CD")) & ","
                strTmpHead = strTmpHead & "0" & ","
                strTmpHead = strTmpHead & clsFS.DB2String(dr("OL_BUYER_CD")) & ","
                strTmpHead = strTmpHead & "0" & ","

                strTmpSubHead = clsFS.DB2String(dr("OL_INDEX")) & ","

                '出荷予定Gでの変化点か
                strTmpLineHead = clsFS.DB2String(dr("OD_INDEX")) & ","
                strTmpLineHead = strTmpLineHead & clsFS.DB2String(dr("OD_LINE_NO")) & ","

                ' A new payer/buyer forces all three levels. As a result, each new A line is
                ' followed by its own B and C lines even when OL_INDEX or the line key matches the
                ' previous row.
                If strTmpHead <> MeisaiOld Then
                    isBreakA = True
                    isBreakB = True
                    isBreakC = True
                    MeisaiOld = strTmpHead
                End If

                ' The A line takes the payer code, buyer code and buyer name from the current row.
                ' Fixed "0" or empty values fill the other columns.
                If isBreakA = True Then
                    '出荷ALine生データ
                    strOutputLine = makeCSVColumn("A", 0) 'レコード区分
                    strOutputLine = strOutputLine & makeCSVColumn(clsFS.DB2String(dr("OL_PAYER_CD")), 0) '注文受付済通知及び出荷通知
                    strOutputLine = strOutputLine & makeCSVColumn("0", 0) '請求先コード
                    strOutputLine = strOutputLine & makeCSVColumn("", 0) '請求先GLN
                    strOutputLine = strOutputLine & makeCSVColumn("", 0) '請求窓口コード
                    strOutputLine = strOutputLine & makeCSVColumn(clsFS.DB2String(dr("OL_BUYER_CD")), 0) '取引先(発注者)コード
                    strOutputLine = strOutputLine & makeCSVColumn("0", 0) '発注者窓口コード予備
                    strOutputLine = strOutputLine & makeCSVColumn(clsFS.DB2String(dr("OL_BUYER_NAME")), 0) '発注者名
                    strOutputLine = strOutputLine & makeCSVColumn("", 0) '発注者名(カナ)
                    sw.WriteLine(removeC(strOutputLine))
                    SendRecordCount += 1
                    isBreakA = False
                End If

                ' This check runs after the A line is written, so the file order stays A, then B,
                ' then C within a group.
                If strTmpSubHead <> SubMeisaiOld Then
                    isBreakB = True
                    isBreakC = True
                    SubMeisaiOld = strTmpSubHead
                End If

                ' Most B columns are fixed "0", "DE" or empty values. The rest come from OL_
                ' columns of the row that opened the group, so values on later rows of the same
                ' OL_INDEX group are not written.
                If isBreakB = True Then
                    strOutputLine = makeCSVColumn("B", 0) 'レコード区分
                    strOutputLine = strOutputLine & makeCSVColumn(clsFS.DB2String(dr("OL_TRADE_NUMBER")), 0) '取引番号（仮）
                    strOutputLine = strOutputLine & makeCSVColumn("", 0) '配送業者取扱区分
                    strOutputLine = strOutputLine & makeCSVColumn("", 0) '直出先取引先コード
                    strOutputLine = strOutputLine & makeCSVColumn(clsFS.DB2String(dr("OL_DIRCT_DELV_CD")), 0) '直出先発注者コード予備
                    strOutputLine = strOutputLine & makeCSVColumn(getInputString(dr, "0", True, "OL_DIRCT_DELV_CD"), 0) '直出先発注者コード予備
                    strOutputLine = strOutputLine & makeCSVColumn(getInputString(dr, "OL_DIRCT_DELV_NAME", False, "OL_DIRCT_DELV_CD"), 0) '直出先名
                    strOutputLine = strOutputLine & makeCSVColumn("", 0) '直出先名（カナ）
                    strOutputLine = strOutputLine & makeCSVColumn(clsFS.DB2String(dr("OL_FINL_DELV_CD")), 0) '納品先(コンビニ9桁)
                    strOutputLine = strOutputLine & makeCSVColumn("0", 0) '納品先発注者窓口コード予備
                    strOutputLine = strOutputLine & makeCSVColumn(clsFS.DB2String(dr("OL_FINL_DELV_NAME")), 0) '納品先名
                    strOutputLine = strOutputLine & makeCSVColumn("", 0) '納品先名（カナ）
                    strOutputLine = strOutputLine & makeCSVColumn(clsFS.DB2String(dr("OL_SHIPLOC_CD")), 0) '出荷元コード
                    strOutputLine = strOutputLine & makeCSVColumn("0", 0) '出荷元発注者窓口コード予備
                    strOutputLine = strOutputLine & makeCSVColumn(clsFS.DB2String(dr("OL_SHIPLOC_NAME")), 0) '出荷元名
                    strOutputLine = strOutputLine & makeCSVColumn("", 0) '出荷元名（カナ）
                    strOutputLine = strOutputLine & makeCSVColumn("", 0) 'ダミー
                    strOutputLine = strOutputLine & makeCSVColumn("", 0) 'ダミー
                    strOutputLine = strOutputLine & makeCSVColumn("", 0) 'ダミー
                    strOutputLine = strOutputLine & makeCSVColumn(clsFS.DB2String(dr("OL_CLAIM_CD")), 0) 'クレームコード
                    strOutputLine = strOutputLine & makeCSVColumn("0", 0) 'ダミー
                    strOutputLine = strOutputLine & makeCSVColumn("", 0) 'ダミー
                    strOutputLine = strOutputLine & makeCSVColumn("", 0) 'ダミー
                    strOutputLine = strOutputLine & makeCSVColumn(clsFS.DB2String(dr("OL_SELLER_CD")), 0) 'メーカーコード
                    strOutputLine = strOutputLine & makeCSVColumn("0", 0) 'メーカー発注者窓口コード予備
                    strOutputLine = strOutputLine & makeCSVColumn(clsFS.DB2String(dr("OL_SELLER_NAME")), 0) 'メーカー名
                    strOutputLine = strOutputLine & makeCSVColumn(clsFS.DB2String(dr("OL_SELLER_KANA")), 0) 'メーカー名（カナ）
                    strOutputLine = strOutputLine & makeCSVColumn("", 0) '仕入先コード
                    strOutputLine = strOutputLine & makeCSVColumn(clsFS.DB2String(dr("OL_SHIP_CD")), 0) 'ダミー
                    strOutputLine = strOutputLine & makeCSVColumn("", 0) 'ダミー
                    strOutputLine = strOutputLine & makeCSVColumn(clsFS.DB2String(dr("OL_ROUTE_CD")), 0) 'オーダールート
                    strOutputLine = strOutputLine & makeCSVColumn("", 0) 'ダミー
                    strOutputLine = strOutputLine & makeCSVColumn("", 0) 'ダミー
                    strOutputLine = strOutputLine & makeCSVColumn("", 0) 'ダミー
                    strOutputLine = strOutputLine & makeCSVColumn("", 0) 'ダミー
                    strOutputLine = strOutputLine & makeCSVColumn("", 0) 'ダミー
                    strOutputLine = strOutputLine & makeCSVColumn("", 0) 'ダミー
                    strOutputLine = strOutputLine & makeCSVColumn("", 0) 'ダミー
                    strOutputLine = strOutputLine & makeCSVColumn("", 0) 'ダミー
                    strOutputLine = strOutputLine & makeCSVColumn("", 0) 'ダミー
                    strOutputLine = strOutputLine & makeCSVColumn("", 0) 'ダミー
                    strOutputLine = strOutputLine & makeCSVColumn("", 0) 'ダミー
                    strOutputLine = strOutputLine & makeCSVColumn("", 0) 'ダミー
                    strOutputLine = strOutputLine & makeCSVColumn("", 0) 'ダミー
                    strOutputLine = strOutputLine & makeCSVColumn(clsFS.DB2String(dr("OL_MAJOR_CATEG")), 0)  '注文区分(部門コード)
                    strOutputLine = strOutputLine & makeCSVColumn("0", 0) 'ダミー
                    ' DB2String with a "yyyyMMdd" format gives eight-digit date text for the
                    ' requested, confirmed and direct-delivery delivery dates.
                    strOutputLine = strOutputLine & makeCSVColumn(clsFS.DB2String(dr("OL_ORDER_DATE"), "yyyyMMdd"), 0) '要求納品日
                    strOutputLine = strOutputLine & makeCSVColumn("", 0) 'ダミー
                    strOutputLine = strOutputLine & makeCSVColumn(clsFS.DB2String(dr("OL_FINL_DELV_DATE"), "yyyyMMdd"), 0) '確定納品日
                    strOutputLine = strOutputLine & makeCSVColumn(clsFS.DB2String(dr("OL_CORRECT_DIRCT_DELV_DATE"), "yyyyMMdd"), 0) '直出先確定納品日
                    strOutputLine = strOutputLine & makeCSVColumn("", 0) 'ダミー
                    strOutputLine = strOutputLine & makeCSVColumn("", 0) 'ダミー
                    strOutputLine = strOutputLine & makeCSVColumn("", 0) 'ダミー
                    strOutputLine = strOutputLine & makeCSVColumn(clsFS.DB2String(dr("OL_GOODS_CATEG_CD")), 0) '商品区分
                    strOutputLine = strOutputLine & makeCSVColumn(clsFS.DB2String(dr("OL_ORDER_CATEG_CD")), 0) '発注区分
                    strOutputLine = strOutputLine & makeCSVColumn("", 0) 'ダミー
                    strOutputLine = strOutputLine & makeCSVColumn("", 0) 'ダミー
                    strOutputLine = strOutputLine & makeCSVColumn("", 0) 'ダミー
                    strOutputLine = strOutputLine & makeCSVColumn("", 0) 'ダミー
                    strOutputLine = strOutputLine & makeCSVColumn("", 0) 'ダミー
                    strOutputLine = strOutputLine & makeCSVColumn(clsFS.DB2String(dr("OL_TRADETYPE_CD")), 0) '取引区分（納品日変更・欠品・変更）
                    strOutputLine = strOutputLine & makeCSVColumn("", 0) 'ダミー
                    strOutputLine = strOutputLine & makeCSVColumn("", 0) 'ダミー
                    strOutputLine = strOutputLine & makeCSVColumn("", 0) 'ダミー
                    strOutputLine = strOutputLine & makeCSVColumn("", 0) 'ダミー
                    ' When OL_TAXTYPE_CD reads as empty text, the value comes from getInputString
                    ' with "00" and the OL_TAX_RATE column. Otherwise the column's own text is
                    ' written.
                    If clsFS.DB2String(dr("OL_TAXTYPE_CD")) = String.Empty Then
                        strOutputLine = strOutputLine & makeCSVColumn(getInputString(dr, "00", True, "OL_TAX_RATE"), 0) '消費税区分
                    Else
                        strOutputLine = strOutputLine & makeCSVColumn(clsFS.DB2String(dr("OL_TAXTYPE_CD")), 0) '消費税区分
                    End If

                    strOutputLine = strOutputLine & makeCSVColumn(clsFS.DB2String(dr("OL_TAX_RATE")), 0) '消費税率
                    strOutputLine = strOutputLine & makeCSVColumn(clsFS.DB2String(dr("OL_FREE")), 0) 'フリー項目
                    strOutputLine = strOutputLine & makeCSVColumn("DE", 0) 'ダミー
                    strOutputLine = strOutputLine & makeCSVColumn("", 0) 'ダミー
                    strOutputLine = strOutputLine & makeCSVColumn("", 0) 'ダミー
                    strOutputLine = strOutputLine & makeCSVColumn("", 0) 'ダミー
                    strOutputLine = strOutputLine & makeCSVColumn("", 0) 'ダミー
                    strOutputLine = strOutputLine & makeCSVColumn("", 0) 'ダミー
                    strOutputLine = strOutputLine & makeCSVColumn("", 0) 'ダミー
                    sw.WriteLine(removeC(strOutputLine))

                    SendRecordCount += 1
                    isBreakB = False
                End If

                ' The line key is compared only with the previous row, and SubMeisaiNew is not
                ' cleared on an A or B break. A new group still gets a C line, because the A and B
                ' checks above already set isBreakC.
                If strTmpLineHead <> SubMeisaiNew Then
                    SubMeisaiNew = strTmpLineHead

                    isBreakC = True
                End If


                ' Take three rows with the same payer/buyer: OL_INDEX 1 with OD 1/1, OL_INDEX 1
                ' with OD 1/2, and OL_INDEX 2 with OD 2/1. They produce A, B, C, C, B, C, and
                ' SendRecordCount ends at 6. A later row whose four keys all equal the previous
                ' row's writes no line.
                If isBreakC = True Then
                    strOutputLine = makeCSVColumn("C", 0) 'レコード区分
                    strOutputLine = strOutputLine & makeCSVColumn(clsFS.DB2String(dr("OD_LINE_NO")), 0) '上位行番号
                    strOutputLine = strOutputLine & makeCSVColumn(clsFS.DB2String(dr("OD_ADD_LINE_NO")), 0) '上位行追加連番
                    strOutputLine = strOutputLine & makeCSVColumn("", 0) '取引最高単位
                    strOutputLine = strOutputLine & makeCSVColumn("", 0) '取引中単位
                    strOutputLine = strOutputLine & makeCSVColumn("", 0) '取引基本単位
                    strOutputLine = strOutputLine & makeCSVColumn(clsFS.DB2String(dr("OD_MINOR_CATEG")), 0) '注文区分（分類コード）
                    strOutputLine = strOutputLine & makeCSVColumn(clsFS.DB2String(dr("OD_DETAIL_CATEG")), 0) '注文区分（小分類コード）
                    strOutputLine = strOutputLine & makeCSVColumn("", 0) '特売フラグ
                    strOutputLine = strOutputLine & makeCSVColumn("", 0) '出版物状態コード
                    strOutputLine = strOutputLine & makeCSVColumn("", 0) '販促物区分
                    strOutputLine = strOutputLine & makeCSVColumn("", 0) 'ダミー
                    strOutputLine = strOutputLine & makeCSVColumn("", 0) 'ダミー
                    strOutputLine = strOutputLine & makeCSVColumn("0", 0) 'ダミー
                    strOutputLine = strOutputLine & makeCSVColumn(clsFS.DB2String(dr("OD_ORDER_ITEM_CD")), 0) '商品コード21桁
                    strOutputLine = strOutputLine & makeCSVColumn("", 0) 'ダミー
                    strOutputLine = strOutputLine & makeCSVColumn("999", 0) 'ダミー
                    strOutputLine = strOutputLine & makeCSVColumn(clsFS.DB2String(dr("OD_ITEM_NAME")), 0) '商品名
                    strOutputLine = strOutputLine & makeCSVColumn(clsFS.DB2String(dr("OD_ITEM_KANA")), 0) 'よみがな　ガイドライン無
                    strOutputLine = strOutputLine & makeCSVColumn("", 0) 'ダミー
                    strOutputLine = strOutputLine & makeCSVColumn(clsFS.DB2String(dr("OD_ITEM_SPEC")), 0) '規格
                    strOutputLine = strOutputLine & makeCSVColumn(clsFS.DB2String(dr("OD_ITEM_SPEC_KANA")), 0) '規格カナ　ガイドライン無
                    strOutputLine = strOutputLine & makeCSVColumn("00", 0) 'ダミー
                    strOutputLine = strOutputLine & makeCSVColumn(clsFS.DB2String(dr("OD_COLOR_NAME")), 0) '色
                    strOutputLine = strOutputLine & makeCSVColumn("", 0) 'ダミー
                    strOutputLine = strOutputLine & makeCSVColumn("00", 0) 'ダミー
                    strOutputLine = strOutputLine & makeCSVColumn(clsFS.DB2String(dr("OD_SIZE_NAME")), 0) 'サイズ
                    strOutputLine = strOutputLine & makeCSVColumn("", 0) '送り先区分
                    strOutputLine = strOutputLine & makeCSVColumn("", 0) 'ダミー
                    strOutputLine = strOutputLine & makeCSVColumn("", 0) 'ダミー
                    strOutputLine = strOutputLine & makeCSVColumn("", 0) 'ダミー
                    strOutputLine = strOutputLine & makeCSVColumn("", 0) 'ダミー
                    strOutputLine = strOutputLine & makeCSVColumn("", 0) 'ダミー
                    strOutputLine = strOutputLine & makeCSVColumn("", 0) 'ダミー
                    strOutputLine = strOutputLine & makeCSVColumn("", 0) 'ダミー
                    strOutputLine = strOutputLine & makeCSVColumn("", 0) 'ダミー
                    strOutputLine = strOutputLine & makeCSVColumn("", 0) 'ダミー
                    strOutputLine = strOutputLine & makeCSVColumn("", 0) 'ダミー
                    strOutputLine = strOutputLine & makeCSVColumn("", 0) 'ダミー
                    strOutputLine = strOutputLine & makeCSVColumn("", 0) 'ダミー
                    strOutputLine = strOutputLine & makeCSVColumn("", 0) 'ダミー
                    strOutputLine = strOutputLine & makeCSVColumn("", 0) 'ダミー
                    strOutputLine = strOutputLine & makeCSVColumn("", 0) 'ダミー
                    strOutputLine = strOutputLine & makeCSVColumn("", 0) 'ダミー
                    strOutputLine = strOutputLine & makeCSVColumn("", 0) 'ダミー
                    strOutputLine = strOutputLine & makeCSVColumn("", 0) 'ダミー
                    strOutputLine = strOutputLine & makeCSVColumn("", 0) 'ダミー
                    strOutputLine = strOutputLine & makeCSVColumn(clsFS.DB2String(dr("OD_SHIP_ORIGNL_PRICE")), 0) '発注時原単価
                    strOutputLine = strOutputLine & makeCSVColumn(clsFS.DB2String(dr("OD_SHIP_AMOUNT_ORIGNL_PRICE")), 0) '発注時原価金額
                    strOutputLine = strOutputLine & makeCSVColumn(clsFS.DB2String(dr("OD_SHIP_SELL_PRICE")), 0) '売単価
                    strOutputLine = strOutputLine & makeCSVColumn(clsFS.DB2String(dr("OD_SHIP_AMOUNT_SELL_PRICE")), 0) '売上金額
                    strOutputLine = strOutputLine & makeCSVColumn("", 0) 'ダミー
                    strOutputLine = strOutputLine & makeCSVColumn(clsFS.DB2String(dr("OD_ORDER_QUANT")), 0) '発注数量
                    ' The order unit text goes through unit_X_10 before it is written. All other
                    ' quantity and price fields are written as DB2String returns them.
                    strOutputLine = strOutputLine & makeCSVColumn(unit_X_10(clsFS.DB2String(dr("OD_ORDER_UNIT"))), 0) '発注単位
                    strOutputLine = strOutputLine & makeCSVColumn(clsFS.DB2String(dr("OD_ORDER_UNIT_QUANT")), 0) '単位あたり発注数量
                    strOutputLine = strOutputLine & makeCSVColumn("00", 0) 'ダミー
                    strOutputLine = strOutputLine & makeCSVColumn("", 0) 'ダミー
                    strOutputLine = strOutputLine & makeCSVColumn(clsFS.DB2String(dr("OD_SHIP_QUANT")), 0) '出荷数量
                    strOutputLine = strOutputLine & makeCSVColumn(clsFS.DB2String(dr("OD_SHIP_UNIT_QUANT")), 0) '単位あたり出荷数量
                    strOutputLine = strOutputLine & makeCSVColumn(clsFS.DB2String(dr("OD_STOCKOUT_QUANT")), 0) '欠品数量
                    strOutputLine = strOutputLine & makeCSVColumn("", 0) 'ダミー
                    strOutputLine = strOutputLine & makeCSVColumn("", 0) 'ダミー
                    strOutputLine = strOutputLine & makeCSVColumn("", 0) 'ダミー
                    strOutputLine = strOutputLine & makeCSVColumn("", 0) 'ダミー
                    strOutputLine = strOutputLine & makeCSVColumn("", 0) 'ダミー
                    strOutputLine = strOutputLine & makeCSVColumn("", 0) 'ダミー
                    strOutputLine = strOutputLine & makeCSVColumn("", 0) 'ダミー
                    sw.WriteLine(removeC(strOutputLine))

                    SendRecordCount += 1
                    isBreakC = False
                End If

            Next

            ' True is returned only after both passes finish and every line has been written.
            Return True

        Catch ex As Exception
            ' The message box shows the stack trace under the form's title and waits until it is
            ' closed. Throw then passes the same exception on, so on failure the caller gets an
            ' exception rather than False.
            MsgBox(ex.StackTrace, MsgBoxStyle.Critical, Me.Text)
            Throw
        Finally
            ' This runs on every exit path, including the early Return False, and releases the
            ' file. The Nothing check covers the cases where the writer was never created.
            If sw IsNot Nothing Then sw.Close()
        End Try

    End Function

End Class
