' Writes shipment data to a Shift_JIS CSV file in the form of a tagged record hierarchy. The file
' starts with one H header line. Each row of the first table in the dataset may then add an A line
' (payer/buyer group), a B line (shipment) and a C line (detail), chosen by comparing the row's
' keys with those of the row before it. The method resets the form-level SendRecordCount and
' counts each A, B and C line it writes. It reads the form-level info settings and strSendDate for
' the header. It stops with False and a message in errMsg when a detail has color or size names
' without a code.
Imports IT2DBEngine.IT2DBAccess
Imports CyveVex.CyveVexID
Imports IT2Logger.ClsLogFile
Imports IT2HistoryLog.ClsHistoryLog
Imports IT2ShareInfo.ShareInfo
Imports IT2ShareInfo.ShareSetting
Imports IT2ShareInfo.ShareFunction
Imports IT2CommonLib
Imports IT2CommonLib.ClsFuncDataSet
Imports IT2CommonLib.CommonLib
Imports IT2CommonLib.clsStbCls
Imports IT2Communication
Imports System.Text
Imports System.IO

Imports SelsaRex
Imports GrapeCity.Win.MultiRow

Partial Public Class FrmV7ShipTrans
    Inherits System.Windows.Forms.Form

#Region "ローカルメソッド"

    ''' <summary>
    ''' Returns True once every row has been written. Returns False without opening a file when
    ''' outDs is Nothing, and returns False with errMsg filled when color or size validation fails
    ''' partway. Other exceptions show their stack trace and are rethrown. If the table has no rows,
    ''' the file holds only the H line and the result is True.
    ''' </summary>
    Private Function OutputDS2CSV_Shipment_Belnedex(ByRef outDs As DataSet, ByVal strCSVFilePath As String, ByRef errMsg As String) As Boolean

        ' Declared outside the Try so that the Finally block can close the writer on every exit
        ' path, including the early validation returns and a rethrown exception.
        Dim sw As StreamWriter = Nothing

        Try
            '送信ファイル作成
            If IsNothing(outDs) Then Return False                       'データ無しの場合終了

            Dim strA As String                              '出力文字列
            Dim strB As String
            Dim END_CODE As String                          '最終データ行に出力する文字列
            Dim Column_Continue As String

            ' These three flags drive the control break. The A line is written while
            ' bolHead_OUTPUT_FLG is set, the B line while bolRow_Continue is set, and the C line
            ' while bolColumn_Continue is set. Each flag is cleared right after its line is
            ' written.
            Dim bolHead_OUTPUT_FLG As Boolean = False       '先頭行出力フラグ
            Dim bolColumn_Continue As Boolean = False       '列連番ブレイクフラグ
            Dim bolRow_Continue As Boolean = False

            ' Each key is several columns joined, with a trailing comma after every part. The
            ' separator keeps, for example, payer "AB" with buyer "C" ("AB,C,") distinct from
            ' payer "A" with buyer "BC" ("A,BC,").
            Dim strKey As String                            '行連番データキー項目１ 列連番２
            Dim strKey2 As String
            Dim strKey3 As String

            Dim strKeyBak As String                         '行連番データキー項目１ 列連番２
            Dim strKeyBak2 As String
            Dim strKeyBak3 As String

            Dim records As String                           '１レコードのデータ

            ' Every column is read through DB2String, which turns the raw item values into
            ' strings. Some calls also pass a date format.
            Dim clsDs As ClsFuncDataSet = New ClsFuncDataSet
            Dim OL_VAR_MEASURE_CD As String = String.Empty                              '数量管理コード
            Dim OL_TRADE_NUMBER_CD As String = String.Empty                              '伝票種類コード

            Dim OL_FINL_DELV_NAME_KANA As String = String.Empty                     'カナ

            ' The False argument overwrites any existing file instead of appending, and Shift_JIS
            ' is the encoding used for every line.
            sw = New StreamWriter(strCSVFilePath _
                                      , False _
                                      , System.Text.Encoding.GetEncoding("Shift_JIS"))
            ' With AutoFlush on, each WriteLine reaches the file at once. Lines written before an
            ' early Return False therefore stay in the file when Finally closes it.
            sw.AutoFlush = True

            '-----------------------------------------------------------------
            'H行
            '-----------------------------------------------------------------
            strA = makeCSVColumn("H")                   'タグ名（M)
            ' The header fields come from the shared info settings, not from the dataset, so the H
            ' line is the same for every row and is written exactly once.
            strA &= makeCSVColumn(info.USER_SBDH_ID)     '利用者ID（必須)
            strA &= makeCSVColumn(info.USER_SBDH_ID_PUBLISHER, 0)    'SBDH利用者機関ID（必須)
            strA &= makeCSVColumn(info.CHAIN_SBDH_ID)    'SBDH委託項目ID（必須)
            strA &= makeCSVColumn(info.CHAIN_SBDH_ID_PUBLISHER, 0)   'SBDH委託項目機関ID（必須)
            strA &= makeCSVColumn(info.CHAIN_SBDH_TYPE_VERSION, 0)   'SBDH委託項目版管理番号（必須)
            ' The same strSendDate value formats three fields: document creation time here, data
            ' creation time, and the MSG- message type. This keeps all three consistent within one
            ' file.
            strA &= Format(strSendDate, "yyyyMMddHHmmssfff") & ","   'SBDH文書作成日時（必須)
            strA &= makeCSVColumn("Shipment Notification", 0)      'SBDH委託項目名（必須)
            strA &= Format(strSendDate, "yyyy-MM-ddTHH:mm:ss") & ","    'データ作成日時（必須)
            ' The test column is "1" only when TEST_FLG_SHIP equals 1. Any other value leaves the
            ' column empty.
            If info.TEST_FLG_SHIP = 1 Then
                strA &= "1" & ","                                       'テスト(必須)
            Else
                strA &= "," 'テスト(必須)
            End If
            strA &= "," 'データポインタ(必須)
            ' The message type is "MSG-" followed by the 17-digit timestamp down to milliseconds,
            ' the same digits as the document creation field.
            strA &= "MSG-" & Format(strSendDate, "yyyyMMddHHmmssfff") & "," 'メッセージタイプ(必須)
            strA &= "," 'キャンセルフラグ(必須)
            strA &= "," 'データ作成形式(必須)
            strA &= "," '事業領域
            strA &= "," '業界標準ビジネス文書参照番号(必須)
            strA &= "," '業連運用上の分類（第1階層）(必須)
            strA &= "," '業連運用上の分類（第2階層）(必須)
            strA &= "," '業連運用上の分類（第3階層）(必須)
            strA &= ","

            '文字列の特殊文字を削除して出力します
            sw.WriteLine(removeC(strA))

            ' All three flags and the saved keys start cleared. The first row's keys therefore
            ' always differ from the saved ones, which forces an A, B and C line for it.
            bolHead_OUTPUT_FLG = False
            bolColumn_Continue = False
            bolRow_Continue = False

            strKeyBak = ""
            strKeyBak2 = ""

            ' SendRecordCount counts data lines only, so the H line is excluded. For example, one
            ' payer group with two shipments holding three details in total gives 1 A + 2 B + 3 C
            ' = 6.
            SendRecordCount = 0

            OL_VAR_MEASURE_CD = String.Empty
            OL_TRADE_NUMBER_CD = String.Empty

            ' Keys are compared only with the immediately preceding row, so rows must arrive
            ' sorted by payer/buyer, shipment index and detail keys. A group that reappears after
            ' another group gets a second A or B line.
            For Each dr As DataRow In outDs.Tables(0).Rows

                '-----------------------------------------------------------------
                'A行
                '-----------------------------------------------------------------
                'キー項目設定
                strKey = clsDs.DB2String(dr.Item("OL_PAYER_CD")) & ","          '支払者取引先コード
                strKey &= clsDs.DB2String(dr.Item("OL_BUYER_NAME")) & ","       '得意先名称（漢字）
                ' The shipment key is OL_INDEX alone. A change in it starts a new B line even when
                ' the payer/buyer key stays the same.
                strKey2 = clsDs.DB2String(dr.Item("OL_INDEX")) & ","            '出荷データインデックス番号（必須)
                ' The detail key combines OD_INDEX and OD_LINE_NO. When two consecutive rows match
                ' on all three keys, the second row produces no output at all.
                strKey3 = clsDs.DB2String(dr.Item("OD_INDEX")) & ","            '出荷明細データインデックス番号（必須)
                strKey3 &= clsDs.DB2String(dr.Item("OD_LINE_NO")) & ","         'データ項目の行連番（必須)
                ' These two codes are read on every row. The B line uses them only on the row that
                ' starts a shipment, while the C line uses each row's own values.
                OL_VAR_MEASURE_CD = clsDs.DB2String(dr.Item("OL_VAR_MEASURE_CD"))   '数量管理コード
                OL_TRADE_NUMBER_CD = clsDs.DB2String(dr.Item("OL_TRADE_NUMBER_CD"))   '伝票種類コード

                ' A change in payer/buyer sets all three flags. A new group therefore always
                ' starts with A, then B, then C, even if the shipment or detail key happens to
                ' match the previous row.
                If Not strKey = strKeyBak Then
                    bolHead_OUTPUT_FLG = True       '先頭行出力フラグ
                    bolColumn_Continue = True       '列連番ブレイクフラグ
                    bolRow_Continue = True

                    strKeyBak = strKey
                End If

                ' The A line carries only the payer code and buyer names from the current row. The
                ' other payer fields are fixed values or empty.
                If bolHead_OUTPUT_FLG Then
                    strA = makeCSVColumn("A")                                       'タグ名（必須)
                    strA &= makeCSVColumn(clsDs.DB2String(dr.Item("OL_PAYER_CD")))         '支払者取引先コード（必須)
                    strA &= makeCSVColumn("0")                                     '支払者付加名称コード
                    strA &= makeCSVColumn("")                                      '支払者付加名称
                    strA &= makeCSVColumn("")                                      '支払者付加名称カナ
                    strA &= makeCSVColumn("3006")                                  '支払者名称コード
                    strA &= makeCSVColumn("0")                                     '支払者ブランチコード
                    strA &= makeCSVColumn(clsDs.DB2String(dr.Item("OL_BUYER_NAME")))       '得意先名称（漢字）（必須)
                    strA &= makeCSVColumn(clsDs.DB2String(dr.Item("OL_BUYER_KANA")))      '得意先名称（カナ）

                    '文字列の特殊文字を削除して出力します
                    sw.WriteLine(removeC(strA))

                    '出力するレコードカウント＋１
                    SendRecordCount += 1

                    ' Cleared so that later rows of the same payer/buyer group skip the A line
                    ' until strKey changes again.
                    bolHead_OUTPUT_FLG = False
                End If


                ' strKeyBak2 is not cleared on an A break. The A break already set
                ' bolRow_Continue, so the B line is written even if OL_INDEX repeats across the
                ' two groups.
                If Not strKey2 = strKeyBak2 Then
                    bolRow_Continue = True
                    bolColumn_Continue = True
                    strKeyBak2 = strKey2
                End If

                ' The B line is built from the row where the shipment break occurs. Header fields
                ' from later rows of the same shipment are never written.
                If bolRow_Continue Then

                    '-----------------------------------------------------------------
                    'B行
                    '-----------------------------------------------------------------
                    strA = makeCSVColumn("B")                                          'タグ名（必須)
                    ' When the slip type code is "22", the slip number column is "0" whatever
                    ' OL_TRADE_NUMBER holds. The C line applies the matching override to the item
                    ' code type.
                    If OL_TRADE_NUMBER_CD = "22" Then                                  '双伝区分「22」の場合は、「0」固定
                        strA &= makeCSVColumn("0")                                     '伝票番号
                    Else
                        strA &= makeCSVColumn(clsDs.DB2String(dr.Item("OL_TRADE_NUMBER")))                        '伝票番号
                    End If
                    strA &= makeCSVColumn("")                                         '伝票行番号
                    strA &= makeCSVColumn(clsDs.DB2String(dr.Item("OL_SHIP_NUMBER")))                            '出荷者管理番号（必須)
                    strA &= makeCSVColumn(clsDs.DB2String(dr.Item("OL_DIRCT_DELV_CD")))                          '直送先コード（必須)
                    ' The direct-delivery branch number and names are taken through getInputString
                    ' with OL_DIRCT_DELV_CD as the related column, rather than read directly with
                    ' DB2String.
                    strA &= makeCSVColumn(getInputString(dr, "0", True, "OL_DIRCT_DELV_CD"))   '直送先枝番（必須)
                    strA &= makeCSVColumn(getInputString(dr, "OL_DIRCT_DELV_NAME", False, "OL_DIRCT_DELV_CD"))    '直送先名称（漢字）（必須)
                    strA &= makeCSVColumn(getInputString(dr, "OL_DIRCT_DELV_KANA", False, "OL_DIRCT_DELV_CD"))   '直送先名称（カナ）
                    strA &= makeCSVColumn(clsDs.DB2String(dr.Item("OL_FINL_DELV_CD")))                           '最終納品先コード（必須)
                    strA &= makeCSVColumn("0")                                                'DB登録されないので固定で「0」
                    strA &= makeCSVColumn(clsDs.DB2String(dr.Item("OL_FINL_DELV_NAME")))                        '最終納品先名称（漢字）（必須)
                    strA &= makeCSVColumn(clsDs.DB2String(dr.Item("OL_FINL_DELV_KANA")))                        '最終納品先名称（カナ）
                    strA &= makeCSVColumn(clsDs.DB2String(dr.Item("OL_SHIPLOC_CD")))                             '小売売上店舗コード
                    strA &= makeCSVColumn("0")                                        '小売売上店舗枝番
                    strA &= makeCSVColumn("")                                        '小売売上店舗名称（漢字）
                    strA &= makeCSVColumn(clsDs.DB2String(dr.Item("OL_SHIPLOC_KANA")))                          '小売売上店舗名称（カナ）
                    strA &= makeCSVColumn("")                                        '店コード
                    strA &= makeCSVColumn("")                                        '事業所コード（必須)
                    strA &= makeCSVColumn("")                                        '計上取引先コード（必須)

                    strA &= makeCSVColumn(clsDs.DB2String(dr.Item("OL_CLAIM_CD")))                               '計上取引先コード
                    strA &= makeCSVColumn("0")                                         'DB登録されないので固定で「0」
                    strA &= makeCSVColumn(clsDs.DB2String(dr.Item("OL_CLAIM_NAME")))
                    strA &= makeCSVColumn(clsDs.DB2String(dr.Item("OL_CLAIM_KANA")))
                    strA &= makeCSVColumn(clsDs.DB2String(dr.Item("OL_SELLER_CD")))                              '売上者取引先コード（必須)

                    strA &= makeCSVColumn("0")                                         'DB登録されないので固定で「0」
                    strA &= makeCSVColumn(clsDs.DB2String(dr.Item("OL_SELLER_NAME")))                           '売上者取引先名称（漢字）（必須)
                    strA &= makeCSVColumn(clsDs.DB2String(dr.Item("OL_SELLER_KANA")))                           '売上者取引先名称（カナ）
                    strA &= makeCSVColumn(clsDs.DB2String(dr.Item("OL_SELLER_BRANCH")))                         '売上者ブランチコード
                    strA &= makeCSVColumn("")                                        '売上者部門コード
                    strA &= makeCSVColumn("")                                        '納品センターコード
                    strA &= makeCSVColumn("")                                        '自社部門コード

                    strA &= makeCSVColumn(clsDs.DB2String(dr.Item("OL_DELV_SERVICE_CD")))                       '配送サービスコード
                    strA &= makeCSVColumn("")                                        '売上手数料発生方式
                    strA &= makeCSVColumn("")                                        '運賃支払方法
                    strA &= makeCSVColumn("")                                        '（特殊）仮収計上取引先コード
                    strA &= makeCSVColumn("")                                        '車両数
                    strA &= makeCSVColumn("")                                        'ユーザー定義項目（属性）
                    strA &= makeCSVColumn("")                                        '契約
                    strA &= makeCSVColumn(clsDs.DB2String(dr.Item("OL_CATEG_NAME2")))                           '業態区分２
                    strA &= makeCSVColumn(clsDs.DB2String(dr.Item("OL_REC_ABBR_NAME")))                         '実行者省略名
                    strA &= makeCSVColumn(clsDs.DB2String(dr.Item("OL_LABEL_FREE_NAME")))                       '表示用特殊項目
                    strA &= makeCSVColumn("")                                        'ユーザー相手先欄
                    strA &= makeCSVColumn("")                                        'ユーザー納品部課欄（売上）
                    strA &= makeCSVColumn(clsDs.DB2String(dr.Item("OL_DELV_SHIP_NUMBER")))                         '納品出荷者管理番号（検収）
                    strA &= makeCSVColumn(clsDs.DB2String(dr.Item("OL_MAJOR_CATEG")))                           '中分類（菓子・チルド）
                    strA &= makeCSVColumn(clsDs.DB2String(dr.Item("OL_SUB_MAJOR_CATEG")))                       '小分類
                    ' Date columns pass "yyyyMMdd" to DB2String, so they are written as eight
                    ' digits with no separators.
                    strA &= makeCSVColumn(clsDs.DB2String(dr.Item("OL_ORDER_DATE"), "yyyyMMdd"))                            '受発注日（必須)
                    strA &= makeCSVColumn("")                                         '納品予定日
                    strA &= makeCSVColumn(clsDs.DB2String(dr.Item("OL_FINL_DELV_DATE"), "yyyyMMdd"))                        '納品日（必須)
                    strA &= makeCSVColumn("")                                         '納品時間
                    strA &= makeCSVColumn("")                                         '検収日
                    strA &= makeCSVColumn(clsDs.DB2String(dr.Item("OL_CAMPAIGN_START_DATE"), "yyyyMMdd"))                   'キャンペーン期間（開始日)
                    strA &= makeCSVColumn("")                                         'キャンペーン期間（終了日)
                    strA &= makeCSVColumn(clsDs.DB2String(dr.Item("OL_GOODS_CATEG_CD")))                        '商品流通区分コード
                    strA &= makeCSVColumn("")                                        '便（配送ルート）
                    strA &= makeCSVColumn("")                                        '納品時刻計画
                    strA &= makeCSVColumn("")                                        'コース
                    strA &= makeCSVColumn("")                                        '会計部門・店別伝票区分
                    strA &= makeCSVColumn("")                                        '連絡事項
                    strA &= makeCSVColumn("")                                        '顧客注文番号（必須)

                    strA &= makeCSVColumn(clsDs.DB2String(dr.Item("OL_TRADETYPE_CD")))                          '取引区分コード
                    strA &= makeCSVColumn("")
                    ' The slip type and quantity management codes are written from the local
                    ' variables read at the top of the loop, so they match the values used in the
                    ' branching above.
                    strA &= makeCSVColumn(OL_TRADE_NUMBER_CD)                        '伝票種類
                    strA &= makeCSVColumn("")                                        '元伝票区分
                    strA &= makeCSVColumn(OL_VAR_MEASURE_CD)                         '数量管理区分
                    strA &= makeCSVColumn(clsDs.DB2String(dr.Item("OL_TAXTYPE_CD")))                            '課税区分
                    strA &= makeCSVColumn(clsDs.DB2String(dr.Item("OL_TAX_RATE")), 1)  '消費税率
                    strA &= makeCSVColumn(clsDs.DB2String(dr.Item("OL_FREE")))                                  '自由項目
                    strA &= makeCSVColumn(clsDs.DB2String(dr.Item("OL_FREE_KANA")))
                    strA &= makeCSVColumn("")                                           '担当者コード
                    strA &= makeCSVColumn("")                                           '担当者名
                    strA &= makeCSVColumn("")                                           '制約条件付特売コード
                    strA &= makeCSVColumn("")                                           '制約条件付特売名称
                    strA &= makeCSVColumn("")                                           '制約条件付特売詳細コード
                    strA &= makeCSVColumn("")                                           '制約条件付特売詳細名称

                    ' The B line is written only after all of its columns are built. No partial
                    ' shipment line can appear in the file.
                    sw.WriteLine(removeC(strA))

                    '出力するレコードカウント＋１
                    SendRecordCount += 1

                    ' Cleared so the next row of the same shipment goes straight to the detail
                    ' check.
                    bolRow_Continue = False
                End If


                ' A B break already set bolColumn_Continue. This check adds a C line for each new
                ' detail key within the same shipment.
                If Not strKey3 = strKeyBak3 Then
                    strKeyBak3 = strKey3
                    bolColumn_Continue = True
                End If

                ' One C line is written per distinct detail key. Its item, price, quantity and
                ' weight columns come from that row.
                If bolColumn_Continue Then

                    '-----------------------------------------------------------------
                    'C行
                    '-----------------------------------------------------------------

                    strA = makeCSVColumn("C")                                      'タグ名（必須)
                    ' The detail number column reuses OD_LINE_NO, which is also the second part of
                    ' strKey3.
                    strA &= makeCSVColumn(clsDs.DB2String(dr.Item("OD_LINE_NO")))    '明細番号（必須)
                    strA &= makeCSVColumn("")                                                         '出荷連番
                    strA &= makeCSVColumn("")                                                         '出庫連番
                    strA &= makeCSVColumn("")                                                         '累計連番
                    strA &= makeCSVColumn(clsDs.DB2String(dr.Item("OD_SHIP_LINE_NO")))                            '出荷者番号
                    strA &= makeCSVColumn(clsDs.DB2String(dr.Item("OD_MINOR_CATEG")))                                              '中分類
                    strA &= makeCSVColumn(clsDs.DB2String(dr.Item("OD_DETAIL_CATEG")))                                             '明細カテゴリ
                    strA &= makeCSVColumn("")                                                       '商品ブロック（数量）
                    strA &= makeCSVColumn("")                                                       '売上ブロック（金額）
                    strA &= makeCSVColumn("")                                                       '仕入ブロック（金額）
                    strA &= makeCSVColumn("")                                                       '懸賞ブロック（金額）
                    strA &= makeCSVColumn("")                                                       'リベートブロック（金額）
                    strA &= makeCSVColumn("0")                                                      '元値維持マージン額
                    strA &= makeCSVColumn(clsDs.DB2String(dr.Item("OD_ORDER_ITEM_CD")))                     '発注者品名コード（必須)
                    strA &= makeCSVColumn(clsDs.DB2String(dr.Item("OD_SUPP_ITEM_CD")))                          '供給者品名コード

                    ' This is the same "22" slip type rule as in the B line: the item code type
                    ' column is "999" instead of OD_ITEM_CD_TYPE.
                    If OL_TRADE_NUMBER_CD = "22" Then                                  '双伝区分「22」の場合は、「999」固定
                        strA &= makeCSVColumn("999")                                    '品名コード体系
                    Else
                        strA &= makeCSVColumn(clsDs.DB2String(dr.Item("OD_ITEM_CD_TYPE")))                          '品名コード体系
                    End If

                    strA &= makeCSVColumn(clsDs.DB2String(dr.Item("OD_ITEM_NAME")))          '品名（漢字）
                    strA &= makeCSVColumn(clsDs.DB2String(dr.Item("OD_ITEM_KANA")))                           '品名（カナ）
                    strA &= makeCSVColumn("")                                        '規格種別
                    strA &= makeCSVColumn(clsDs.DB2String(dr.Item("OD_ITEM_SPEC")))                        '規格（漢字）
                    strA &= makeCSVColumn(clsDs.DB2String(dr.Item("OD_ITEM_SPEC_KANA")))                    '規格（カナ）
                    ' Color code, name and kana must be either all empty or have a code. An empty
                    ' code with all three empty jumps past the error and writes three empty
                    ' columns. An empty code with a non-empty name or kana fails. A present code
                    ' writes all three values.
                    If clsDs.DB2String(dr.Item("OD_COLOR_CD")) = String.Empty Then
                        If clsDs.DB2String(dr.Item("OD_COLOR_NAME")) = String.Empty Then
                            If clsDs.DB2String(dr.Item("OD_COLOR_KANA")) = String.Empty Then
                                ' The GoTo skips the error block and lands on pass_ColorCode. An
                                ' empty code with both names empty is the only path that reaches
                                ' the empty columns.
                                GoTo pass_ColorCode
                            End If
                        End If
                        ' The message names the shipment by OL_SHIP_NUMBER so that the offending
                        ' record can be found and corrected before sending again.
                        errMsg = "カラーコードが空でカラー名称・カナに値のあるデータを送信しようとしました" + vbCrLf
                        errMsg += "データを修正してから再度、送信し直してください" + vbCrLf
                        errMsg += "出荷者管理番号 [" + clsDs.DB2String(dr.Item("OL_SHIP_NUMBER")) + "]"
                        ' Returning here abandons the remaining rows. The file keeps the lines
                        ' already written, and SendRecordCount holds the count up to this row.
                        Return False
