Option Strict Off
Option Explicit On

Imports GrapeCity.Win.MultiRow

Partial Public Class frmV7InvoiceListGeneral
    Inherits System.Windows.Forms.Form

#Region "メンバ"
    '-------------
    ' メンバ
    '-------------
    'ビューモードフラグ
    Private g_ViewMode As Integer = 0  '0:一覧モード、1:入力モード
    'row追加した時用に追加(目的は別)
    Private strTargetDataWhere As String = String.Empty
    Private TradeNoLIstFlag As Boolean = False


    Private ex_INVOICE_REPORT_ID As String = "INVOICE_REPORT_ID"

    'V2.9
    '単価、金額、muiltlineTextboxは再表示時に調整がいるので記録
    'muiltlineTextboxはscr.HControlicenceをもっていない。
    Private dsDef As New System.Data.DataSet                'レイアウト定義用データセット
    Private htListDataInfo As New IT2CommonLib.IT2EXHashTable  'リストデーター列(キーは列名)MultiRowの列レイアウトではなくDBレイアウトの情報
    Private htListCalcInfo As New IT2CommonLib.IT2EXHashTable  'リスト計算項目列(_s__CALC_01〜60列数分)
    'V3.2
    'htListInfoはcalcにも使われていたので追加
    Private htListNoReadOnlyColNo As New IT2CommonLib.IT2EXHashTable 'リスト上参照モードでもない列(キーは列名)

    '計算項目数
    'V3.8 マルチラインで構築
    Private CALC_USE As Boolean = False                          '計算項目使用の場合True
    Private COL_NAME_MONEY As String = String.Empty              '金額
    Private COL_NAME_TOTAL_TAX As String = String.Empty          '消費税額
    Private COL_NAME_TAX_TYPE As String = String.Empty           '消費税分類
    Private COL_NAME_TAX_RATE As String = String.Empty           '税率
#End Region

#Region "初期処理"
    'Visual Basic のコンストラクタ  Dispose を
    'オーバーライドして、コンポーネント一覧をクリーンアップします。
    'コード テンプレートを使用して Windows フォーム デザイナを修正する方法を次に示します。
    '  Windows フォーム デザイナを使用して、この手続きを修正します。
    '  コードエディタを使用して修正しないでください。

    'フォーム変更禁止
    Public Sub New()
        ' This overload never sets Info, so Info stays Nothing when the form is created this way.
        MyBase.New()

        '
        ' Windows フォーム デザイナ対応のために必要です。
        '
        InitializeComponent()


    End Sub

    'フォーム変更
    Public Sub New(ByRef paraInfo As IT2ShareInfo.clsShareInfo)
        ' Only this overload keeps the share info, and it does so after InitializeComponent has
        ' built the controls.
        MyBase.New()

        '
        ' Windows フォーム デザイナ対応のために必要です。
        '
        InitializeComponent()

        'V2.0終了期ので追加
        Info = paraInfo

    End Sub

    'フォーム・クローズ前の処理（終了処理）
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        'Windows フォーム デザイナーで必要
        If disposing Then
            ' components stays Nothing when the designer created no components that need
            ' disposing, so the check avoids a NullReferenceException.
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        ' scr is cleared whether or not disposing is True, so the reference is also dropped when
        ' Dispose runs from the finalizer path.
        scr = Nothing
        ' The base call comes last so that this form's own cleanup runs before the controls are
        ' released.
        MyBase.Dispose(disposing)

    End Sub
#End Region

#Region "Designer System.Windows.Forms.Form"
    'メモ：  次のプロシージャは、Windows フォーム デザイナで必要です。
    '  Windows フォーム デザイナを使用して修正します。
    '  コー ド エディタを使用して修正しないでください。

    ''' <summary>
    ''' WithEvents lets Handles clauses on these designer controls bind and unbind automatically
    ''' when a field is reassigned.
    ''' </summary>
    Public WithEvents ctlGamen As System.Windows.Forms.Panel
    Public WithEvents GrpWhereAdd As System.Windows.Forms.GroupBox
    Public WithEvents grpInvoiceList As System.Windows.Forms.GroupBox
    Public WithEvents GrpInvoiceSumList As System.Windows.Forms.GroupBox
    Public WithEvents oemImageList As System.Windows.Forms.ImageList

#End Region


End Class
