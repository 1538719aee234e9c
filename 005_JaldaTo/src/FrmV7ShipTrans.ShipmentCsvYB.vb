' Writes one Shift_JIS CSV shipment file from the first table of a DataSet: a single "H" header
' record, then, for each run of rows, an "A" record per payer/buyer, a "B" record per slip
' (OL_INDEX) and a "C" record per detail line (OD_INDEX plus OD_LINE_NO). The rows are read twice.
' The first pass counts slips into SendRecordCount. The second pass resets that count, writes the
' A/B/C records and counts each one it writes. Both passes detect group changes by comparing the
' current row's key strings with those of the previous row, so the rows must already be sorted by
' those keys. The header takes its sender, receiver and version values from info and its
' timestamps from strSendDate.
Option Explicit On

Imports System.Data.SqlClient
Imports System.IO
Imports IT2DBEngine
Imports IT2CommonLib

Partial Public Class FrmV7ShipTrans
    Inherits Form

#Region "出荷データ処理 (文教用) CSVファイル作成処理"

    ''' <summary>
    ''' DatasetをCSVファイルに書き出します
    ''' </summary>
    ''' <returns>True:完了 False:エラー</returns>
    ''' <remarks></remarks>
    Private Function OutputDS2CSV_Shipment_YB(ByRef outDs As DataSet, _
            ByVal strCSVFilePath As String) As Boolean

        ' Starts as Nothing so the Finally block can tell whether the file was ever opened before
        ' it calls Close.
        Dim stWriter As StreamWriter = Nothing
        Dim strCsvBuf As String         'csv１レコード用ワーク
        ' These hold the keys of the previous row. They start as Nothing, and VB string comparison
        ' treats Nothing like an empty string. Each current key ends with at least one comma, so
        ' the first row always counts as a change.
        Dim strOLP As String
        Dim strOL_INDEX As String
        Dim strODL As String
        ' These hold the current row's keys, built from the same columns as their str counterparts
        ' and compared with them.
        Dim sysOLP As String
        Dim sysOL_INDEX As String
        Dim sysODL As String

        Dim dr As DataRow

        Try

            '出力データが存在しない場合
            If IsNothing(outDs) Then
                Return False
            End If

            Dim blnChgPayer As Boolean = False
            Dim blnChgDenpyo As Boolean = False
            Dim blnChgRow As Boolean = False
            Dim dbconv As New ClsFuncDataSet
            ' This becomes the instance identifier used in the header and, with an "MSG-" prefix,
            ' as the sender system ID.
            Dim csvChainSbdhId As String = String.Empty

            'CSVファイル出力
            stWriter = New StreamWriter(strCSVFilePath, False, System.Text.Encoding.GetEncoding("Shift_JIS"))
            ' Every WriteLine is flushed at once, so the lines written before an exception stay in
            ' the file.
            stWriter.AutoFlush = True

            '件数カウント用
            SendRecordCount = 0

            '件数集計
            For Each dr In outDs.Tables(0).Rows

                ' Each field is followed by a comma, so the field boundaries stay distinct: codes
                ' "12" and "3" give "12,3," while "1" and "23" give "1,23,". In this pass the key
                ' also includes both GLN columns.
                sysOLP = dbconv.DB2String(dr("OL_PAYER_CD")) & ","
                sysOLP = sysOLP & dbconv.DB2String(dr("OL_PAYER_GLN")) & ","
                sysOLP = sysOLP & dbconv.DB2String(dr("OL_BUYER_CD")) & ","
                sysOLP = sysOLP & dbconv.DB2String(dr("OL_BUYER_GLN")) & ","

                sysOL_INDEX = dbconv.DB2String(dr("OL_INDEX")) & ","

                'データレコード変更チェック
                If sysOLP <> strOLP Then
                    blnChgPayer = True
                    blnChgDenpyo = True
                    strOLP = sysOLP
                End If

                '送信伝票
                If sysOL_INDEX <> strOL_INDEX Then
                    blnChgDenpyo = True
                    blnChgRow = True
                    strOL_INDEX = sysOL_INDEX
                End If

                ' Example: three rows under one payer with OL_INDEX values 1, 1, 2 set the flag on
                ' the first and third rows only, so the count is 2.
                If blnChgDenpyo Then
                    SendRecordCount += 1
                    blnChgDenpyo = False
                End If
            Next

            'インスタンス識別子にCHAIN_SBDH_ID-USER_SBDH_ID-送信日時をセット
            Dim strDrFirst As DataRow = If(outDs.Tables(0).Rows.Count > 0, outDs.Tables(0).Rows(0), Nothing)
            ' The identifier joins CHAIN_SBDH_ID, USER_SBDH_ID and the send time down to
            ' milliseconds with hyphens, giving the pattern chain-user-yyyyMMddHHmmssfff.
            csvChainSbdhId = info.CHAIN_SBDH_ID & "-"
            csvChainSbdhId = csvChainSbdhId & info.USER_SBDH_ID & "-"
            csvChainSbdhId = csvChainSbdhId & Format(strSendDate, "yyyyMMddHHmmssfff")

            'ヘッダレコード
            strCsvBuf = makeCSVColumn("H", 0)                          '固定値
            strCsvBuf &= makeCSVColumn(info.USER_SBDH_ID, 0)           'SenderID(容量該当者企業ID)
            strCsvBuf &= makeCSVColumn(info.USER_SBDH_ID_PUBLISHER, 0) 'SenderID発行者
            strCsvBuf &= makeCSVColumn(info.CHAIN_SBDH_ID, 0)          'ReceiverID(チェーンID)
            strCsvBuf &= makeCSVColumn(info.CHAIN_SBDH_ID_PUBLISHER, 0) 'ReceiverID発行者
            strCsvBuf &= makeCSVColumn(info.CHAIN_SBDH_TYPE_VERSION, 0)  '規格バージョン
            strCsvBuf &= makeCSVColumn(csvChainSbdhId, 0)              'インスタンス識別子
            strCsvBuf &= makeCSVColumn("Shipment Notification", 0)     '単票種類

            'CreationDateAndTime(単票の作成日時)
            strCsvBuf &= Format(strSendDate, "yyyy-MM-ddTHH:mm:ss") & ","


            ' Fields the header never fills are written as bare commas, which keeps the column
            ' positions fixed.
            strCsvBuf &= ","                                        'Duration(有効期間)
            strCsvBuf &= ","                                        'NotBefore（有効期限)
            strCsvBuf &= makeCSVColumn("MSG-" & csvChainSbdhId, 0)     '受注元システムID

            strCsvBuf &= makeCSVColumn(info.USER_SBDH_ID, 0)           '登録者ID
            strCsvBuf &= ","                                        ' ll.sbdh.business_scope.scope.type
            strCsvBuf &= ","                                        ' ll.sbdh.business_scope.scope.instance_identifier
            strCsvBuf &= ","                                        ' ll.sbdh.business_scope.scope.scope_information.scope_identifier.identifier
            strCsvBuf &= ","                                        ' ll.sbdh.business_scope.scope.scope_information.scope_identifier.type_version
            strCsvBuf &= ","                                        ' ll.sbdh.business_scope.scope.scope_information.domain_identifier
            strCsvBuf &= ","                                        ' ll.sbdh.business_scope.scope.scope_information.scope_name
            strCsvBuf &= ","                                        'msg.scm_notification.on_hand_notification_header.discount_type_code

            ' The header passes through removeC, as every data record does before it is written.
            stWriter.WriteLine(removeC(strCsvBuf))

            'Upデート関連項目初期化
            blnChgPayer = False
            blnChgDenpyo = False
            blnChgRow = False
            strOLP = ""
            strOL_INDEX = ""

            'データ本体の件数カウント
            SendRecordCount = 0

            ' Records are emitted only when a key changes from the previous row. If a group's key
            ' reappears after a different group, its record is written a second time.
            For Each dr In outDs.Tables(0).Rows

                ' In this pass the payer key uses only the payer and buyer codes, without the
                ' GLNs. Rows that differ only in a GLN therefore share one A record.
                sysOLP = dbconv.DB2String(dr("OL_PAYER_CD")) & ","
                sysOLP = sysOLP & dbconv.DB2String(dr("OL_BUYER_CD")) & ","
                sysOL_INDEX = dbconv.DB2String(dr("OL_INDEX")) & ","
                ' The detail key combines OD_INDEX and OD_LINE_NO, so a change in either one
                ' starts a new C record.
                sysODL = dbconv.DB2String(dr("OD_INDEX")) & ","
                sysODL = sysODL & dbconv.DB2String(dr("OD_LINE_NO")) & ","

                'データレコード変更チェック
                If sysOLP <> strOLP Then
                    blnChgPayer = True
                    blnChgDenpyo = True
                    blnChgRow = True
                    strOLP = sysOLP
                End If

                '売上A出力
                If blnChgPayer Then

                    ' The A record takes its values from the first row of the payer/buyer group.
                    ' Later rows in the group are not consulted for it.
                    strCsvBuf = makeCSVColumn("A", 0)                              'レコード名

                    strCsvBuf &= makeCSVColumn(dbconv.DB2String(dr("OL_PAYER_CD")), 0)        '支払人コード
                    strCsvBuf &= makeCSVColumn("0", 0)                             '赤単記号
                    strCsvBuf &= makeCSVColumn("", 0)                              '記号
                    strCsvBuf &= makeCSVColumn("", 0)                              '番号

                    ' 請求先コード 
                    strCsvBuf &= makeCSVColumn(dbconv.DB2String(dr("OL_BUYER_CD")), 0)

                    strCsvBuf &= makeCSVColumn("0", 0)                             '赤単支払人記号
                    strCsvBuf &= makeCSVColumn(dbconv.DB2String(dr("OL_BUYER_NAME")), 0)    '得意先名
                    strCsvBuf &= makeCSVColumn("", 0)                              '訂正区分

                    stWriter.WriteLine(removeC(strCsvBuf))

                    SendRecordCount += 1
                    ' The payer flag is cleared only here, so at most one A record is written per
                    ' payer group.
                    blnChgPayer = False
                End If

                '売上B出力
                If sysOL_INDEX <> strOL_INDEX Then
                    blnChgDenpyo = True
                    blnChgRow = True
                    strOL_INDEX = sysOL_INDEX
                End If

                If blnChgDenpyo Then

                    ' The B record holds slip-level columns taken from the first row of the slip.
                    ' Placeholder columns are written empty or as a fixed "0".
                    strCsvBuf = makeCSVColumn("B", 0)                          'レコード名

                    strCsvBuf &= makeCSVColumn(dbconv.DB2String(dr("OL_TRADE_NUMBER")), 0)       '伝票番号
                    strCsvBuf &= makeCSVColumn("", 0)                          '答品明細コード
                    strCsvBuf &= makeCSVColumn("", 0)                          '仕入先管理コード

                    strCsvBuf &= makeCSVColumn(dbconv.DB2String(dr("OL_DIRCT_DELV_CD")), 0)    '発荷先コード
                    ' The direct-delivery mark comes from getInputString, with "0" and the
                    ' direct-delivery code column as inputs.
                    strCsvBuf &= makeCSVColumn(getInputString(dr, "0", True, "OL_DIRCT_DELV_CD"), 0)                         '直送記号

                    strCsvBuf &= makeCSVColumn(getInputString(dr, "OL_DIRCT_DELV_NAME", False, "OL_DIRCT_DELV_CD"), 0)      '直送先名
                    strCsvBuf &= makeCSVColumn("", 0)                          '訂正区分
                    strCsvBuf &= makeCSVColumn(dbconv.DB2String(dr("OL_FINL_DELV_CD")), 0)    '納品先コード
                    strCsvBuf &= makeCSVColumn("0", 0)                         '納品記号
                    strCsvBuf &= makeCSVColumn(dbconv.DB2String(dr("OL_FINL_DELV_NAME")), 0)    '納品先名
                    strCsvBuf &= makeCSVColumn("", 0)                          '訂正区分
                    strCsvBuf &= makeCSVColumn(dbconv.DB2String(dr("OL_SHIPLOC_CD")), 0)    '出荷場所コード
                    strCsvBuf &= makeCSVColumn("0", 0)                         '返品区分
                    strCsvBuf &= makeCSVColumn("", 0)                          '発注書番号
                    strCsvBuf &= makeCSVColumn("", 0)                          '単価契約コード
                    strCsvBuf &= makeCSVColumn("", 0)                          '通過コード
                    strCsvBuf &= makeCSVColumn("", 0)                          'デポコード
                    strCsvBuf &= makeCSVColumn("", 0)                          '取引先クレームコード
                    strCsvBuf &= makeCSVColumn(dbconv.DB2String(dr("OL_CLAIM_CD")), 0)    'クレームコード
                    strCsvBuf &= makeCSVColumn("0", 0)                         'クレーム記号
                    strCsvBuf &= makeCSVColumn("", 0)                          '取引先コード
                    strCsvBuf &= makeCSVColumn("", 0)                          'ベンダーコード
                    strCsvBuf &= makeCSVColumn(dbconv.DB2String(dr("OL_SELLER_CD")), 0)    '仕入先コード
                    strCsvBuf &= makeCSVColumn("0", 0)                         '仕入先記号
                    strCsvBuf &= makeCSVColumn(dbconv.DB2String(dr("OL_SELLER_NAME")), 0)    '仕入先名
                    strCsvBuf &= makeCSVColumn("", 0)                          '自社取引先コード
                    strCsvBuf &= makeCSVColumn("", 0)                          '仕入先計上日付
                    strCsvBuf &= makeCSVColumn("", 0)                          '発送日付
                    strCsvBuf &= makeCSVColumn("", 0)                          '仕入先伝票番号
                    strCsvBuf &= makeCSVColumn(dbconv.DB2String(dr("OL_ROUTE_CD")), 0)    '便区分(仕入先管理用）
                    strCsvBuf &= makeCSVColumn(dbconv.DB2String(dr("OL_DELV_SERVICE_CD")), 0)    '便区分（出荷先管理用）
                    strCsvBuf &= makeCSVColumn("", 0)                          'TC便コード
                    strCsvBuf &= makeCSVColumn("", 0)                          'ブロック台車段コード
                    strCsvBuf &= makeCSVColumn("", 0)                          '課税区分
                    strCsvBuf &= makeCSVColumn("", 0)                          'OC区分
                    strCsvBuf &= makeCSVColumn("", 0)                          '共同輸配送区分
                    strCsvBuf &= makeCSVColumn("", 0)                          '社内コード
                    strCsvBuf &= makeCSVColumn("", 0)                          'CD担当コード
                    strCsvBuf &= makeCSVColumn("", 0)                          'サブシステム種類コード　　・・・項目追加
                    strCsvBuf &= makeCSVColumn("", 0)                          'ワークサイトID　　　　・・・項目追加
                    strCsvBuf &= makeCSVColumn("", 0)
                    strCsvBuf &= makeCSVColumn("", 0)
                    strCsvBuf &= makeCSVColumn("", 0)
                    strCsvBuf &= makeCSVColumn(dbconv.DB2String(dr("OL_MAJOR_CATEG")), 0)    '大分類コード
                    strCsvBuf &= makeCSVColumn(dbconv.DB2String(dr("OL_SUB_MAJOR_CATEG")), 0)    '中分類コード

                    ' The date columns are passed with a "yyyyMMdd" format argument to DB2String.
                    ' The receipt date is filled from the order date.
                    strCsvBuf &= makeCSVColumn(dbconv.DB2String(dr("OL_ORDER_DATE"), "yyyyMMdd"), 0)  '受領日付　　　　・・・・本来はnullなので、注文日付をセット
                    strCsvBuf &= makeCSVColumn("", 0)   '計上日付（自社から標準納品日） 
                    strCsvBuf &= makeCSVColumn(dbconv.DB2String(dr("OL_FINL_DELV_DATE"), "yyyyMMdd"), 0)  '最終納品日
                    strCsvBuf &= makeCSVColumn(dbconv.DB2String(dr("OL_CORRECT_DIRCT_DELV_DATE"), "yyyyMMdd"), 0)  '直送希望納品日　　・・・・本来はnullなので、直送納品日をセット
                    strCsvBuf &= makeCSVColumn("", 0)   '納品先指定時間
                    strCsvBuf &= makeCSVColumn("", 0)   '直送先指定時間
                    strCsvBuf &= makeCSVColumn("", 0)   '発送日時
                    strCsvBuf &= makeCSVColumn(dbconv.DB2String(dr("OL_GOODS_CATEG_CD")), 0)    '商品区分
                    strCsvBuf &= makeCSVColumn(dbconv.DB2String(dr("OL_ORDER_CATEG_CD")), 0)    '受発注区分
                    strCsvBuf &= makeCSVColumn(dbconv.DB2String(dr("OL_SHIP_NOTIFI_REQ_CD")), 0)    '発送通知要求区分　・・・・・項目追加
                    strCsvBuf &= makeCSVColumn("", 0)                          '発送通知要求区分名
                    strCsvBuf &= makeCSVColumn("", 0)                          '予備項目2　　　　・・・・・項目追加　　　・・・・本来はnull
                    strCsvBuf &= makeCSVColumn("", 0)                          '予備項目3　　　　　・・・・項目追加　　　・・・・本来はnull
                    strCsvBuf &= makeCSVColumn("", 0)                          '予備項目4　　　　・・・・項目追加　　　・・・・本来はnull
                    strCsvBuf &= makeCSVColumn(dbconv.DB2String(dr("OL_TRADETYPE_CD")), 0)    '取引形態
                    strCsvBuf &= makeCSVColumn("", 0)                          '支払人記号
                    strCsvBuf &= makeCSVColumn("", 0)                          '請求先記号
                    strCsvBuf &= makeCSVColumn("", 0)                          '作成者
                    strCsvBuf &= makeCSVColumn(dbconv.DB2String(dr("OL_VAR_MEASURE_CD")), 0)  '寸法基本単位
                    ' When the tax type code is empty, the value comes from getInputString with
                    ' "00" and the tax rate column. Otherwise the stored code is written as it is.
                    If dbconv.DB2String(dr("OL_TAXTYPE_CD")) = String.Empty Then
                        strCsvBuf &= makeCSVColumn(getInputString(dr, "00", True, "OL_TAX_RATE"), 0)                       '伝票消費税区分
                    Else
                        strCsvBuf &= makeCSVColumn(dbconv.DB2String(dr("OL_TAXTYPE_CD")), 0)
                    End If
                    strCsvBuf &= makeCSVColumn(dbconv.DB2String(dr("OL_TAX_RATE")), 0)    '消費税率
                    strCsvBuf &= makeCSVColumn(dbconv.DB2String(dr("OL_FREE")), 0)    'フリー項目
                    strCsvBuf &= makeCSVColumn(dbconv.DB2String(dr("OL_FREE_KANA")), 0)    'フリー項目カナ
                    strCsvBuf &= makeCSVColumn("", 0)    '型別仕入先コード
                    strCsvBuf &= makeCSVColumn("", 0)    ' TC便実績区分
                    strCsvBuf &= makeCSVColumn("", 0)    '欠品区分
                    strCsvBuf &= makeCSVColumn("", 0)    '   OC区分
                    strCsvBuf &= makeCSVColumn("", 0)    '   値札訂正区分
                    strCsvBuf &= makeCSVColumn("", 0)    '   依頼主CD

                    stWriter.WriteLine(removeC(strCsvBuf))

                    ' Each B record adds one to the count, and clearing the flag keeps the rest of
                    ' the slip's rows from repeating it.
                    SendRecordCount += 1
                    blnChgDenpyo = False

                End If

                '売上C（明細）出力
                If sysODL <> strODL Then
                    strODL = sysODL
                    blnChgRow = True
                End If

                If blnChgRow Then

                    strCsvBuf = makeCSVColumn("C", 0)                          'レコード名

                    strCsvBuf &= makeCSVColumn(dbconv.DB2String(dr("OD_LINE_NO")), 0)      'EDI行番号

                    strCsvBuf &= makeCSVColumn("", 0)   '仕入先行番号
                    strCsvBuf &= makeCSVColumn("", 0)   '欠品区分　　　　　　・・・項目追加　　　　　　・・・・本来はnull
                    strCsvBuf &= makeCSVColumn("", 0)   '標準理由コード　　　・・・項目追加　　　　・・・・本来はnull
                    strCsvBuf &= makeCSVColumn("", 0)   '取引先理由コード　　・・・項目追加　　　・・・・本来はnull
                    strCsvBuf &= makeCSVColumn(dbconv.DB2String(dr("OD_MINOR_CATEG")), 0)  '小分類コード
                    strCsvBuf &= makeCSVColumn(dbconv.DB2String(dr("OD_DETAIL_CATEG")), 0)  '細分類コード
                    strCsvBuf &= makeCSVColumn("", 0)   '事前出力フラグ　　　　・・・項目追加　　　　　・・・・本来はnull
                    strCsvBuf &= makeCSVColumn("", 0)                          'データ収録区分
                    strCsvBuf &= makeCSVColumn("", 0)  '修正伝票区分　　　　　・・・項目追加　　　項目・・・・本来はnull
                    strCsvBuf &= makeCSVColumn("", 0)  '黒字．赤字区分　　　　　・・・項目追加　　　・・・・本来はnull
                    strCsvBuf &= makeCSVColumn("", 0)  '重複返品　　　・・・項目追加　　　　　　　・・・・本来はnull
                    strCsvBuf &= makeCSVColumn("0", 0)   '大量返品フラグ　　　　・・・項目追加　　　　　　・・・・本来はnull
                    strCsvBuf &= makeCSVColumn(dbconv.DB2String(dr("OD_ORDER_ITEM_CD")), 0)  '受発注項目コード

                    strCsvBuf &= makeCSVColumn("", 0)  '仕入単価契約No
                    ' The item code kind is always the fixed value "999", whatever the row holds.
                    strCsvBuf &= makeCSVColumn("999", 0)  '商品コード種類

                    strCsvBuf &= makeCSVColumn(dbconv.DB2String(dr("OD_ITEM_NAME")), 0)  '商品名漢字　　　　　　・・項目追加
                    strCsvBuf &= makeCSVColumn(dbconv.DB2String(dr("OD_ITEM_KANA")), 0)  '商品名カナ　　　　　　・・項目追加
                    strCsvBuf &= makeCSVColumn("", 0)  '規格　　　　　　　　　  　・・項目追加

                    strCsvBuf &= makeCSVColumn("", 0)  'ケース規格１　　　　     ・・項目追加
                    strCsvBuf &= makeCSVColumn("", 0)
                    strCsvBuf &= makeCSVColumn(dbconv.DB2String(dr("OD_COLOR_CD")), 0)  '色コード　　　　　・・項目追加
                    strCsvBuf &= makeCSVColumn(dbconv.DB2String(dr("OD_COLOR_NAME")), 0)  '色名漢字　　　　    ・・項目追加
                    strCsvBuf &= makeCSVColumn(dbconv.DB2String(dr("OD_COLOR_KANA")), 0)  '色名カナ　　　　    ・・項目追加
                    strCsvBuf &= makeCSVColumn(dbconv.DB2String(dr("OD_SIZE_CD")), 0)  'サイズコード　　　　　・・項目追加
                    strCsvBuf &= makeCSVColumn(dbconv.DB2String(dr("OD_SIZE_NAME")), 0)  'サイズ名漢字　　　  　・・項目追加
                    strCsvBuf &= makeCSVColumn(dbconv.DB2String(dr("OD_SIZE_KANA")), 0)  'サイズ名漢字カナ　　    ・・項目追加

                    strCsvBuf &= makeCSVColumn("", 0)  'ケース規格２　　　　　・・項目追加
                    strCsvBuf &= makeCSVColumn("", 0)  '引合番号　　　　　　　・・項目追加
                    strCsvBuf &= makeCSVColumn("", 0)  '原発注伝票番号　　　　・・項目追加
                    strCsvBuf &= makeCSVColumn("", 0)  '納品場所名　　　　　　・・項目追加
                    strCsvBuf &= makeCSVColumn("", 0)  '行注文番号　　　　　　・・項目追加
                    strCsvBuf &= makeCSVColumn("", 0)   '行納品場所コード　　　・・項目追加
                    strCsvBuf &= makeCSVColumn("", 0)   '行直送区分・・項目追加
                    strCsvBuf &= makeCSVColumn("", 0)   '行直送先コード　　　　・・項目追加
                    strCsvBuf &= makeCSVColumn("", 0)   '行直送先名　　　　　　・・項目追加
                    strCsvBuf &= makeCSVColumn("", 0)   '行直送納品日　　　　　・・項目追加
                    strCsvBuf &= makeCSVColumn("", 0)   '行備考欄　　　　　　　・・項目追加
                    strCsvBuf &= makeCSVColumn("", 0)   '   ケース規格３
                    strCsvBuf &= makeCSVColumn("", 0)
                    strCsvBuf &= makeCSVColumn("", 0)
                    strCsvBuf &= makeCSVColumn("", 0)
                    strCsvBuf &= makeCSVColumn("", 0)
                    strCsvBuf &= makeCSVColumn("", 0)
                    strCsvBuf &= makeCSVColumn("", 0)
                    strCsvBuf &= makeCSVColumn("", 0)

                    strCsvBuf &= makeCSVColumn(dbconv.DB2String(dr("OD_SHIP_ORIGNL_PRICE")), 0)    '出荷原単価

                    strCsvBuf &= makeCSVColumn(dbconv.DB2String(dr("OD_SHIP_AMOUNT_ORIGNL_PRICE")), 0)    '出荷原価金額

                    strCsvBuf &= makeCSVColumn(dbconv.DB2String(dr("OD_SHIP_SELL_PRICE")), 0)  '出荷売単価

                    strCsvBuf &= makeCSVColumn(dbconv.DB2String(dr("OD_SHIP_AMOUNT_SELL_PRICE")), 0)  '出荷売価金額

                    strCsvBuf &= makeCSVColumn("", 0)  '値引金額デフォルト空
                    strCsvBuf &= makeCSVColumn(dbconv.DB2String(dr("OD_ORDER_QUANT")), 0)   '受注数

                    ' The order unit is passed through unit_X_10 and converted back to text with
                    ' CStr before it is written.
                    strCsvBuf &= makeCSVColumn(CStr(unit_X_10(dbconv.DB2String(dr("OD_ORDER_UNIT")))), 0)  '受注単位

                    strCsvBuf &= makeCSVColumn(dbconv.DB2String(dr("OD_ORDER_UNIT_QUANT")), 0)  '受注単位数
                    strCsvBuf &= makeCSVColumn("00", 0)  '受注入数
                    strCsvBuf &= makeCSVColumn("", 0)   '受注単位コード
                    strCsvBuf &= makeCSVColumn(dbconv.DB2String(dr("OD_SHIP_QUANT")), 0)   '出荷数
                    strCsvBuf &= makeCSVColumn(dbconv.DB2String(dr("OD_SHIP_UNIT_QUANT")), 0)  '単位数
                    strCsvBuf &= makeCSVColumn(dbconv.DB2String(dr("OD_STOCKOUT_QUANT")), 0)  '欠品数
                    strCsvBuf &= makeCSVColumn("", 0)  '注残数
                    strCsvBuf &= makeCSVColumn("", 0)  '行訂正区分
                    strCsvBuf &= makeCSVColumn("", 0)  '   品切区分
                    strCsvBuf &= makeCSVColumn("", 0)  '   行自由項目
                    strCsvBuf &= makeCSVColumn("", 0)  '   行自由項目カナ
                    strCsvBuf &= makeCSVColumn("", 0)  '   重複返品
                    strCsvBuf &= makeCSVColumn("", 0)  '   カラーパターン

                    stWriter.WriteLine(removeC(strCsvBuf))

                    SendRecordCount += 1
                    ' The flag is cleared after each C record, so the next C record needs a new
                    ' detail, slip or payer key.
                    blnChgRow = False

                End If

            Next

            ' True is returned only after every row has been processed. The record count stays in
            ' SendRecordCount.
            Return True

        Catch ex As Exception
            ' The stack trace is shown and the exception is then rethrown. I/O, encoding or
            ' missing-column errors therefore reach the caller as exceptions, not as a False
            ' result.
            MsgBox(ex.StackTrace, MsgBoxStyle.Critical, Me.Text)
            Throw
        Finally

            ' The writer is closed on both the normal and the exception path. After a failure, the
            ' records written so far remain in the file.
            If stWriter IsNot Nothing Then
                stWriter.Close()
            End If
        End Try

    End Function

#End Region

End Class
