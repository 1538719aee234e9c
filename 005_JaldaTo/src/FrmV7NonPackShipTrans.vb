' Declares the fields of a Windows Forms screen as one part of a partial class, which the designer
' attribute marks as generated layout code. Its only method, Dispose, frees the components
' container and then hands off to the base form. The WithEvents controls, DataSets, MultiRow
' templates and data columns are declared here but not created or wired, so each stays Nothing
' until other code assigns it. Private fields hold helper objects, working hash tables and
' file-name constants for the rest of the class, and Option Strict On makes implicit narrowing
' conversions and late binding compile errors.
Option Strict On
Imports GrapeCity.Win.MultiRow
Imports CyveVex
Imports IT2CommonLib
Imports IT2ScreenCtl.IT2EXECMultiRow

''' -----------------------------------------------------------------------------
''' <summary>
''' 伝票非同梱送信指示画面クラス
''' </summary>
''' <remarks>
''' </remarks>
''' -----------------------------------------------------------------------------
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class FrmV7NonPackShipTrans
    Inherits System.Windows.Forms.Form

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The base Dispose sits in Finally, so the form is still torn down if disposing the
        ' container throws. The container is touched only on an explicit dispose, not during
        ' finalization, and is skipped while components is Nothing.
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Windows フォーム デザイナーで必要です。
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets handlers elsewhere in the class attach to these objects with Handles
    ''' clauses. Assigning a new object to such a field moves those handlers from the old object to
    ''' the new one.
    ''' </summary>
    Friend WithEvents btnAddRow As System.Windows.Forms.Button
    Friend WithEvents chkPackNoAuto As System.Windows.Forms.CheckBox
    Friend WithEvents chkAgree As System.Windows.Forms.CheckBox
    Friend WithEvents dsSendTargetList As System.Data.DataSet
    Friend WithEvents DataTable2 As System.Data.DataTable
    Friend WithEvents DataColumn7 As System.Data.DataColumn
    Friend WithEvents DataColumn8 As System.Data.DataColumn
    Friend WithEvents DataColumn9 As System.Data.DataColumn
    Friend WithEvents DataColumn10 As System.Data.DataColumn
    Friend WithEvents DataColumn11 As System.Data.DataColumn
    Friend WithEvents DataColumn12 As System.Data.DataColumn
    Friend WithEvents DataColumn13 As System.Data.DataColumn
    Friend WithEvents DataColumn14 As System.Data.DataColumn
    Friend WithEvents DataColumn15 As System.Data.DataColumn
    Friend WithEvents MrTmpl_NonPack_21 As JaldaTo.mrTmpl_NonPack_2
    Friend WithEvents dsInputPackInfo As System.Data.DataSet
    Friend WithEvents DataTable3 As System.Data.DataTable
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
    Friend WithEvents MrTmpl_NonPack_31 As JaldaTo.mrTmpl_NonPack_3
    Friend WithEvents DataColumn31 As System.Data.DataColumn
    Friend WithEvents DataColumn32 As System.Data.DataColumn
    Friend WithEvents DataColumn33 As System.Data.DataColumn
    Friend WithEvents lblInputArea As System.Windows.Forms.Label
    Friend WithEvents btnInputInfoFileInput As System.Windows.Forms.Button
    Friend WithEvents rdbLaw As System.Windows.Forms.RadioButton
    Friend WithEvents rdbNomal As System.Windows.Forms.RadioButton
    Friend WithEvents lblPrecautions As System.Windows.Forms.Label

    ''' <summary>
    ''' No declaration here creates these helper objects, so each is Nothing until assigned, and
    ''' calling through one before then throws a NullReferenceException.
    ''' </summary>
    Private log As IT2logger.clsLogger                              'ロガークラス インスタンス作成
    Private info As IT2ShareInfo.clsShareInfo                       '共有情報クラス
    Private dbeCtl As IT2DBEngine.clsDBEngineCtl                    'データベース制御クラス
    Private scr As IT2ScreenCtl.clsScreenCtl                        '画面制御クラス
    Private autoMaster As FrmV7PackAutoNumberingMaster              '自動採番マスタ確認フォームオブジェクト
    Private GnPrintXml As clsGeneralXml                             '汎用クラス 印字要否XML
    '2015.11.17 PRINT_SET_XML変更
    Private Const c_PRINT_SET_XML As String = "GN_NONPACK_SEND_PRINTCHECK.xml"
    Private GnRadioBTXml As clsGeneralXml                           '汎用クラス ラジオボタン設定XML
    '2015.11.17 RADIO_BT_SET_XML変更
    Private Const c_RADIO_BT_SET_XML As String = "GN_NONPACK_SEND_RADIOBTCHECK.xml"


    '画面ID・クラスID
    Private Const DISPLAY_ID As String = "DISP_FrmV7NonPackShipTrans"
    Private Const CLASS_ID As String = "JaldaTo"

    '帳票処理をコールするマルチテンプレート
    Private MyDefaultTemplate_1 As Template
    Private MyDefaultTemplate_2 As Template
    Private MyDefaultTemplate_3 As Template

    'パブリック変数作成
    Public SendDataListRowAry As DataRow()                  '検索した送信データリスト情報行配列
    Public SendTargetListRowAry As DataRow()                '選択した送信対象リスト情報行配列
    Public SendInputPackInfoRowAry As DataRow()             '選択した入力梱包情報行配列

    Private Const c_CHECKED As String = "CHECKED" 'チェックオン

    Private Const DATA_TYPE_NON_PACK As String = "NPA" 'データ区分

    Private Const OutFileName As String = "NonPackingTrans.dat" 'LCPのコントロールファイル

    ''' <summary>
    ''' DateTime is a structure, so sendDate is never Nothing; until it is assigned it holds
    ''' DateTime.MinValue.
    ''' </summary>
    Private sendDate As DateTime '送信日付

    Private OutDs As DataSet '出力するコントロールデータセット（具体的な値が入る）

    ''' <summary>
    ''' Both hash tables are declared without being created, so they must be assigned before any
    ''' entry is stored in them.
    ''' </summary>
    Private OutDataWHash As IT2EXHashTable '出力するコントロールデータ用HashTable（値移送の大枠領域、実データは入れず）

    Private UpdateWHash As IT2EXHashTable '更新対象データレコード登録用HashTable

    Private Const c_C As String = "," '区切り文字(カンマ)

    Private htInputArea As IT2EXHashTable '被同梱伝票（グリッド）内容格納用ハッシュテーブル

    '2015.04.21 追加 No.10 start
    '2015.04.21 追加 No.10 end

    '2014.09.12 追加 start
    '2015.11.17 定数変更
    Private Const c_FILE_INPUT_SET_XML As String = "SET_PACKINFO_MAPPING.xml"
    Private dsSetXML As DataSet
    ''' <summary>
    ''' ArrayList stores Object, so under Option Strict On every element read back must be cast
    ''' explicitly, for example CStr(memCSV(0)); a missing cast fails at compile time, while a cast
    ''' to the wrong type fails at run time.
    ''' </summary>
    Private memCSV As ArrayList
    '2014.09.12 追加 end
End Class