pass_ColorCode:

                        strA &= makeCSVColumn("")                           '色コード（必須)
                        strA &= makeCSVColumn("")                             '色名（漢字）
                        strA &= makeCSVColumn("")                              '色名（カナ）
                    Else
                        strA &= makeCSVColumn(clsDs.DB2String(dr.Item("OD_COLOR_CD")))                    '色コード（必須)
                        strA &= makeCSVColumn(clsDs.DB2String(dr.Item("OD_COLOR_NAME")))                      '色名（漢字）
                        strA &= makeCSVColumn(clsDs.DB2String(dr.Item("OD_COLOR_KANA")))                      '色名（カナ）
                    End If

                    ' Size columns follow the same rule as color: all three empty passes, and an
                    ' empty code with a name or kana fails.
                    If clsDs.DB2String(dr.Item("OD_SIZE_CD")) = String.Empty Then
                        If clsDs.DB2String(dr.Item("OD_SIZE_NAME")) = String.Empty Then
                            If clsDs.DB2String(dr.Item("OD_SIZE_KANA")) = String.Empty Then
                                GoTo pass_SizeCode
                            End If
                        End If
                        errMsg = "サイズコードが空でサイズ名称・カナに値のあるデータを送信しようとしました" + vbCrLf
                        errMsg += "データを修正してから再度、送信し直してください" + vbCrLf
                        errMsg += "出荷者管理番号 [" + clsDs.DB2String(dr.Item("OL_SHIP_NUMBER")) + "]"
                        ' The method stops the same way as for color. A size failure is reported
                        ' only when the color check on the same row has passed.
                        Return False
