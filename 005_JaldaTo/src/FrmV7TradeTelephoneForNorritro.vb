' Declares the state of a Windows Forms screen: data columns, toolbar buttons, labeled combo
' boxes, row arrays and lookup hashes for list and detail data, MultiRow grid templates, XML
' master helpers and integer mode constants. The only method is the Dispose override, which
' releases the designer's component container and then runs the base form cleanup.
Imports System.Windows.Forms


<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class FrmV7TradeTelephoneForNorritro
    Inherits System.Windows.Forms.Form

    'Windows フォーム デザイナで必要です。
    Private components As System.ComponentModel.IContainer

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
    ''' Unlike the fields around it, this one is not declared WithEvents, so no handler in the class
    ''' can bind to its events through a Handles clause.
    ''' </summary>
    Friend MrTmpl_TradeTelForNorritro1 As JaldaTo.mrTmpl_TradeTelForNorritro
    ''' <summary>
    ''' These buttons are WithEvents, so handler methods can attach to their events with Handles
    ''' clauses.
    ''' </summary>
    Friend WithEvents toolbtnAdd As System.Windows.Forms.ToolBarButton
    Friend WithEvents toolbtnNew2 As System.Windows.Forms.ToolBarButton
    Friend WithEvents toolbtnCor As System.Windows.Forms.ToolBarButton
    Friend WithEvents toolbtnDel As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButton1 As System.Windows.Forms.ToolBarButton
    Friend WithEvents toolbtnCan As System.Windows.Forms.ToolBarButton

    ''' <summary>
    ''' Each label and combo box pair shares a numeric suffix, for example lblListCol13 with
    ''' cboListCol13.
    ''' </summary>
    Friend WithEvents lblListCol13 As System.Windows.Forms.Label
    Friend WithEvents cboListCol13 As IT2CommonLib.IT2EXCcmbBox
    Friend WithEvents lblListCol12 As System.Windows.Forms.Label
    Friend WithEvents cboListCol12 As IT2CommonLib.IT2EXCcmbBox
    Friend WithEvents lblListCol11 As System.Windows.Forms.Label
    Friend WithEvents cboListCol11 As IT2CommonLib.IT2EXCcmbBox
    Friend WithEvents grpOptionItem As System.Windows.Forms.GroupBox
    Friend WithEvents lblListCol14 As System.Windows.Forms.Label
    Friend WithEvents cboListCol14 As IT2CommonLib.IT2EXCcmbBox

    Private info As IT2ShareInfo.clsShareInfo
    Private scr As IT2ScreenCtl.clsScreenCtl

    '#### GRIDコンボ用　#######
    '画面表示のコンボボックス用データテーブルのRowリスト
    Private ComboMakeDataDrAry As DataRow()

    '明細ｸﾞﾘｯﾄﾞ表示用のデータテーブルのRowリスト
    Private DetailsDataDataRowAry As DataRow()

    '表示用のデータテーブルDataRow
    Private ListDr As DataRow

    '明細データテーブル用検索ハッシュ
    Private ListWHash As IT2CommonLib.IT2EXHashTable

    '明細ｸﾞﾘｯﾄﾞ表示用のデータテーブルのRowリスト
    Private DetailDrAry As DataRow()

    '明細データテーブル用検索ハッシュ
    Private DetailWHash As IT2CommonLib.IT2EXHashTable

    'XMLマスタにコントロールとフィールド名とを設定する。
    Public ListObjCollection As Collection

    'Template
    Private MyDefaultTemplate As GrapeCity.Win.MultiRow.Template
    Private DefTemplate As GrapeCity.Win.MultiRow.Template

    '計算式用

    '定型部共通XMLクラス
    Private GnXml As IT2CommonLib.clsGeneralXml

    '#########################
    '# 定数宣言 GRID_NAME = テンプレートコレクション名
    '#########################
    Private Const GRID_NAME As String = "mrTmpl_TradeTelForNorritro"
    '#### 変数宣言　#########


    '登録、更新、削除モード用
    ''' <summary>
    ''' Values for PROC_MODE. An Integer field starts at 0, so a mode that was never set reads as
    ''' PROC_NEW.
    ''' </summary>
    Private Const PROC_NEW As Integer = 0
    ''' <summary>
    ''' Mode values are compared as plain integers, so each mode must keep a distinct number.
    ''' </summary>
    Private Const PROC_UP As Integer = 1
    Private Const PROC_DEL As Integer = 2

    ''' <summary>
    ''' Holds a bare file name with no directory part.
    ''' </summary>
    Private Const FILE_MASTER_BUYER As String = "GN_BuyerManage.xml"
    Private gnXmlBuyer As IT2CommonLib.clsGeneralXml

    ''' <summary>
    ''' Like the buyer master constant, this is a file name only, with no directory part.
    ''' </summary>
    Private Const FILE_MASTER_ITEM_CONNECT As String = "DISP_FrmV7TradeTelephoneForNorritroSubGN.xml"
    Private colLineNo As String

    Private drAry As DataRow()  '簡易選択画面から返却された行Data配列用

    '********************************************************
    ' 明細行データカラム設定用
    '********************************************************

    Private blnDataChange As Boolean

    ''' <summary>
    ''' A class-level Dim is Private, so this field is visible only inside this form.
    ''' </summary>
    Dim g_TmpCellPosition As GrapeCity.Win.MultiRow.CellPosition

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally block makes MyBase.Dispose run even if disposing the component container
        ' throws.
        Try
            ' When disposing is False, other managed objects are left alone, and components is
            ' skipped if it was never created.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
