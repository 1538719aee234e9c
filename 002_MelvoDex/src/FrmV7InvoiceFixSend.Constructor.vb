' Holds the per-instance state of a Windows form for resending invoices: four selection strings
' (payer code, claim days, target start date, invoice number) and two large groups of string
' fields prefixed ex_IS_ and ex_IL_, every one starting as String.Empty. The constructor must run
' before any of this is used: it builds the designer controls, stores the shared-info object it is
' given in info, and then creates the logger keyed by c_CLASS_ID. Dispose releases the designer
' component container only on an explicit dispose, and always hands off to the base Form
' afterwards.
Imports IT2Communication.clsSENDRECEIVE.enumGetCode
Imports IT2Communication.clsSENDRECEIVE
Imports SelsaRex
Imports IT2DBCtl.clsDbCtl
Imports IT2DBEngine
Imports System.Data.SqlClient
Imports IT2CommonLib.CommonLogic

Partial Public Class FrmV7InvoiceFixSend
    Inherits System.Windows.Forms.Form

    '帳票出力処理で使用
    Private reportIDAry As New ArrayList

    '再送信対象のデータ格納DataSet

    '再送信対象 総台数
    Private SendRecordCount As Long = 0

    ''' <summary>
    ''' Selection strings start as String.Empty rather than Nothing, so calls such as Length or Trim
    ''' on them cannot throw before they are first assigned.
    ''' </summary>
    Private strPayerCd As String = String.Empty ' 支払企業コード
    Private strClaimDay As String = String.Empty ' 請求確定日数 → 20150309 機能追加対応
    ''' <summary>
    ''' Held as a string like its neighbours; nothing in this declaration fixes a date format, so
    ''' any comparison with it is a text comparison unless it is parsed first.
    ''' </summary>
    Private strTargetStartDate As String = String.Empty
    Private strInvoiceNo As String = String.Empty ' 請求書番号

