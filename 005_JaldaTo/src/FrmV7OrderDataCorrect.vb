Imports IT2ShareInfo
Imports System.Math
Imports IT2CommonLib
Imports IT2CommonLib.ClsLibFiles
Imports IT2CommonLib.ClsLibCSV
Imports IT2CommonLib.ClsLibData
Imports IT2CommonLib.FileRootsControl
Imports IT2CommonLib.FileCode
Imports IT2CommonLib.FileDeclare
Imports IT2CommonLib.FileDocComment
Imports IT2CommonLib.ClsLibOrderShip
Imports IT2CommonLib.ClsLibCustomer
Imports IT2CommonLib.ClsLibDB
Imports IT2CommonLib.ClsLibInfo
Imports IT2CommonLib.ClsLibItemInfo
Imports IT2CommonLib.ClsLibMaster
Imports IT2CommonLib.ClsLibPrinterSetting
Imports IT2CommonLib.ClsLibScreen
Imports IT2CommonLib.ClsLibSQL
Imports IT2CommonLib.ClsLibStocks
Imports IT2CommonLib.ClsLibStoreInfo
Imports IT2CommonLib.ClsLibSummary
Imports IT2CommonLib.ClsLibTime
Imports IT2CommonLib.ClsLibUser

Imports IT2CommonLib.ClsLibTemplate
Imports GrapeCity.Win.MultiRow


