' Declares the designer side of a Windows Forms form: its Dispose override, the fields its code
' shares, and string constants that name data columns. Dispose releases the designer component
' container before handing off to the base form. The shared-info and screen-control objects, the
' detail DataRow arrays, the detail key number and hash table, the database engine and the saved
' default MultiRow template are only declared here. They start as Nothing and must be assigned
' before use. The column-name constants keep each name's spelling in one place.
Imports IT2CommonLib
Imports IT2ShareInfo
Imports IT2DBEngine
Imports IT2Communication
Imports SelsaRex
Imports IT2InOutCtl
Imports IT2ScreenCtl
Imports IT2ScreenCtl.IT2EXECMultiRow

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class FrmV7TradeGoodsCorrect
    Inherits System.Windows.Forms.Form

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Try/Finally makes MyBase.Dispose run even if disposing the container throws, so the base
        ' form's resources are still released.
        Try
            ' The container is released only on an explicit Dispose call, where disposing is True.
            ' On the finalizer path disposing is False and managed components are left alone. The
            ' Nothing check covers a form whose designer created no container.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' Base disposal runs last, after the owned components have been released.
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Windows フォーム デザイナーで必要です。
    Private components As System.ComponentModel.IContainer

    '情報引渡Class
    Private info As clsShareInfo
    '画面制御Class
    Private scr As clsScreenCtl
    '明細行抽出に使うDataRow配列
    Private DetailDataRowAry() As DataRow
    '明細row数値
    Private DetailRowNo As Integer
    Private ComboMakeDataDrAry() As DataRow
    'キーNo
    Private KeyNo As String
    '明細行抽出のキーのIT2EXHashTable
    Private DetailWhereHash As IT2EXHashTable
    '明細画面で変更やデータを格納するDatatable

    '抽出条件一覧のvisibleとタイトル
    '初期template格納
    Dim MyDefaultTemplate As GrapeCity.Win.MultiRow.Template