pass_SizeCode:

                        strA &= makeCSVColumn("")             'サイズコード（必須)
                        strA &= makeCSVColumn("")                              'サイズ名（漢字）
                        strA &= makeCSVColumn("")                              'サイズ名（カナ）
                    Else
                        strA &= makeCSVColumn(clsDs.DB2String(dr.Item("OD_SIZE_CD")))          'サイズコード（必須)
                        strA &= makeCSVColumn(clsDs.DB2String(dr.Item("OD_SIZE_NAME")))                          'サイズ名（漢字）
                        strA &= makeCSVColumn(clsDs.DB2String(dr.Item("OD_SIZE_KANA")))                        'サイズ名（カナ）
                    End If

                    ' Numeric columns such as pack quantity, prices, quantities and weights pass 1
                    ' as the second argument of makeCSVColumn. Text and code columns omit it.
                    strA &= makeCSVColumn(clsDs.DB2String(dr.Item("OD_PACK_QUANT")), 1)                       '入数
                    strA &= makeCSVColumn("")                                        '商品数量
                    strA &= makeCSVColumn("")                                        '商品数量：単位
                    strA &= makeCSVColumn(clsDs.DB2String(dr.Item("OD_FIELD_NAME")))                        '分野名
                    strA &= makeCSVColumn("")                                        '取扱温度帯
                    strA &= makeCSVColumn("")                                        '賞味期限
                    strA &= makeCSVColumn("")                                        '機能性表示食品
                    strA &= makeCSVColumn("")                                        '特定の原材料を使用
                    strA &= makeCSVColumn("")                                        '特定の成分を含む
                    strA &= makeCSVColumn("")                                        '景品表示法による表示
                    strA &= makeCSVColumn(clsDs.DB2String(dr.Item("OD_ITEM_PR")))                          '品目PR情報
                    strA &= makeCSVColumn("")                                        '商号
                    strA &= makeCSVColumn("")                                        '製品品位
                    strA &= makeCSVColumn(clsDs.DB2String(dr.Item("OD_CULT_CD")))                           '栽培区分コード
                    strA &= makeCSVColumn(clsDs.DB2String(dr.Item("OD_DEFROST_CD")))                          '解凍フラグ
                    strA &= makeCSVColumn("")                                        '加工地
                    strA &= makeCSVColumn("")                                        '原産国
                    strA &= makeCSVColumn(clsDs.DB2String(dr.Item("OD_USE")))                               '茶扱い区分
                    strA &= makeCSVColumn("")                                        '色調区分
                    ' Cost and selling unit prices and their line amounts are copied from the row
                    ' as stored. No arithmetic between quantity and price is done here.
                    strA &= makeCSVColumn(clsDs.DB2String(dr.Item("OD_SHIP_ORIGNL_PRICE")), 1)         '原単価（必須)
                    strA &= makeCSVColumn(clsDs.DB2String(dr.Item("OD_SHIP_AMOUNT_ORIGNL_PRICE")), 1)  '原価明細金額
                    strA &= makeCSVColumn(clsDs.DB2String(dr.Item("OD_SHIP_SELL_PRICE")), 1)           '売単価（必須)
                    strA &= makeCSVColumn(clsDs.DB2String(dr.Item("OD_SHIP_AMOUNT_SELL_PRICE")), 1)    '売上明細金額
                    strA &= makeCSVColumn("")                                                               '値札価格

                    strA &= makeCSVColumn(clsDs.DB2String(dr.Item("OD_ORDER_QUANT")), 1)                              '発注数量
                    strA &= makeCSVColumn(clsDs.DB2String(dr.Item("OD_ORDER_UNIT")), 1)                            '発注数量：単位
                    strA &= makeCSVColumn(clsDs.DB2String(dr.Item("OD_ORDER_UNIT_QUANT")), 1)                      '発注数量：入数
                    ' When the quantity management code is "01", the order unit code is "33"
                    ' whatever OD_ORDER_UNIT_CD holds.
                    If OL_VAR_MEASURE_CD = "01" Then                                        '不定貴区分「01」の場合は、「33」固定
                        strA &= makeCSVColumn("33")                                         '発注数量：単位コード
                    Else
                        strA &= makeCSVColumn(clsDs.DB2String(dr.Item("OD_ORDER_UNIT_CD")))                             '発注数量：単位コード
                    End If

                    strA &= makeCSVColumn("")                                        '発注数量補足
                    strA &= makeCSVColumn(clsDs.DB2String(dr.Item("OD_SHIP_QUANT")), 1)                              '出荷数量
                    strA &= makeCSVColumn("")                                           '出荷数量：単位（必須)
                    strA &= makeCSVColumn(clsDs.DB2String(dr.Item("OD_STOCKOUT_QUANT")), 1)                             '出庫数量
                    strA &= makeCSVColumn("")                                            '良品数
                    strA &= makeCSVColumn("")                                            '不良数
                    strA &= makeCSVColumn("")                                            '不足数
                    ' The four weight columns carry row values only when the quantity management
                    ' code is "01". Any other code writes them empty.
                    If OL_VAR_MEASURE_CD = "01" Then                                        '数量管理区分「01」の場合は下記を設定
                        strA &= makeCSVColumn(clsDs.DB2String(dr.Item("OD_ORDER_UNIT_WEIGHT_CD")))                             '発注単位重量コード
                        strA &= makeCSVColumn(clsDs.DB2String(dr.Item("OD_ORDER_ITEM_WEIGHT")), 1)                             '単位重量
                        strA &= makeCSVColumn(clsDs.DB2String(dr.Item("OD_ORDER_WEIGHT")), 1)                              '発注重量
                        strA &= makeCSVColumn(clsDs.DB2String(dr.Item("OD_SHIP_WEIGHT")), 1)                              '出荷重量（必須)
                    Else
                        ' The empty weight columns still pass the same second argument as their
                        ' filled form, so they are formatted the same way as the "01" branch.
                        strA &= makeCSVColumn("")                                           '発注単位重量コード
                        strA &= makeCSVColumn("", 1)                                           '単位重量
                        strA &= makeCSVColumn("", 1)                                           '発注重量
                        strA &= makeCSVColumn("", 1)                                           '出荷重量
                    End If

                    ' Counted like the A and B lines, so SendRecordCount ends as the total number
                    ' of A, B and C lines.
                    sw.WriteLine(removeC(strA))

                    '出力するレコードカウント＋１
                    SendRecordCount += 1

                    ' Cleared so that a following row with the same detail key writes no further C
                    ' line.
                    bolColumn_Continue = False
                End If

            Next

            ' Reached only after every row has passed validation. The Finally block still runs
            ' afterwards to close the file.
            Return True

        Catch ex As Exception
            ' The stack trace is shown to the user before Throw rethrows the original exception
            ' unchanged, so the caller still receives it.
            MsgBox(ex.StackTrace, MsgBoxStyle.Critical, Me.Text)
            Throw
        Finally
            ' The check covers failures before the writer was created, such as an invalid path or
            ' encoding, where sw is still Nothing.
            If sw IsNot Nothing Then
                sw.Close()
            End If
        End Try

    End Function

#End Region

End Class