#Region "フィールド定数(Declare Const)"

    '-+-+-+-+-+-+-+-+-+-+-+-+-+-+-+-+-+-+-+-+-+-+-+-+-+-
    ' 請求書送信情報
    '-+-+-+-+-+-+-+-+-+-+-+-+-+-+-+-+-+-+-+-+-+-+-+-+-

    '受取人ID
    Private ex_IS_RECEIVE_ID As String = String.Empty
    '受取人
    Private ex_IS_RECEIVE_PUBLISHER As String = String.Empty
    'VERSION
    Private ex_IS_VERSION As String = String.Empty
    'インスタンスID
    Private ex_IS_INSTANCE_ID As String = String.Empty
    '文書タイプ
    Private ex_IS_DOC_TYPE As String = String.Empty
    'データ作成日
    Private ex_IS_DATA_CREATE_DATE As String = String.Empty
    '試験フラグ
    Private ex_IS_TESTFLG As String = String.Empty
    '最終送受信ID
    Private ex_IS_FINL_TRANS_ID As String = String.Empty
    '一意キー（局情報に一意に設定される１８桁のＩＤ）
    Private ex_IS_UNIQUE_ID As String = String.Empty
    '発信局住所
    Private ex_IS_SENDER_STATION_AD As String = String.Empty
    '最終受信先住所
    Private ex_IS_FINAL_RECEIVER_STATION_AD As String = String.Empty
    '直接受信先住所
    Private ex_IS_DIRECT_RECEIVER_STATION_AD As String = String.Empty
    '取引件数
    Private ex_IS_NUMBER_OF_TRADE As String = String.Empty
    '共通バージョンＩＤ
    Private ex_IS_COMMON_VERSION_ID As String = String.Empty
    'メッセージバージョンＩＤ
    Private ex_IS_MESSAGE_VERSION_ID As String = String.Empty
    '名前空間
    Private ex_IS_NAME_SPACE As String = String.Empty
    '独自バージョン
    Private ex_IS_EXTRA_VERSION As String = String.Empty
    '支払企業コード
    Private ex_IS_PAYER_CD As String = String.Empty
    '支払企業ＧＬＮ
    Private ex_IS_PAYER_GLN As String = String.Empty
    '支払企業名
    Private ex_IS_PAYER_NAME As String = String.Empty
    '支払企業名カナ名
    Private ex_IS_PAYER_KANA As String = String.Empty
    '買掛先ｺｰﾄﾞ
    Private ex_IS_BUYER_CD As String = String.Empty
    '買掛先GLN
    Private ex_IS_BUYER_GLN As String = String.Empty
    '買掛先名
    Private ex_IS_BUYER_NAME As String = String.Empty
    '買掛先カナ名
    Private ex_IS_BUYER_KANA As String = String.Empty
    '請求番号
    Private ex_IS_CLAIM_NO As String = String.Empty
    '発生企業コード
    Private ex_IS_CLAIM_CD As String = String.Empty
    '発生企業ＧＬＮ
    Private ex_IS_CLAIM_GLN As String = String.Empty
    '発生企業名
    Private ex_IS_CLAIM_NAME As String = String.Empty
    '発生企業カナ名
    Private ex_IS_CLAIM_KANA As String = String.Empty
    '取引番号
    Private ex_IS_TRADE_NUMBER As String = String.Empty
    '発行者コード
    Private ex_IS_ISSUE_CD As String = String.Empty
    '請求書番号
    Private ex_IS_SEQUENTIAL As String = String.Empty
    '出荷先ｺｰﾄﾞ
    Private ex_IS_SHIPLOC_CD As String = String.Empty
    '出荷先GLN
    Private ex_IS_SHIPLOC_GLN As String = String.Empty
    '出荷先名
    Private ex_IS_SHIPLOC_NAME As String = String.Empty
    '出荷先カナ名
    Private ex_IS_SHIPLOC_KANA As String = String.Empty
    '卸ｺｰﾄﾞ
    Private ex_IS_SELLER_CD As String = String.Empty
    '卸GLN
    Private ex_IS_SELLER_GLN As String = String.Empty
    '卸名
    Private ex_IS_SELLER_NAME As String = String.Empty
    '卸カナ名
    Private ex_IS_SELLER_KANA As String = String.Empty
    '大カテゴリ
    Private ex_IS_MAJOR_CATEG As String = String.Empty
    'サブカテゴリ
    Private ex_IS_SUB_MAJOR_CATEG As String = String.Empty
    '商品所有権日付
    Private ex_IS_TRANS_OWNERSHIP_DATE As String = String.Empty
    '合計消費税
    Private ex_IS_TOTAL_TAX As String = String.Empty
    '請求金額符号
    Private ex_IS_CLAIM_SIGN As String = String.Empty
    '請求金額
    Private ex_IS_CLAIM_PRICE As String = String.Empty
    '請求タイプ
    Private ex_IS_CLAIM_TYPE As String = String.Empty
    'その他金額区分
    Private ex_IS_UNPAID_CA_TYPE As String = String.Empty
    'その他金額内容
    Private ex_IS_PAY_CONTENTS As String = String.Empty
    '消費税率区分（外税/内税)
    Private ex_IS_TAXTYPE_CD As String = String.Empty
    '消費税率
    Private ex_IS_TAX_RATE As String = String.Empty
    '独自科目
    Private ex_IS_EXTRA_DA As String = String.Empty
    'オンライン区分
    Private ex_IS_ONLINE_T As String = String.Empty
    '請求書出力日
    Private ex_IS_PRINT_CLAIM_SUM_LIST_DATE As String = String.Empty
    '請求書明細書出力日
    Private ex_IS_PRINT_CLAIM_DETAILS_LIST_DATE As String = String.Empty
    '取引ＤＡＴＥ
    Private ex_IS_TRANS_DATE As String = String.Empty
    '更新日時
    Private ex_IS_UP_DATE As String = String.Empty
    '追加日時
    Private ex_IS_ADD_DATE As String = String.Empty
    'ＩＮＤＥＸ
    Private ex_IS_SRC_INDEX As String = String.Empty
    '元データ
    Private ex_IS_SRC_DATA As String = String.Empty
    'チェーンコード
    Private ex_IS_CHAIN_CD As String = String.Empty
    '端末コード
    Private ex_IS_USER_CD As String = String.Empty
    '請求書発生時刻
    Private ex_IS_CLAIM_ADD_DATE As String = String.Empty
    'ステータス
    Private ex_IS_STATUS As String = String.Empty
    'ＩＮＤＥＸ読み込み情報
    Private ex_IS_INDEX As String = String.Empty
    '送信日時
    Private ex_IS_SEND_DATE As String = String.Empty
    '独自テキスト１
    Private ex_IS_EXTRA_TEXT1 As String = String.Empty

    '-+-+-+-+-+-+-+-+-+-+-+-+-+-+-+-+-+-+-+-+-+-+-+-+-+-
    ' 請求書送信明細情報
    '-+-+-+-+-+-+-+-+-+-+-+-+-+-+-+-+-+-+-+-+-+-+-+-+-

    ' 請求書
    Private ex_INVOICE_SOURCE As String = String.Empty
    ' 請求書明細
    Private ex_INVOICE_LIST As String = String.Empty

    ' 送信依頼ファイルを作成する
    Private ex_IL_INDEX As String = String.Empty
    ''' <summary>
    ''' The ex_IL_ group mirrors most ex_IS_ names, but not all of them. It adds START_DATE,
    ''' END_DATE, TRANS_ID, TRANS_PUBLISHER and extra text, number and date slots. It lacks
    ''' SRC_INDEX, SRC_DATA, STATUS, SEND_DATE, CLAIM_ADD_DATE and EXTRA_DA. So a copy between the
    ''' groups cannot simply pair fields by suffix.
    ''' </summary>
    Private ex_IL_CHAIN_CD As String = String.Empty
    Private ex_IL_USER_CD As String = String.Empty
    Private ex_IL_RECEIVE_ID As String = String.Empty
    ''' <summary>
    ''' TRANS_ID has no ex_IS_ counterpart; the header group only has FINL_TRANS_ID, which this
    ''' group also keeps separately.
    ''' </summary>
    Private ex_IL_TRANS_ID As String = String.Empty
    ' 受取人
    Private ex_IL_TRANS_PUBLISHER As String = String.Empty
    ''' <summary>
    ''' The IL group has both TRANS_PUBLISHER and RECEIVE_PUBLISHER, while the IS group has only
    ''' RECEIVE_PUBLISHER, so a header value has one destination here, not two.
    ''' </summary>
    Private ex_IL_RECEIVE_PUBLISHER As String = String.Empty
    Private ex_IL_VERSION As String = String.Empty
    Private ex_IL_INSTANCE_ID As String = String.Empty
    Private ex_IL_DOC_TYPE As String = String.Empty
    Private ex_IL_DATA_CREATE_DATE As String = String.Empty
    Private ex_IL_TESTFLG As String = String.Empty
    Private ex_IL_FINL_TRANS_ID As String = String.Empty
    Private ex_IL_UNIQUE_ID As String = String.Empty
    Private ex_IL_SENDER_STATION_AD As String = String.Empty
    Private ex_IL_FINAL_RECEIVER_STATION_AD As String = String.Empty
    Private ex_IL_DIRECT_RECEIVER_STATION_AD As String = String.Empty
    Private ex_IL_NUMBER_OF_TRADE As String = String.Empty
    Private ex_IL_COMMON_VERSION_ID As String = String.Empty
    Private ex_IL_MESSAGE_VERSION_ID As String = String.Empty
    Private ex_IL_NAME_SPACE As String = String.Empty
    ''' <summary>
    ''' Named EXTRA_VERSION_ID here but ex_IS_EXTRA_VERSION in the header group; any mapping must
    ''' pair these two by hand.
    ''' </summary>
    Private ex_IL_EXTRA_VERSION_ID As String = String.Empty
    ' 支払企業コード
    Private ex_IL_PAYER_CD As String = String.Empty
    Private ex_IL_PAYER_GLN As String = String.Empty
    Private ex_IL_PAYER_NAME As String = String.Empty
    Private ex_IL_PAYER_KANA As String = String.Empty
    ' 買掛先コード
    Private ex_IL_BUYER_CD As String = String.Empty
    Private ex_IL_BUYER_GLN As String = String.Empty
    Private ex_IL_BUYER_NAME As String = String.Empty
    Private ex_IL_BUYER_KANA As String = String.Empty
    ''' <summary>
    ''' CLAIM_NO and SEQUENTIAL are distinct fields in both groups, so the claim number and the
    ''' sequential number are carried separately.
    ''' </summary>
    Private ex_IL_CLAIM_NO As String = String.Empty
    ' 発生企業コード
    Private ex_IL_CLAIM_CD As String = String.Empty
    Private ex_IL_CLAIM_GLN As String = String.Empty
    Private ex_IL_CLAIM_NAME As String = String.Empty
    Private ex_IL_CLAIM_KANA As String = String.Empty
    ''' <summary>
    ''' START_DATE and END_DATE exist only in this group; the header group has no date-range pair to
    ''' fill them from.
    ''' </summary>
    Private ex_IL_START_DATE As String = String.Empty
    Private ex_IL_END_DATE As String = String.Empty
    Private ex_IL_TRADE_NUMBER As String = String.Empty
    Private ex_IL_ISSUE_CD As String = String.Empty
    Private ex_IL_SEQUENTIAL As String = String.Empty
    ' 出荷先コード
    Private ex_IL_SHIPLOC_CD As String = String.Empty
    Private ex_IL_SHIPLOC_GLN As String = String.Empty
    Private ex_IL_SHIPLOC_NAME As String = String.Empty
    Private ex_IL_SHIPLOC_KANA As String = String.Empty
    ' 卸コード
    Private ex_IL_SELLER_CD As String = String.Empty
    Private ex_IL_SELLER_GLN As String = String.Empty
    Private ex_IL_SELLER_NAME As String = String.Empty
    Private ex_IL_SELLER_KANA As String = String.Empty
    Private ex_IL_MAJOR_CATEG As String = String.Empty
    Private ex_IL_SUB_MAJOR_CATEG As String = String.Empty
    Private ex_IL_TRANS_OWNERSHIP_DATE As String = String.Empty
    ''' <summary>
    ''' Tax, sign and amount are all strings. For example, a negative claim would be represented
    ''' through CLAIM_SIGN together with CLAIM_PRICE, not through a signed numeric type.
    ''' </summary>
    Private ex_IL_TOTAL_TAX As String = String.Empty
    Private ex_IL_CLAIM_SIGN As String = String.Empty
    Private ex_IL_CLAIM_PRICE As String = String.Empty
    Private ex_IL_CLAIM_TYPE As String = String.Empty
    Private ex_IL_UNPAID_CA_TYPE As String = String.Empty
    Private ex_IL_PAY_CONTENTS As String = String.Empty
    Private ex_IL_TAXTYPE_CD As String = String.Empty
    Private ex_IL_TAX_RATE As String = String.Empty
    ''' <summary>
    ''' Five EXTRA_TEXT, five EXTRA_NUM and two EXTRA_DATE slots are all declared As String, so the
    ''' numeric and date slots get no type checking until something parses them.
    ''' </summary>
    Private ex_IL_EXTRA_TEXT1 As String = String.Empty
    Private ex_IL_EXTRA_TEXT2 As String = String.Empty
    Private ex_IL_EXTRA_TEXT3 As String = String.Empty
    Private ex_IL_EXTRA_TEXT4 As String = String.Empty
    Private ex_IL_EXTRA_TEXT5 As String = String.Empty
    Private ex_IL_EXTRA_NUM1 As String = String.Empty
    Private ex_IL_EXTRA_NUM2 As String = String.Empty
    Private ex_IL_EXTRA_NUM3 As String = String.Empty
    Private ex_IL_EXTRA_NUM4 As String = String.Empty
    Private ex_IL_EXTRA_NUM5 As String = String.Empty
    Private ex_IL_EXTRA_DATE1 As String = String.Empty
    Private ex_IL_EXTRA_DATE2 As String = String.Empty
    ''' <summary>
    ''' Named ONLINE_TYPE here but ex_IS_ONLINE_T in the header group, another pair that differs
    ''' only in name.
    ''' </summary>
    Private ex_IL_ONLINE_TYPE As String = String.Empty
    Private ex_IL_PRINT_CLAIM_SUM_LIST_DATE As String = String.Empty
    Private ex_IL_PRINT_CLAIM_DETAILS_LIST_DATE As String = String.Empty
    Private ex_IL_TRANS_DATE As String = String.Empty
    ''' <summary>
    ''' Update and add timestamps are stored as text like the rest of the group, so their ordering
    ''' depends on the string format written into them.
    ''' </summary>
    Private ex_IL_UP_DATE As String = String.Empty
    Private ex_IL_ADD_DATE As String = String.Empty

