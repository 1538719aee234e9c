' Writes a shipment-notification CSV file in Shift_JIS from the rows of the first table in a
' dataset, as part of the FrmV7ShipTrans form. The function first walks the rows to count key
' changes, then writes one H line built from the form's info settings and strSendDate. A second
' walk over the same rows writes an A record when the payer/buyer key changes, a B record when the
' OL_INDEX box key changes, and a C record when the OD_INDEX/OD_LINE_NO line key changes, always
' in that order within a row. SendRecordCount is left holding the number of A, B and C lines
' written. The result is True on completion and False only for a Nothing dataset; any exception is
' shown in a message box and rethrown.
Imports System.Data.SqlClient
Imports System.Text
Imports System.IO
Imports IT2CommonLib
Imports IT2DBEngine

Partial Public Class FrmV7ShipTrans
    Inherits Form

    ''' <summary>
    ''' チェインストアのCSVに出力
    ''' </summary>
    ''' <param name="outDs"></param>
    ''' <param name="strCSVFilePath"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function OutputDS2CSV_Shipment_Norritro(ByRef outDs As DataSet, ByVal strCSVFilePath As String) As Boolean

        ' Declared outside the Try so that the Finally block can close the file whether writing
        ' finishes or fails; it stays Nothing if the function returns before the file is opened or
        ' if opening it fails.
        Dim fileWriter As StreamWriter = Nothing
        ' The previous row's header key. It starts as Nothing, and every built key ends with a
        ' comma, so the first row of each pass always compares as changed.
        Dim oldHCD As String
        Dim oldDCD As String
        ' The previous row's line key. Only the second pass sets it and it is never cleared, so it
        ' still holds its initial Nothing when the second pass starts.
        Dim oldLineCD As String
        ' Stays False unless both passes finish. An exception is rethrown rather than returned, so
        ' False reaches the caller only through the Nothing-dataset exit.
        Dim ret As Boolean

        ' A Nothing dataset returns False before any file is created.
        Try
            If IsNothing(outDs) Then
                Return False
            End If

            Dim newHCD As String
            Dim newDCD As String

            ' These three flags are shared by both passes and are reset between them. Each one is
            ' raised by a key change and lowered once its record has been handled.
            Dim headerFlag As Boolean = False
            Dim detailFlag As Boolean = False
            Dim boxFlag As Boolean = False

            Dim FDS As ClsFuncDataSet = New ClsFuncDataSet

            Dim csvLine As String = String.Empty

            ' Despite its name, this holds the line key OD_INDEX and OD_LINE_NO joined by commas.
            ' It is only compared against oldLineCD and is never written to the file.
            Dim detailCSVLine_D1 As String = String.Empty

            Dim sKeyInfoMessageId As String = String.Empty
            Dim sEOSCD As String = String.Empty

            ' Passing False for append means an existing file at this path is overwritten rather
            ' than extended.
            fileWriter = New StreamWriter(strCSVFilePath, False, System.Text.Encoding.GetEncoding("Shift_JIS"))

            ' With AutoFlush on, each WriteLine reaches the file at once, so lines written before
            ' an exception stay on disk.
            fileWriter.AutoFlush = True

            ' CSVレコード件数クリア
            SendRecordCount = 0

            ' 売り上げのCSVデータを作成
            For Each orderDR As DataRow In outDs.Tables(0).Rows

                ' The first-pass header key joins payer code, payer GLN, buyer code and buyer GLN.
                ' The key used during writing leaves out both GLN columns.
                newHCD = FDS.DB2String(orderDR("OL_PAYER_CD")) & "," &
                         FDS.DB2String(orderDR("OL_PAYER_GLN")) & "," &
                         FDS.DB2String(orderDR("OL_BUYER_CD")) & "," &
                         FDS.DB2String(orderDR("OL_BUYER_GLN")) & ","
                ' The box key is the order-level OL_INDEX with a trailing comma, which keeps it
                ' distinct from an unset Nothing value.
                newDCD = FDS.DB2String(orderDR("OL_INDEX")) & ","

                ' A header change also raises boxFlag, so the first row under a new payer/buyer
                ' pair is counted even when OL_INDEX repeats.
                If newHCD <> oldHCD Then
                    ' ヘッダ種別変わるためフラグあげとく。
                    ' ただしヘッダは一番先頭のデータのためこのタイミングでは次のレコードでは
                    ' 書き込めるかどうか不明なので別な判断を下す
                    headerFlag = True
                    boxFlag = True
                    oldHCD = newHCD
                End If

                ' Records the new box key even after a header change, so that the next row is
                ' compared against this row's OL_INDEX.
                If newDCD <> oldDCD Then
                    ' 前データとボックス番号が変わったと言うことはボックスとしての
                    ' データが確定したフラグ、Bレコードは前データで書き込むため
                    ' 次行のデータのチェンジボックスCDが入った時点で書き込む
                    boxFlag = True
                    detailFlag = True
                    oldDCD = newDCD
                End If

                ' Adds one per row in which either key changed, and only one when both changed.
                ' For example, three rows under one header with OL_INDEX 10, 10, 11 add 2.
                If boxFlag = True Then
                    ' チェンジボックス、Bレコード書き込みレコード件数加算
                    ' ヘッダーレコード出力するためフラグ上げとく
                    SendRecordCount += 1
                    boxFlag = False
                End If
            Next

            ' 行単位のインデックス取得
            Dim fstRow As DataRow = If(outDs.Tables(0).Rows.Count > 0, outDs.Tables(0).Rows(0), Nothing)

            ' strSendDate is formatted with the pattern yyyyMMddHHmmssfff (17 digits down to
            ' milliseconds). The same value is used for the message ID and for the send timestamp
            ' in the H line.
            Dim rndNumber As String = Format(strSendDate, "yyyyMMddHHmmssfff")
            ' The message ID joins the user SBDH ID, the literal ShipmentNotification and the
            ' formatted send time. It appears again further along the H line with an MSG- prefix.
            sKeyInfoMessageId = info.USER_SBDH_ID & "ShipmentNotification" & rndNumber

            ' ヘッダー作成
            csvLine = makeCSVColumn("H", 0)
            ' String 2048
            csvLine += makeCSVColumn(info.USER_SBDH_ID, 0)
            ' 共通
            csvLine += makeCSVColumn(info.USER_SBDH_ID_PUBLISHER, 0)
            ' GLNから起動時取得
            csvLine += makeCSVColumn(info.CHAIN_SBDH_ID, 0)
            ' 共通
            csvLine += makeCSVColumn(info.CHAIN_SBDH_ID_PUBLISHER, 0)
            ' 共通
            csvLine += makeCSVColumn(info.CHAIN_SBDH_TYPE_VERSION, 0)
            ' 日付からメッセージID作成
            csvLine += makeCSVColumn(sKeyInfoMessageId, 0)
            ' 共通
            csvLine += makeCSVColumn("Shipment Notification", 0)
            '確報出力日時
            csvLine += Format(strSendDate, "yyyy-MM-ddTHH:mm:ss") & ","

            ' Bare commas append empty columns directly, without going through makeCSVColumn, to
            ' keep later H fields at fixed positions.
            csvLine += ","
            csvLine += ","
            csvLine += makeCSVColumn("MSG-" & sKeyInfoMessageId, 0)

            csvLine += ","
            csvLine += ","
            csvLine += ","
            csvLine += ","
            csvLine += ","
            csvLine += ","
            csvLine += ","

            ' 訂正処理日時
            csvLine += ","
            ' The H line is written exactly once, even when the table has no rows. In that case
            ' the file holds only this line and the function still returns True.
            fileWriter.WriteLine(removeC(csvLine))

            ' Clearing the flags and keys makes the second pass treat its first row as a change at
            ' every level, so that row always produces A, B and C records.
            detailFlag = False
            boxFlag = False
            headerFlag = False

            ' Grouping only compares each row with the one before it. Rows sharing a header, box
            ' or line key must therefore be adjacent, or repeated A, B or C records are written
            ' for the same key.
            oldHCD = ""                                                            ' ヘッダのキーはクリア
            oldDCD = ""                                                            ' ボックスのキーもクリア

            ' レコード件数クリア
            SendRecordCount = 0

            ' 売り上げのCSVデータを作成
            For Each DR As DataRow In outDs.Tables(0).Rows

                ' The header key for writing uses only the payer and buyer codes. Rows that differ
                ' only in GLN therefore share one A record here.
                newHCD = FDS.DB2String(DR("OL_PAYER_CD")) & "," &
                         FDS.DB2String(DR("OL_BUYER_CD")) & ","

                newDCD = FDS.DB2String(DR("OL_INDEX")) & ","
                ' The line key is OD_INDEX and OD_LINE_NO. Both parts are needed, so that the same
                ' line number under a different detail index still yields a new C record.
                detailCSVLine_D1 = FDS.DB2String(DR("OD_INDEX")) & ","
                detailCSVLine_D1 += FDS.DB2String(DR("OD_LINE_NO")) & ","

                ' The EOS code is read on every row. The "02" branches below blank or fix certain
                ' columns, and the B record takes its value from the first row of its box.
                sEOSCD = FDS.DB2String(DR("OL_EOS_CD"))

                If newHCD <> oldHCD Then
                    ' ヘッダ種別変わるためフラグあげとく。
                    ' ただしヘッダは一番先頭のデータのためこのタイミングでは次のレコードでは
                    ' 書き込めるかどうか不明なので別な判断を下す
                    headerFlag = True
                    ' A new header forces both a B and a C record for this row, even if OL_INDEX
                    ' or the line key is the same as on the previous row.
                    detailFlag = True
                    boxFlag = True
                    oldHCD = newHCD
                End If

                ' An A record is written once per header key. The flag drops right after writing,
                ' so later rows with the same payer and buyer skip this block.
                If headerFlag = True Then
                    ' ヘッダーレコード出力する
                    csvLine = makeCSVColumn("A", 0)

                    ' 得意先コード
                    csvLine += makeCSVColumn(FDS.DB2String(DR("OL_PAYER_CD")), 0)

                    '7.最終納品先コード 
                    csvLine += makeCSVColumn("0", 0)

                    '最終納品先名 
                    csvLine += makeCSVColumn("", 0)
                    '9.最終納品先カナ 
                    csvLine += makeCSVColumn("", 0)

                    '3.店コード 
                    csvLine += makeCSVColumn(FDS.DB2String(DR("OL_BUYER_CD")), 0)

                    '3.枝番
                    csvLine += makeCSVColumn("0", 0)
                    '店名
                    csvLine += makeCSVColumn(FDS.DB2String(DR("OL_BUYER_NAME")), 0)
                    '5.店カナ 
                    csvLine += makeCSVColumn(FDS.DB2String(DR("OL_BUYER_KANA")), 0)

                    ' Each finished record goes through removeC before writing, the same as the H,
                    ' B and C lines.
                    fileWriter.WriteLine(removeC(csvLine))

                    ' レコード件数加算
                    SendRecordCount += 1

                    headerFlag = False
                End If

                ' This check runs after the A record on purpose: when the header changed, boxFlag
                ' is already raised, and this step still saves the current OL_INDEX for the next
                ' row's comparison.
                If newDCD <> oldDCD Then
                    boxFlag = True
                    detailFlag = True
                    oldDCD = newDCD
                End If

                ' A B record is written for each change of OL_INDEX, or after any header change.
                ' It carries the order-level delivery, claim, seller, date and total-amount
                ' columns taken from the first row of the box.
                If boxFlag = True Then
                    ' ボックスレコード出力する
                    csvLine = makeCSVColumn("B", 0)

                    '1.取引番号 
                    csvLine += makeCSVColumn(FDS.DB2String(DR("OL_TRADE_NUMBER")), 0)
                    '2.ボックス数 
                    csvLine += makeCSVColumn("", 0)
                    '3.送り状番号 
                    csvLine += makeCSVColumn("", 0)
                    '4.直送先コード
                    csvLine += makeCSVColumn(FDS.DB2String(DR("OL_DIRCT_DELV_CD")), 0)

                    '直送先(枝番)
                    csvLine += makeCSVColumn(getInputString(DR, "0", True, "OL_DIRCT_DELV_CD"), 0)
                    '直送先名
                    csvLine += makeCSVColumn(getInputString(DR, "OL_DIRCT_DELV_NAME", False, "OL_DIRCT_DELV_CD"), 0)
                    '直送先カナ
                    csvLine += makeCSVColumn(getInputString(DR, "OL_DIRCT_DELV_KANA", False, "OL_DIRCT_DELV_CD"), 0)

                    '5. 最終納品先コード⇒納品先コードとする。16
                    csvLine += makeCSVColumn(FDS.DB2String(DR("OL_FINL_DELV_CD")), 0)

                    '6. 最終納品先枝番⇒固定0
                    csvLine += makeCSVColumn("0", 0)
                    '7. 最終納品先名　伝票付属品名１　固定　配達希望の納品先名称
                    csvLine += makeCSVColumn(FDS.DB2String(DR("OL_FINL_DELV_NAME")), 0)
                    '8. 最終納品先カナ　伝票付属品カナ１　固定　配達希望の納品先名称
                    csvLine += makeCSVColumn(FDS.DB2String(DR("OL_FINL_DELV_KANA")), 0)

                    '9. 常温配送支店コード（グループ名・担当者名）
                    csvLine += makeCSVColumn(FDS.DB2String(DR("OL_SHIPLOC_CD")), 0)
                    '10. 常温配送支店枝番
                    csvLine += makeCSVColumn("0", 0)
                    '11. 常温配送支店名
                    '※グループコードとして利用。　納品先グループコード⇒最大30文字
                    csvLine += makeCSVColumn("", 0)
                    '11. 常温配送支店カナ
                    csvLine += makeCSVColumn(FDS.DB2String(DR("OL_SHIPLOC_KANA")), 0)
                    '12. 常温配送支店電話番号
                    csvLine += makeCSVColumn("", 0)

                    ' Two unlabelled empty columns keep the claim-code column at its fixed
                    ' position after the shipping-location fields.
                    csvLine += makeCSVColumn("", 0)
                    csvLine += makeCSVColumn("", 0)
                    '13. 請求先コード
                    csvLine += makeCSVColumn(FDS.DB2String(DR("OL_CLAIM_CD")), 0)

                    '14. 請求先枝番
                    csvLine += makeCSVColumn("0", 0)

                    '15. 請求先名(既存の"支店名"項目に入れる。)
                    csvLine += makeCSVColumn(FDS.DB2String(DR("OL_CLAIM_NAME")), 0)
                    '16. 請求先カナ(既存のフリー入力20項目の1番目に入れる。)
                    csvLine += makeCSVColumn(FDS.DB2String(DR("OL_CLAIM_KANA")), 0)

                    '17. 売上部課コード(得意先コード) 
                    csvLine += makeCSVColumn(FDS.DB2String(DR("OL_SELLER_CD")), 0)

                    '18. 売上部課枝番 
                    csvLine += makeCSVColumn("0", 0)

                    '19. 売上部課名 
                    csvLine += makeCSVColumn(FDS.DB2String(DR("OL_SELLER_NAME")), 0)

                    '20. 売上部課カナ 
                    csvLine += makeCSVColumn(FDS.DB2String(DR("OL_SELLER_KANA")), 0)

                    ' Three unlabelled empty columns keep the route columns at their fixed
                    ' positions after the seller fields.
                    csvLine += makeCSVColumn("", 0)
                    csvLine += makeCSVColumn("", 0)
                    csvLine += makeCSVColumn("", 0)

                    '21. 伝票配送経路コード 
                    If sEOSCD = "02" Then
                        ' For EOS code "02" the route and delivery-service columns are left empty.
                        ' Because the same number of columns is written in both branches, later
                        ' fields stay aligned.
                        csvLine += makeCSVColumn("", 0)
                        csvLine += makeCSVColumn("", 0)
                    Else
                        csvLine += makeCSVColumn(FDS.DB2String(DR("OL_ROUTE_CD")), 0)
                        '22. 伝票配送サービスコード 
                        csvLine += makeCSVColumn(FDS.DB2String(DR("OL_DELV_SERVICE_CD")), 0)
                    End If

                    '30. OCN連携項目1 
                    csvLine += makeCSVColumn("", 0)
                    '31. OCN連携項目2 
                    csvLine += makeCSVColumn("", 0)
                    '32. OCN連携項目3 
                    csvLine += makeCSVColumn("", 0)
                    '33. OCN連携項目4 
                    csvLine += makeCSVColumn("", 0)
                    '34. OCN連携項目5 
                    csvLine += makeCSVColumn("", 0)

                    '35. OCN連携項目6 
                    csvLine += makeCSVColumn("", 0)
                    '36. OCN連携項目7 
                    csvLine += makeCSVColumn("", 0)

                    ' For EOS code "02" the three columns that otherwise carry OL_REC_ABBR_NAME
                    ' and the two label free fields are left empty, keeping the same column count.
                    If sEOSCD = "02" Then
                        csvLine += makeCSVColumn("", 0)
                        csvLine += makeCSVColumn("", 0)
                        csvLine += makeCSVColumn("", 0)
                    Else
                        '48. 営業日付
                        csvLine += makeCSVColumn(FDS.DB2String(DR("OL_REC_ABBR_NAME")), 0)

                        '49. フリー入力項目１　販売物件名１（当社伝票書式の16文字のフリー入力欄１）
                        csvLine += makeCSVColumn(FDS.DB2String(DR("OL_LABEL_FREE_NAME")), 0)
                        '50. フリー入力項目２　販売物件名２（当社伝票書式の16文字のフリー入力欄２）
                        csvLine += makeCSVColumn(FDS.DB2String(DR("OL_LABEL_FREE_KANA")), 0)
                    End If

                    '51. フリー入力項目1 
                    csvLine += makeCSVColumn("", 0)
                    '52. フリー入力項目2
                    csvLine += makeCSVColumn("", 0)
                    '55. 畑単位コード
                    csvLine += makeCSVColumn(FDS.DB2String(DR("OL_MAJOR_CATEG")), 0)
                    '56. 伝票付属品数（総数） 件数入力
                    csvLine += makeCSVColumn("0", 0)
                    '57. 受注日付
                    csvLine += makeCSVColumn(FDS.DB2String(DR("OL_ORDER_DATE"), "yyyyMMdd"), 0)
                    '納品予定日
                    csvLine += makeCSVColumn(FDS.DB2String(DR("OL_DIRCT_DELV_DATE"), "yyyyMMdd"), 0)
                    '実施日　必須
                    csvLine += makeCSVColumn(FDS.DB2String(DR("OL_FINL_DELV_DATE"), "yyyyMMdd"), 0)

                    ' Both branches write six columns, with the goods-category code in the fifth,
                    ' so record layout and column positions match for every EOS code.
                    If sEOSCD = "02" Then
                        csvLine += makeCSVColumn("", 0)
                        csvLine += makeCSVColumn("", 0)
                        csvLine += makeCSVColumn("", 0)
                        csvLine += makeCSVColumn("", 0)
                        '65. グッズカテゴリーコード
                        csvLine += makeCSVColumn(FDS.DB2String(DR("OL_GOODS_CATEG_CD")), 0)
                        csvLine += makeCSVColumn("", 0)
                    Else
                        '訂正納品日付
                        csvLine += makeCSVColumn(FDS.DB2String(DR("OL_CORRECT_DIRCT_DELV_DATE"), "yyyyMMdd"), 0)
                        '所有権移転日付
                        csvLine += makeCSVColumn(FDS.DB2String(DR("OL_TRANS_OWNERSHIP_DATE"), "yyyyMMdd"), 0)
                        csvLine += makeCSVColumn("", 0)
                        csvLine += makeCSVColumn("", 0)
                        '65. グッズカテゴリーコード
                        csvLine += makeCSVColumn(FDS.DB2String(DR("OL_GOODS_CATEG_CD")), 0)
                        '66. オーダカテゴリーコード
                        csvLine += makeCSVColumn(FDS.DB2String(DR("OL_ORDER_CATEG_CD")), 0)
                    End If

                    '68. CSV出力区分 
                    csvLine += makeCSVColumn("", 0)
                    '71. レコード区分 
                    csvLine += makeCSVColumn(sEOSCD, 0)

                    '72. ちゃん店ファイル取込区分
                    csvLine += makeCSVColumn("", 0)
                    '73. 移転取込済みフラグ
                    csvLine += makeCSVColumn("", 0)
                    '74. 移転登録日 
                    csvLine += makeCSVColumn("", 0)

                    '77. 取引区分 
                    csvLine += makeCSVColumn(FDS.DB2String(DR("OL_TRADETYPE_CD")), 0)

                    '78. 自動処理識別フラグ 
                    csvLine += makeCSVColumn("", 0)
                    '79. 大括り入力識別フラグ 
                    csvLine += makeCSVColumn("", 0)
                    '80. 合計数量入力識別フラグ 
                    csvLine += makeCSVColumn("", 0)
                    '81. 可変伝票識別フラグ 
                    csvLine += makeCSVColumn(FDS.DB2String(DR("OL_VAR_MEASURE_CD")), 0)

                    ' Both branches write four columns. The "02" branch leaves the tax-type,
                    ' tax-rate and two free-field columns empty.
                    If sEOSCD = "02" Then
                        csvLine += makeCSVColumn("", 0)
                        csvLine += makeCSVColumn("", 0)
                        csvLine += makeCSVColumn("", 0)
                        csvLine += makeCSVColumn("", 0)
                    Else
                        ' 課税区分(税込など)が空の場合にデフォルト値を00(税込)とする 
                        Dim sStrTaxName As String = FDS.DB2String(DR("OL_TAXTYPE_CD"))
                        '82. 税込区分 
                        If sStrTaxName = String.Empty Then
                            ' An empty OL_TAXTYPE_CD does not produce an empty column. Instead the
                            ' column is filled from getInputString, called with "00", True and
                            ' OL_TAX_RATE.
                            csvLine += makeCSVColumn(getInputString(DR, "00", True, "OL_TAX_RATE"), 0)
                        Else
                            csvLine += makeCSVColumn(FDS.DB2String(DR("OL_TAXTYPE_CD")), 0)
                        End If
                        '83. 税区分 
                        csvLine += makeCSVColumn(FDS.DB2String(DR("OL_TAX_RATE")), 0)
                        '84. 課税対象区分
                        csvLine += makeCSVColumn(FDS.DB2String(DR("OL_FREE")), 0)
                        '85. 価格小分類区分 OL_FREE_KANA
                        csvLine += makeCSVColumn(FDS.DB2String(DR("OL_FREE_KANA")), 0)
                    End If

                    '86. 税込原価金額(ヘッダー項目)
                    csvLine += makeCSVColumn(FDS.DB2String(DR("OL_SHIP_AMOUNT_ORIGNL_PRICE_TOTAL")), 0)
                    '87. 税込売価金額(ヘッダー項目)
                    csvLine += makeCSVColumn(FDS.DB2String(DR("OL_SHIP_AMOUNT_SELL_PRICE_TOTAL")), 0)

                    '88. イレギュラー伝票区分
                    csvLine += makeCSVColumn("", 0)
                    '89. CSV修正取込区分
                    csvLine += makeCSVColumn("", 0)
                    '90. CSV区分(コード)
                    csvLine += makeCSVColumn("", 0)
                    '91. CSV移行区分　0=対象 9=移行済 空欄=
                    csvLine += makeCSVColumn("", 0)


                    ' The B record line is complete and counted here. boxFlag is then lowered, so
                    ' later rows with the same OL_INDEX do not repeat it.
                    fileWriter.WriteLine(removeC(csvLine))

                    ' レコード件数加算
                    SendRecordCount += 1
                    boxFlag = False
                End If
                ' Saves the current line key even when detailFlag is already raised by a header or
                ' box change, so the next row compares against this row.
                If detailCSVLine_D1 <> oldLineCD Then
                    oldLineCD = detailCSVLine_D1
                    detailFlag = True
                End If

                ' 明細画面表示データ
                If detailFlag = True Then
                    ' 明細行出力
                    ' 明細行作成
                    csvLine = makeCSVColumn("C", 0)

                    '92. 行No 
                    csvLine += makeCSVColumn(FDS.DB2String(DR("OD_LINE_NO")), 0)

                    '93. 品薄区分 
                    csvLine += makeCSVColumn("", 0)
                    '94. 品薄変更元商品コード 
                    csvLine += makeCSVColumn("", 0)
                    '95. 品薄変更先商品コード 
                    csvLine += makeCSVColumn("", 0)
                    '96. 品薄仮コード 
                    csvLine += makeCSVColumn("", 0)

                    ' 以降の項目は参照放置とする。

                    If sEOSCD = "02" Then
                        ' For EOS code "02" the minor and detail category columns are left empty.
                        ' Both branches write two columns.
                        csvLine += makeCSVColumn("", 0)
                        csvLine += makeCSVColumn("", 0)
                    Else
                        '小分類コード
                        csvLine += makeCSVColumn(FDS.DB2String(DR("OD_MINOR_CATEG")), 0)
                        '自社分類コード
                        csvLine += makeCSVColumn(FDS.DB2String(DR("OD_DETAIL_CATEG")), 0)
                    End If

                    '98. 出荷区分(品薄変更元、品薄変更先判定）
                    csvLine += makeCSVColumn("", 0)
                    '99. 商品分類
                    csvLine += makeCSVColumn("", 0)
                    '100. エラー発生区分
                    csvLine += makeCSVColumn("", 0)
                    '101. キャンセル数量
                    csvLine += makeCSVColumn("", 0)
                    '102. キャンセル理由コード
                    csvLine += makeCSVColumn("", 0)
                    '104. マスタ出荷予告発生区分
                    csvLine += makeCSVColumn("0", 0)
                    '105. JANコード
                    csvLine += makeCSVColumn(FDS.DB2String(DR("OD_ORDER_ITEM_CD")), 0)
                    '106. 自社商品コード
                    csvLine += makeCSVColumn(FDS.DB2String(DR("OD_SUPP_ITEM_CD")), 0)

                    '107. 商品分類コード
                    csvLine += makeCSVColumn("999", 0)
                    '108. 商品名
                    csvLine += makeCSVColumn(FDS.DB2String(DR("OD_ITEM_NAME")), 0)
                    '109. 商品名カナ
                    csvLine += makeCSVColumn(FDS.DB2String(DR("OD_ITEM_KANA")), 0)
                    '保留
                    csvLine += makeCSVColumn("", 0)
                    '111. フリー入力項目
                    csvLine += makeCSVColumn("", 0)

                    '112. 伝票すくみ
                    csvLine += makeCSVColumn("", 0)
                    '###　　２D　以下追加項目　　###

                    If sEOSCD = "02" Then
                        '色コード
                        csvLine += makeCSVColumn("", 0)
                        '113. 色名
                        csvLine += makeCSVColumn("", 0)
                        '114. 色名カナ
                        csvLine += makeCSVColumn("", 0)
                        '115. サイズ数値
                        csvLine += makeCSVColumn("", 0)
                        '116. サイズ名称
                        csvLine += makeCSVColumn("", 0)
                        '117. サイズカナ名称
                        csvLine += makeCSVColumn("", 0)
                    Else
                        '色コード
                        csvLine += makeCSVColumn(FDS.DB2String(DR("OD_COLOR_CD")), 0)
                        '113. 色名
                        csvLine += makeCSVColumn(FDS.DB2String(DR("OD_COLOR_NAME")), 0)
                        '114. 色名カナ
                        csvLine += makeCSVColumn(FDS.DB2String(DR("OD_COLOR_KANA")), 0)
                        '115. サイズ数値
                        csvLine += makeCSVColumn(FDS.DB2String(DR("OD_SIZE_CD")), 0)
                        '116. サイズ名称
                        csvLine += makeCSVColumn(FDS.DB2String(DR("OD_SIZE_NAME")), 0)
                        '117. サイズカナ名称
                        csvLine += makeCSVColumn(FDS.DB2String(DR("OD_SIZE_KANA")), 0)
                    End If

                    '＋Ｃレコード

                    '118. 物流項目１（物流帳票用臨時フォーマット）　
                    csvLine += makeCSVColumn("", 0)
                    '119. 物流項目２（物流帳票用臨時フォーマット）　
                    csvLine += makeCSVColumn("", 0)
                    '120. 物流項目３（物流帳票用臨時フォーマット）　
                    csvLine += makeCSVColumn("", 0)
                    '121. 物流項目４（物流帳票用臨時フォーマット）　
                    csvLine += makeCSVColumn("", 0)
                    '122. 物流項目名１
                    csvLine += makeCSVColumn("", 0)
                    '123. 物流項目名２
                    csvLine += makeCSVColumn("", 0)
                    '124. 物流項目名３
                    csvLine += makeCSVColumn("", 0)
                    '125. 物流項目名４
                    csvLine += makeCSVColumn("", 0)

                    '### Ｅレコード
                    '126. 物流フリー項目１
                    csvLine += makeCSVColumn("", 0)
                    '127. 物流フリー項目２
                    csvLine += makeCSVColumn("", 0)
                    '128. 物流フリー項目３
                    csvLine += makeCSVColumn("", 0)
                    '129. 物流フリー項目４
                    csvLine += makeCSVColumn("", 0)
                    '130. 物流フリー項目５
                    csvLine += makeCSVColumn("", 0)
                    '131. 物流フリー項目６
                    csvLine += makeCSVColumn("", 0)
                    '132. 物流フリー項目７
                    csvLine += makeCSVColumn("", 0)
                    '133. 物流フリー項目８
                    csvLine += makeCSVColumn("", 0)
                    '134. 物流フリー項目９
                    csvLine += makeCSVColumn("", 0)
                    '135. 物流フリー項目１０
                    csvLine += makeCSVColumn("", 0)

                    '### Ａレコード
                    '136. 物流フリー項目１１
                    csvLine += makeCSVColumn("", 0)

                    '### Ｂレコード

                    '151. 売上単価 
                    csvLine += makeCSVColumn(FDS.DB2String(DR("OD_SHIP_ORIGNL_PRICE")), 0)
                    '152. 売上金額 
                    csvLine += makeCSVColumn(FDS.DB2String(DR("OD_SHIP_AMOUNT_ORIGNL_PRICE")), 0)
                    '154. 実売価単価 
                    csvLine += makeCSVColumn(FDS.DB2String(DR("OD_SHIP_SELL_PRICE")), 0)
                    '155. 実売価金額 
                    csvLine += makeCSVColumn(FDS.DB2String(DR("OD_SHIP_AMOUNT_SELL_PRICE")), 0)
                    '156. 伝票行備考 
                    csvLine += makeCSVColumn("", 0)

                    ' Both branches write ten quantity columns. For EOS code "02" the order unit
                    ' is fixed to 1, the unit quantity to 0 and the stock-out reason to empty,
                    ' while the order, ship and stock-out quantities still come from the row.
                    If sEOSCD = "02" Then
                        '実数量 
                        csvLine += makeCSVColumn(FDS.DB2String(DR("OD_ORDER_QUANT")), 0)
                        '発注単位数量
                        csvLine += makeCSVColumn("1", 0)
                        '発注単位小分類コード
                        csvLine += makeCSVColumn("0", 0)
                        '発注単位小分類コード
                        csvLine += makeCSVColumn("00", 0)
                        '発注単位包装形態(ブランク)
                        csvLine += makeCSVColumn("", 0)
                        '出荷数量
                        csvLine += makeCSVColumn(FDS.DB2String(DR("OD_SHIP_QUANT")), 0)
                        '出荷単位包装形態
                        csvLine += makeCSVColumn("", 0)
                        '欠品数量
                        csvLine += makeCSVColumn(FDS.DB2String(DR("OD_STOCKOUT_QUANT")), 0)
                        '欠品小分類コード
                        csvLine += makeCSVColumn("", 0)
                        '欠品小分類コード
                        csvLine += makeCSVColumn("", 0)
                    Else
                        '157. 発注数量
                        csvLine += makeCSVColumn(FDS.DB2String(DR("OD_ORDER_QUANT")), 0)
                        '158. 発注単位
                        csvLine += makeCSVColumn(FDS.DB2String(DR("OD_ORDER_UNIT")), 0)
                        '159. 発注単位入数
                        csvLine += makeCSVColumn(FDS.DB2String(DR("OD_ORDER_UNIT_QUANT")), 0)
                        '160. 発注単位小分類コード
                        csvLine += makeCSVColumn("00", 0)
                        '161. 発注単位包装形態 
                        csvLine += makeCSVColumn(FDS.DB2String(DR("OD_ORDER_UNIT_PACKAGE")), 0)
                        '162. 出荷数量 
                        csvLine += makeCSVColumn(FDS.DB2String(DR("OD_SHIP_QUANT")), 0)
                        '163. 出荷単位包装形態 
                        csvLine += makeCSVColumn("", 0)
                        '164. 欠品数量 
                        csvLine += makeCSVColumn(FDS.DB2String(DR("OD_STOCKOUT_QUANT")), 0)
                        '165. 欠品小分類コード　欠品の理由分類　参照放置の項目
                        csvLine += makeCSVColumn("", 0)
                        '166. 欠品理由コード　欠品の理由　参照放置の項目
                        csvLine += makeCSVColumn(FDS.DB2String(DR("OD_STOCKOUT_CD")), 0)
                    End If

                    '167. OCN連携項目１ 
                    csvLine += makeCSVColumn("", 0)
                    '168. OCN連携項目２ 
                    csvLine += makeCSVColumn("", 0)
                    '169. OCN連携項目３ 
                    csvLine += makeCSVColumn("", 0)
                    '170. OCN連携項目４ 
                    csvLine += makeCSVColumn("", 0)
                    '171. OCN連携項目５ 
                    csvLine += makeCSVColumn("", 0)

                    fileWriter.WriteLine(removeC(csvLine))

                    ' レコード件数加算
                    SendRecordCount += 1

                    ' Lowering the flag means the next row writes a C record only if its line key
                    ' changes or a header or box change raises the flag again.
                    detailFlag = False
                End If

            Next

            ' Reached only after every row has been handled. An exception in either pass skips
            ' this line.
            ret = True

        Catch exSQL As Exception
            ' The dialog shows the stack trace rather than the message, and Throw then passes the
            ' original exception to the caller. The caller therefore sees a failure as an
            ' exception, never as a False result.
            MsgBox(exSQL.StackTrace, MsgBoxStyle.Critical, Me.Text)
            Throw
        Finally
            ' Closing in Finally releases the file on success and on failure alike. After a
            ' failure, the lines already flushed remain in the file.
            If fileWriter IsNot Nothing Then
                fileWriter.Close()
            End If
        End Try
        ' True after both passes finish. False is returned only from the early exit for a Nothing
        ' dataset, which happens before any file is created.
        Return ret

    End Function

End Class