#Region " メンバー "

    '計算

    ''' <summary>汎用データ保存用(xml保存)</summary>
    Dim GnXml As clsGeneralXml

    ''' <summary>汎用(切り替えの表示番号)</summary>
    Private Const c_GN_DETAIL_SWITCH_XML As String = "GN_DETAIL_SWITCH"
    ''' <summary>一覧の表示数</summary>
    Private viewID As Integer
    ''' <summary>一覧の最大ページ数</summary>
    Private MaxPage As Integer
    ''' <summary>一覧切替用ボタンのタイトル</summary>
    Private Const BTN_SWITCH_TITLE As String = "明細表示切替 {0}/{1}"


    '***********************************************************************
    '変　数：strSQLID (I:文字列)
    'ロジック：SQLID（グローバル変数）
    '***********************************************************************
    Dim strSQLID As String

    Dim strDBEname As String        'DB名
    Dim tmpDBEngine As clsBaseEngine
    ''' <summary>
    ''' The detail table name is a Const, so every reference uses the same "DetailList" string, and
    ''' a rename changes all of them together.
    ''' </summary>
    Const DataTBName As String = "DetailList"

    Dim overFlag As Boolean

    '一括変更列(A列は確定済みの警告マークの列なので使用しない)
    '沖縄用警告メッセージの表示有無
    Private blnNoMsg As Boolean
    '一括変更時に発生する変更フラグ反映防止用フラグ
    Private blnDataChange As Boolean
    '梱包スタイルデータテーブル

#End Region

#Region " 列名のコースト定義 "

    ''' <summary>
    ''' Each ex_ value is its constant name without the prefix, e.g. ex_SHIP_QUANT is "SHIP_QUANT".
    ''' Looking up a column through the constant therefore reads the same column as using the
    ''' literal directly.
    ''' </summary>
    Private Const COL_KEY As String = "ColKey"
    Private Const ex_LIST_INDEX As String = "LIST_INDEX"
    Private Const ex_DETAIL_LIST_INDEX As String = "DETAIL_LIST_INDEX"
    Private Const ex_DETAIL_INDEX As String = "DETAIL_INDEX"
    Private Const ex_ORDER_QUANT As String = "ORDER_QUANT"
    Private Const ex_ORDER_UNIT_QUANT As String = "ORDER_UNIT_QUANT"
    Private Const ex_ORDER_WEIGHT As String = "ORDER_WEIGHT"
    Private Const ex_SHIP_QUANT As String = "SHIP_QUANT"
    Private Const ex_SHIP_UNIT_QUANT As String = "SHIP_UNIT_QUANT"
    Private Const ex_STO_QUANT As String = "STO_QUANT"
    Private Const ex_STO_UNIT_QUANT As String = "STO_UNIT_QUANT"
    Private Const ex_SHIP_WEIGHT As String = "SHIP_WEIGHT"
    Private Const ex_AO_PRICE As String = "AO_PRICE"
    Private Const ex_AS_PRICE As String = "AS_PRICE"
    Private Const ex_ITEM_TAX As String = "ITEM_TAX"
    Private Const ex_ORIGNL_PRICE As String = "ORIGNL_PRICE"
    Private Const ex_SELL_PRICE As String = "SELL_PRICE"
    Private Const ex_ORDER_UNIT As String = "ORDER_UNIT"
    Private Const ex_VAR_MEASURE As String = "VAR_MEASURE"
    Private Const ex_TAXTYPE_CD As String = "TAXTYPE_CD"
    Private Const ex_TAX_RATE As String = "TAX_RATE"
    Private Const ex_WEIGHT_CD As String = "WEIGHT_CD"
    Private Const ex_ITEM_WEIGHT As String = "ITEM_WEIGHT"

    Private Const ex_SHIPFIX_DATE As String = "SHIPFIX_DATE"

    ''' <summary>
    ''' These LIST_..._TOTAL values are plain column-name strings like the rest. They do not compute
    ''' totals themselves.
    ''' </summary>
    Private Const ex_LIST_QUANT_TOTAL As String = "LIST_QUANT_TOTAL"
    Private Const ex_LIST_UNITQUANT_TOTAL As String = "LIST_UNITQUANT_TOTAL"
    Private Const ex_LIST_WEIGHT_TOTAL As String = "LIST_WEIGHT_TOTAL"
    Private Const ex_LIST_AO_PRICE_TOTAL As String = "LIST_AO_PRICE_TOTAL"
    Private Const ex_LIST_AS_PRICE_TOTAL As String = "LIST_AS_PRICE_TOTAL"
    Private Const ex_LIST_TAX_TOTAL As String = "LIST_TAX_TOTAL"
    Private Const ex_STO_CD As String = "STO_CD"
    Private Const ex_LIST_UP_DATE As String = "LIST_UP_DATE"
    Private Const ex_DETAIL_UP_DATE As String = "DETAIL_UP_DATE"
    Private Const ex_PRINTPICK_DATE As String = "PRINTPICK_DATE"      'ピックデータ
    Private Const ex_PRINT_ORDER_DATE As String = "PRINT_ORDER_DATE"  '発注書
    Private Const ex_PRINT_TRANSLIST_DATE As String = "PRINT_TRANSLIST_DATE"  '運送便
    Private Const ex_INVOICE_SOURCE_DATE As String = "INVOICE_SOURCE_DATE"

    ''' <summary>
    ''' These are key-name strings as well. Changing a literal changes which column or entry every
    ''' user of that constant reads.
    ''' </summary>
    Private Const ex_DETAIL_TABLE As String = "DETAIL_TABLE"
    Private Const ex_SP_INDEX As String = "SP_INDEX"
    Private Const ex_SP_INDEX_CHILD As String = "SP_INDEX_CHILD"

#End Region

    '梱包スタイル

End Class