#End Region

#Region "初期化処理"

    '----------------------------------------------------------------------
    '機　　能 : 初期化
    '返　　値 : なし
    '機能説明 : 
    '参　　照 : 
    '特記事項 : 
    '----------------------------------------------------------------------
    Public Sub New(ByRef paraInfo As IT2ShareInfo.clsShareInfo)

        ' この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()

        ' InitializeComponent has already run, so the controls exist when info and log are set.
        ' ByRef would allow the caller's variable to be replaced, but the reference is only read
        ' and kept. The logger is created last, so nothing in the constructor can log before this
        ' line.
        Me.info = paraInfo
        ' ログ初期化()
        log = New IT2logger.clsLogger(c_CLASS_ID)
    End Sub

#End Region

#Region " Windows フォーム デザイナで生成されたコード "

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        ' disposing is True only for an explicit Dispose call. On finalization, managed objects
        ' must not be touched, so the component container is skipped in that case.
        If disposing Then
            ' components stays Nothing when the designer created no container, and the check keeps
            ' Dispose from throwing then.
            If Not (components Is Nothing) Then
                ' Disposing the container releases every component registered in it in one call.
                components.Dispose()
            End If
        End If
        ' The base Form disposal runs whether or not disposing is True, so the window handle and
        ' child controls are released on both paths.
        MyBase.Dispose(disposing)
    End Sub

    'Windows フォーム デザイナで必要です。

#End Region


End Class
