' Declares the class-level state of an invoice-list form: shared-info and screen-control objects,
' datasets and DataRow arrays for downloaded EDI data, a collection for summing detail amounts,
' display and source datasets for the Hojin and Keizyo lists, and one MultiRow template for each
' of three grids. It also holds the current cell position, an edit flag, constants for the screen
' ID, screen name and an XML file name, and the WithEvents controls and data tables that event
' handlers attach to. No field is given a value here, so each non-constant reference field starts
' as Nothing and the flag as False.
Imports System.Data.OleDb
Imports IT2CommonLib
Imports IT2DBEngine
Imports SelsaRex
Imports CyveVex
Imports IT2ScreenCtl.IT2EXECMultiRow
Imports GrapeCity.Win.MultiRow
Imports System.ComponentModel

Partial Public Class frmV7InvoiceList
    Inherits System.Windows.Forms.Form

    '共有変数---------------------------------------------------------------------------------------------------------
    Private Info As IT2ShareInfo.clsShareInfo
    Private scr As IT2ScreenCtl.clsScreenCtl

    'EDIダウンロードデータセットデータ
    Private g_EdiDataSet As DataSet
    Private g_EdiGaiDataSet As DataSet

    'EDI解析対象DataRow配列
    Private g_DetailDrAry() As DataRow       'EDI明細行
    ''' <summary>
    ''' These arrays have no declared bounds, so each is Nothing, not an empty array, until
    ''' assigned, and reading its Length before then throws a NullReferenceException.
    ''' </summary>
    Private g_ShipLocDrAry() As DataRow    'EDI納品場所行
    Private g_SellerDrAry() As DataRow       'EDI販売業者行
    Private g_PayerDrAry() As DataRow       '支払者行

    'EDI明細合計金額集計用コレクション
    Private g_TotalObjCollection As Collection

    ''' <summary>
    ''' The display datasets are held in fields apart from g_DsHojinList and g_DsKeizyoList.
    ''' </summary>
    Private g_DspDsInvoiceList As DataSet '表示用データ
    Private g_DspDsHojinList As DataSet
    Private g_DspDsKeizyoList As DataSet

    Private g_DsHojinList As DataSet
    Private g_DsKeizyoList As DataSet

    ''' <summary>
    ''' At class level Dim gives Private access, the same as the fields above.
    ''' </summary>
    Dim g_MyInvoiceTemplate As Template      'マルチROWレイアウト
    Dim g_MyHojinTemplate As Template
    Dim g_MyKeijyoTemplate As Template


    '表示モード

    Private g_TmpCellPosition As CellPosition
    ''' <summary>
    ''' Starts False, so the form is not in edit state until code sets it.
    ''' </summary>
    Private g_IsEditFlg As Boolean

    '画面ID、画面名称
    Private Const DISPLAY_ID As String = "DISP_FrmV7InvoiceList"
    ''' <summary>
    ''' This is a literal copy of the class name, so renaming the class leaves it unchanged.
    ''' </summary>
    Private Const DISPLAY_NAME As String = "frmV7InvoiceList"

    ''' <summary>
    ''' Holds only a file name with no directory part.
    ''' </summary>
    Private Const GN_PAYERMANAGE As String = "GN_PayerManage.xml"
    '--------------------------------------------------------------------------------------------------------------------------


    Friend WithEvents DataTable1 As System.Data.DataTable
    Friend WithEvents DataTable2 As System.Data.DataTable
    Friend WithEvents DataTable3 As System.Data.DataTable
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
    Friend WithEvents ToolBar4 As System.Windows.Forms.ToolBar
    Friend WithEvents toolbtnInvoiceMst As System.Windows.Forms.ToolBarButton
    Friend WithEvents ctlToolBar_Exit As System.Windows.Forms.ToolBar
    Friend WithEvents toolbtnExit As System.Windows.Forms.ToolBarButton
    Friend WithEvents toolbtnHome As System.Windows.Forms.ToolBarButton
    Friend WithEvents toolbtnSave As System.Windows.Forms.ToolBarButton
    Friend WithEvents toolbtnSiharaiMst As System.Windows.Forms.ToolBarButton
    Friend WithEvents pnlDetails As System.Windows.Forms.Panel
    Friend WithEvents pnlHead As System.Windows.Forms.Panel
    Friend WithEvents lblHojinNM As System.Windows.Forms.Label
    Friend WithEvents lblHojinCDNM As System.Windows.Forms.Label
    Friend WithEvents btnRowAdd As System.Windows.Forms.Button
    Friend WithEvents txtColB As IT2CommonLib.IT2EXCtextBox
    Friend WithEvents btnMakeTradeNoCombo As System.Windows.Forms.Button
    Friend WithEvents txtColA As IT2CommonLib.IT2EXCtextBox
    Private components As System.ComponentModel.IContainer

End Class