<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class FrmV7OrderDataCorrect
    Inherits System.Windows.Forms.Form

    'Windows フォーム デザイナーで必要です。
    Private components As System.ComponentModel.IContainer

    Friend WithEvents DataTable1 As System.Data.DataTable
    Friend WithEvents DataColumn1 As System.Data.DataColumn
    Friend WithEvents DataColumn2 As System.Data.DataColumn
    Friend WithEvents DataColumn3 As System.Data.DataColumn
    Friend WithEvents DataColumn4 As System.Data.DataColumn
    Friend WithEvents DataColumn5 As System.Data.DataColumn
    Friend WithEvents DataColumn6 As System.Data.DataColumn
    Friend WithEvents DataColumn7 As System.Data.DataColumn
    Friend WithEvents DataColumn8 As System.Data.DataColumn
    Friend WithEvents DataColumn9 As System.Data.DataColumn
    Friend WithEvents DataColumn10 As System.Data.DataColumn
    Friend WithEvents DataColumn11 As System.Data.DataColumn
    Friend WithEvents DataColumn12 As System.Data.DataColumn
    Friend WithEvents DataColumn13 As System.Data.DataColumn
    Friend WithEvents DataColumn14 As System.Data.DataColumn
    Friend WithEvents DataColumn15 As System.Data.DataColumn
    Friend WithEvents DataColumn16 As System.Data.DataColumn
    Friend WithEvents DataColumn17 As System.Data.DataColumn
    Friend WithEvents DataColumn18 As System.Data.DataColumn
    Friend WithEvents DataColumn19 As System.Data.DataColumn
    Friend WithEvents DataColumn20 As System.Data.DataColumn
    Friend WithEvents DataColumn21 As System.Data.DataColumn
    Friend WithEvents DataColumn22 As System.Data.DataColumn
    Friend WithEvents DataColumn23 As System.Data.DataColumn
    Friend WithEvents DataColumn24 As System.Data.DataColumn
    Friend WithEvents DataColumn25 As System.Data.DataColumn
    Friend WithEvents DataColumn26 As System.Data.DataColumn
    Friend WithEvents DataColumn27 As System.Data.DataColumn
    Friend WithEvents DataColumn28 As System.Data.DataColumn
    Friend WithEvents DataColumn29 As System.Data.DataColumn
    Friend WithEvents DataColumn30 As System.Data.DataColumn
    Friend WithEvents DataColumn31 As System.Data.DataColumn
    ''' <summary>
    ''' Declared without WithEvents, so no Handles clause can bind to this template's events, unlike
    ''' MrTmpl_OrderCorrectBtnType1. Add WithEvents before writing a Handles method for it.
    ''' </summary>
    Friend MrTmpl_OrderCorrect1 As JaldaTo.mrTmpl_OrderCorrect
    Friend MrTmpl_OrderCorrect2 As JaldaTo.mrTmpl_OrderCorrect
    ''' <summary>
    ''' Like MrTmpl_OrderCorrect1, these two lack WithEvents, so any event wiring for them has to
    ''' use AddHandler.
    ''' </summary>
    Friend MrTmpl_OrderCorrectNomal1 As JaldaTo.mrTmpl_OrderCorrectNomal
    Friend MrTmpl_OrderCorrectNomal2 As JaldaTo.mrTmpl_OrderCorrectNomal
    ''' <summary>
    ''' This is the only template field declared WithEvents, so it is the only one whose events can
    ''' be caught with a Handles clause.
    ''' </summary>
    Friend WithEvents MrTmpl_OrderCorrectBtnType1 As JaldaTo.mrTmpl_OrderCorrectBtnType
    ''' <summary>
    ''' Five filter combos, each paired with the label of the same number.
    ''' </summary>
    Friend WithEvents grpWhere As System.Windows.Forms.GroupBox
    ''' <summary>
    ''' Three more buttons are spread across ToolBar8 and ToolBar9, in addition to the seven
    ''' single-button toolbars above.
    ''' </summary>
    Friend WithEvents ToolBarButton2 As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButton1 As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBar9 As System.Windows.Forms.ToolBar
    Friend WithEvents ToolBarButton3 As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBar8 As System.Windows.Forms.ToolBar
    ''' <summary>
    ''' Message labels: three numbered ones and one central one.
    ''' </summary>
    Friend WithEvents lblMessage2 As System.Windows.Forms.Label
    Friend WithEvents lblMessage1 As System.Windows.Forms.Label
    Friend WithEvents lblMessage3 As System.Windows.Forms.Label
    Friend WithEvents lblMessageCenter As System.Windows.Forms.Label

    ' 変更履歴に表示するため、今日の日付をセットする

    ' 変更履歴にどの機能から入力したデータかを表示するために追加
    ' ファイル伝票入力機能の為に追加
    ' --------------------------------------------------------------------------
    Private Info As IT2ShareInfo.clsShareInfo
    ''' <summary>
    ''' Screen-control helper used alongside the shared Info object.
    ''' </summary>
    Private scr As IT2ScreenCtl.clsScreenCtl

    ''' <summary>
    ''' A Microsoft.VisualBasic.Collection, so its indexes start at 1, not 0 as in the ArrayList
    ''' fields. It is Public, so other classes can read or replace it.
    ''' </summary>
    Public ListObjCollection As Collection

    ' 新規、編集、照会モード
    ''' <summary>
    ''' These are the scrMode values. The two modes must keep distinct numbers because scrMode is a
    ''' single Integer.
    ''' </summary>
    Private Const SCREEN_MODE_EDIT As Integer = 0 '編集
    Private Const SCREEN_MODE_TEL As Integer = 1 '照会

    ' 通常、リスト呼出しモード
    ''' <summary>
    ''' These are the DisplayMode values. FROM_LIST marks that the screen was opened from a list.
    ''' </summary>
    Private Const DISPLAY_MODE_NORMAL As Integer = 0
    Private Const DISPLAY_MODE_FROM_LIST As Integer = 1

    'コンボボックスを作成する時に使用するデータドロー配列
    Private ComboMakeDataDrAry() As DataRow


    ' -----------------------------------------------------------------------
    ' ******** グリッドテンプレートモード ********
    '追加、編集、削除のモードディプス
    ''' <summary>
    ''' These are the procMode values for adding, editing and deleting a grid line. Each action
    ''' needs its own number.
    ''' </summary>
    Private Const PROC_MODE_NEW As Integer = 0      '新規登録
    Private Const PROC_MODE_EDIT As Integer = 1     '変更登録
    Private Const PROC_MODE_DELETE As Integer = 2   '削除登録

    ' 外部変数ｘｘｘｘｘｘｘｘｘｘｘｘｘｘｘｘｘｘｘｘｘｘｘｘｘｘｘｘｘｘｘｘｘｘ
    '明細グリッドの予定変更モード
    Private Const ex_DATA_GRID_MODE As String = "DATA_GRID_MODE"
    ''' <summary>
    ''' The mode values below are compared as text, so their exact spelling, NOMAL included, must
    ''' not be changed.
    ''' </summary>
    Private Const ex_NOMAL_TYPE As String = "NOMAL_TYPE"                                    '明細通常

    ''' <summary>
    ''' These are the button-type values used with the button-type template.
    ''' </summary>
    Private Const ex_BUTTON_TYPE_1 As String = "BUTTON_TYPE_1"
    Private Const ex_BUTTON_TYPE_2 As String = "BUTTON_TYPE_2"

    ''' <summary>
    ''' Each grid name pairs with the DATA_MODE value of the same kind further down. Adding a grid
    ''' means adding both.
    ''' </summary>
    Private Const GRID_NAME_STORE As String = "ROUTE_STORE_GRID"                '店別グリッド名
    Private Const GRID_NAME_CENTER As String = "ROUTE_CENTER_GRID"              'センターグリッド名
    Private Const GRID_NAME_TEL As String = "TEL_DATA_GRID"                     '明細グリッド名
    Private Const GRID_NAME_FILE As String = "FILE_DATA_GRID"                     '明細グリッド名

    'どのセンター店発注区分のどのグリッドを触っているのかを判別するモードディプス
    ''' <summary>
    ''' DATA_MODE holds one of these four strings. TEL_DATA and FILE_DATA both refer to the detail
    ''' grid, and blnFileInputData tells which of the two input paths is active.
    ''' </summary>
    Private Const DATA_MODE_STORE As String = "STORE"           '店単位GRID
    Private Const DATA_MODE_CENTER As String = "CENTER"         'センター単位GRID
    Private Const DATA_MODE_TEL As String = "TEL_DATA"          '明細GRID
    Private Const DATA_MODE_FILE As String = "FILE_DATA"          '明細GRID

    'ｘｘｘｘｘｘｘｘｘｘｘｘｘｘｘｘｘｘｘｘｘｘｘｘｘｘｘｘｘｘｘｘｘｘｘｘｘｘｘ
    'ｘｘｘｘｘｘｘｘｘｘｘｘｘｘｘｘｘｘｘｘｘｘｘｘｘｘｘｘｘｘｘｘｘｘｘｘｘｘｘｘ
    ' ***** データＤＲ（リスト） *****
    Private ListDr As DataRow
    ' 上記DRをセットするハッシュテーブル（発注ヘッダ）
    Private ListWHash As IT2EXHashTable

    ' ***** データＤＲ配列（明細） *****
    Private DetailDrAry() As DataRow
    ' 上記DRをセットするハッシュテーブル（発注明細）
    Private DetailWHash As IT2EXHashTable

    ' ******** データ変更時のフラグ ********
    Private blnDataChange As Boolean

    '----------Template----------
    'グリッドテンプレート
    Private MyDefaultTemplate As Template
    Private DefTemplate As Template


    ' ルーチンリスト変更対応
    Private GnXml As clsGeneralXml
    ''' <summary>
    ''' Base name of the GN_DETAIL_SWITCH file, given without an extension, while
    ''' FILE_MASTER_ITEM_CONNECT keeps its .xml. viewID is a row ID in that file. BTN_SWITCH_TITLE
    ''' takes two numbers, so String.Format(BTN_SWITCH_TITLE, 2, 3) gives "明細表示切替 2/3".
    ''' </summary>
    Private Const c_GN_DETAIL_SWITCH_XML As String = "GN_DETAIL_SWITCH"
    'GN_DETAIL_SWITCH.xmlファイルの行ID
    Private viewID As Integer
    ' 表示ボタンタイトル
    Private Const BTN_SWITCH_TITLE As String = "明細表示切替 {0}/{1}"
    '対象となるグリッド名を代入する変数
    '最大ページ数
    Private MaxPage As Integer
    '変更先のNo.列のカラム名を格納
    Private colLineNo As String
    '明細一覧の編集状況を代入するフラグ

    ' データステータス。行単位数量確定時に使用
    ' 空は変更がない状態
    ' 数量確定があった時に"2"を代入して置き、誤発注、状態確定の専用モードに成る
    '----------ファイル伝票入力処理の時----------
    ' ファイル伝票入力処理かを判断するフラグ


    ' 行が操作されたときに呼ばれるイベントのフラグ 1行目に戻った時点で括弧内にFlagSell=Trueが入り、フラグがTrueであれば2行目以降の計算を行う

    ' マルチロウ802 項目行マージ対応 -S-
    ' データセット内の各行状態用配列初期化
    ''' <summary>
    ''' Name of the dataset column that carries each row's key. EditIndexAry keeps the per-row edit
    ''' state alongside it, so renaming this column means renaming it wherever the dataset is built.
    ''' </summary>
    Private Const DS_COL_INDEX As String = "ColKey" 'データセット用項目定数
    ' マルチロウ802 項目行マージ対応 -E- 

    ' マルチロウ802 項目行マージ対応 -S-
    Private overFlag As Boolean ' 異数量区分から区分に変更になった時、編集区分をＮＵＬＬにするか判断するフラグ
    ' マルチロウ802 項目行マージ対応 -E-     

    ' M13 数量単位マスタ対応
    ' 日付入力のキャンセルを判断するフラグ

    ' セルコンボボックスの選択時、数量に０を入れる

    '---------------------------------------------------
    ' 院内番号など、自動採番項目を予備項目に連動する。
    ' 登録グリッドの内容を一時格納するコレクション

    ''' <summary>
    ''' The full file name, including .xml, that drives the link between auto-numbered items and the
    ''' spare items.
    ''' </summary>
    Private Const FILE_MASTER_ITEM_CONNECT As String = "DISP_FrmV7OrderDataCorrectTelephoneSubGN.xml"
    ''' <summary>
    ''' Auto-numbering object. AutoMode marks when auto-numbering is in use.
    ''' </summary>
    Private inOutAuto As IT2InOutCtl.clsV7AutoNumber                    '自動採番クラス


    '======================
    'ファイル伝票入力の間　伝票種別の為に追加
    '======================
    ' どの値が入ったかを記憶しておく
End Class
