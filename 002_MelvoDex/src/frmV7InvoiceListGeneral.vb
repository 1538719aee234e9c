' Holds the state of a Windows Forms invoice list screen: shared-info and screen-control helpers,
' EDI datasets and row arrays, display and source datasets for the invoice, corporation and
' account lists, their MultiRow templates, a held focus position and an edit flag. The rest are
' designer-style fields: data tables and columns, search combo boxes, buttons, panels and
' toolbars, all declared WithEvents so handlers can attach through Handles clauses. No field is
' given an initial value, so every DataSet, array, Collection and Template is Nothing until
' assigned, and the edit flag starts False.
Imports IT2ShareInfo.CommonFunctions
Imports IT2CommonLib.CommonFunctions
Imports IT2PrintOut.PrintClass
Imports GrapeCity.Win.MultiRow
Imports GrapeCity.Win.Editors

Partial Public Class frmV7InvoiceListGeneral
    Inherits System.Windows.Forms.Form

#Region "メンバー・定数"
    ''' <summary>
    ''' Declared without New, so it stays Nothing until assigned, and any member access before that
    ''' throws a NullReferenceException.
    ''' </summary>
    Private Info As IT2ShareInfo.clsShareInfo
    ''' <summary>
    ''' Screen-control helper from the IT2ScreenCtl library, held for the life of the form; like
    ''' Info it is not created here.
    ''' </summary>
    Private scr As IT2ScreenCtl.clsScreenCtl

    ''' <summary>
    ''' Two separate EDI DataSets are held side by side, so data for the plain EDI path and the Gai
    ''' path never share tables.
    ''' </summary>
    Private g_EdiDataSet As DataSet
    Private g_EdiGaiDataSet As DataSet

    ''' <summary>
    ''' These DataRow arrays are un-dimensioned, so they are Nothing rather than empty until
    ''' assigned; reading Length or looping over them needs a Nothing check first.
    ''' </summary>
    Private g_DetailDrAry() As DataRow
    Private g_ShipLocDrAry() As DataRow
    Private g_SellerDrAry() As DataRow
    Private g_PayerDrAry() As DataRow

    ''' <summary>
    ''' A Microsoft.VisualBasic.Collection is one-based with optional string keys, unlike the
    ''' zero-based DataRow arrays above, so index 1 is its first item.
    ''' </summary>
    Private g_TotalObjCollection As Collection

    ''' <summary>インボイスリスト(表示用)</summary>
    Private g_DspDsInvoiceList As DataSet
    ''' <summary>法人リスト(表示用)</summary>
    Private g_DspDsHojinList As DataSet
    ''' <summary>勘定科目リスト(表示用)</summary>
    Private g_DspDsKeizyoList As DataSet

    ''' <summary>法人リスト</summary>
    Private g_DsHojinList As DataSet

    ''' <summary>勘定科目リスト</summary>
    Private g_DsKeizyoList As DataSet
    ''' <summary>
    ''' インボイスリストテンプレート
    ''' </summary>
    Private g_MyInvoiceTemplate As Template
    ''' <summary>
    ''' 法人リストテンプレート
    ''' </summary>
    Private g_MyHojinTemplate As Template
    ''' <summary>
    ''' 勘定科目リストテンプレート
    ''' </summary>
    Private g_MyKeijyoTemplate As Template

    '検索画面と編集画面のいずれかを表示している状態
    '0;再表示前、1;検索、2:修正

    ''' <summary>
    ''' 一時保持フォーカスセルポジション
    ''' </summary>
    Private g_TmpCellPosition As CellPosition

    ''' <summary>インボイスの編集フラグ (TRUE;編集中 FALSE;非編集中)</summary>
    ''' <remarks>
    ''' データセットやテーブルなどの値の変更のフラグはDataSetの各テーブルの
    ''' HasChangeを使用しているので照会したい場合は使用して下さい。
    ''' Private g_EditDs.Tables("INV").GetChanges() Is Nothing なら差分はなし
    ''' Private g_EditDs.Tables("INV").GetChanges() Is Nothing でないなら差分あり
    ''' </remarks>
    Private g_IsEditFlg As Boolean

    '定数
    'GSEの画面コードを入れる
    Private Const DISPLAY_ID As String = "DISP_FrmV7InvoiceListGeneral"
    ''' <summary>
    ''' DISPLAY_NAME spells out the class name by hand, so renaming the form leaves this constant
    ''' out of step unless it is edited too.
    ''' </summary>
    Private Const DISPLAY_NAME As String = "frmV7InvoiceListGeneral"

    ''支払先
    Private Const GN_PAYERMANAGE As String = "GN_PayerManage.xml"

#End Region
#Region "Visual StudioForm宣言"

    ''' <summary>
    ''' Three data tables are declared here, with thirty numbered columns plus five columns each in
    ''' the Ho and Ke groups below.
    ''' </summary>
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

    ''' <summary>
    ''' Ho column group, five columns, kept apart from the numbered columns above.
    ''' </summary>
    Friend WithEvents DataColumn_Ho1 As System.Data.DataColumn
    Friend WithEvents DataColumn_Ho2 As System.Data.DataColumn
    Friend WithEvents DataColumn_Ho3 As System.Data.DataColumn
    Friend WithEvents DataColumn_Ho4 As System.Data.DataColumn
    Friend WithEvents DataColumn_Ho5 As System.Data.DataColumn


    ''' <summary>
    ''' Ke column group, five columns, declared in the same way as the Ho group.
    ''' </summary>
    Friend WithEvents DataColumn_Ke1 As System.Data.DataColumn
    Friend WithEvents DataColumn_Ke2 As System.Data.DataColumn
    Friend WithEvents DataColumn_Ke3 As System.Data.DataColumn
    Friend WithEvents DataColumn_Ke4 As System.Data.DataColumn
    Friend WithEvents DataColumn_Ke5 As System.Data.DataColumn

    ''' <summary>
    ''' インボイスリスト（一般）テンプレート定義
    ''' </summary>
    Friend WithEvents mrTmpl_EDIList As mrTmpl_EDIList_General

    ''' <summary>
    ''' 法人リストテンプレート定義
    ''' </summary>
    Friend WithEvents mrTmpl_HojinList As mrTmpl_HojinList
    ''' <summary>
    ''' Template definition type for the account list, following the same WithEvents pattern as the
    ''' invoice and corporation template definitions above.
    ''' </summary>
    Friend WithEvents mrTmpl_KeijyoList As mrTmpl_KeijyoList


    ''' <summary>
    ''' The two total buttons form a check/uncheck pair, declared next to the add buttons.
    ''' </summary>
    Friend WithEvents btnInvoiceAdd As System.Windows.Forms.Button
    Friend WithEvents btnTotalUnChek As System.Windows.Forms.Button
    Friend WithEvents btnTotalChek As System.Windows.Forms.Button
    Friend WithEvents lblInvoiceKbn As System.Windows.Forms.Label
    Friend WithEvents lblHojin As System.Windows.Forms.Label
    Friend WithEvents lblKeijyo As System.Windows.Forms.Label
    Friend WithEvents lblInvoice As System.Windows.Forms.Label
    Friend WithEvents lblKeijoDT As System.Windows.Forms.Label
    Friend WithEvents lblTorihiki As System.Windows.Forms.Label
    ''' <summary>
    ''' Search combo boxes use IT2EXCcmbBox from IT2CommonLib; Keijyo and ToriCD each come as a From
    ''' and To pair.
    ''' </summary>
    Friend WithEvents cmbInvoiceKbn As IT2CommonLib.IT2EXCcmbBox
    Friend WithEvents cmbKeijyoTo As IT2CommonLib.IT2EXCcmbBox
    Friend WithEvents cmbKeijyoFrom As IT2CommonLib.IT2EXCcmbBox
    Friend WithEvents cmbKeijyoBusyo As IT2CommonLib.IT2EXCcmbBox
    Friend WithEvents cmbInvoiceNaiyo As IT2CommonLib.IT2EXCcmbBox
    Friend WithEvents cmbHojin As IT2CommonLib.IT2EXCcmbBox
    Friend WithEvents cmbToriCDTo As IT2CommonLib.IT2EXCcmbBox
    Friend WithEvents cmbToriCDFrom As IT2CommonLib.IT2EXCcmbBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    ''' <summary>
    ''' btnEDI and btnEDIGA are separate buttons, parallel to the two EDI DataSets and the two
    ''' default EDI templates.
    ''' </summary>
    Friend WithEvents btnEDIGA As System.Windows.Forms.Button
    Friend WithEvents btnEDI As System.Windows.Forms.Button
    Friend WithEvents lblColB As System.Windows.Forms.Label
    Friend WithEvents lblColA As System.Windows.Forms.Label
    ''' <summary>
    ''' An ImageList field that the toolbars below can draw their button images from.
    ''' </summary>
    Friend WithEvents ctlImageList As System.Windows.Forms.ImageList
    ''' <summary>
    ''' Five ToolBar controls (ToolBar1 to ToolBar4 and ctlToolBar_Exit) and eight ToolBarButton
    ''' fields are declared in this group.
    ''' </summary>
    Friend WithEvents ToolBar1 As System.Windows.Forms.ToolBar
    Friend WithEvents toolbtnNew As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBar2 As System.Windows.Forms.ToolBar
    Friend WithEvents ToolBarButton2 As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBar3 As System.Windows.Forms.ToolBar
    Friend WithEvents toolbtnNohinMst As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBar4 As System.Windows.Forms.ToolBar
    Friend WithEvents toolbtnInvoiceMst As System.Windows.Forms.ToolBarButton
    Friend WithEvents ctlToolBar_Exit As System.Windows.Forms.ToolBar
    Friend WithEvents toolbtnExit As System.Windows.Forms.ToolBarButton
    Friend WithEvents toolbtnHome As System.Windows.Forms.ToolBarButton
    Friend WithEvents toolbtnSave As System.Windows.Forms.ToolBarButton
    Friend WithEvents toolbtnSiharaiMst As System.Windows.Forms.ToolBarButton
    ''' <summary>
    ''' The form's controls are divided between a head panel and a details panel.
    ''' </summary>
    Friend WithEvents pnlDetails As System.Windows.Forms.Panel
    Friend WithEvents pnlHead As System.Windows.Forms.Panel
    Friend WithEvents lblHojinNM As System.Windows.Forms.Label
    Friend WithEvents lblHojinCDNM As System.Windows.Forms.Label
    Friend WithEvents btnRowAdd As System.Windows.Forms.Button
    ''' <summary>
    ''' txtColA and txtColB use IT2EXCtextBox and sit with the lblColA and lblColB labels declared
    ''' above.
    ''' </summary>
    Friend WithEvents txtColB As IT2CommonLib.IT2EXCtextBox
    ''' <summary>
    ''' Button declared between the two column text boxes, alongside the row-add button.
    ''' </summary>
    Friend WithEvents btnMakeTradeNoCombo As System.Windows.Forms.Button
    Friend WithEvents txtColA As IT2CommonLib.IT2EXCtextBox

#End Region

#Region "起動処理"

    ''↓ EDI追加　Rev1.1 2023/11/08

    '源泉インボイステンプレート配置周り
    Private DefInvoiceEDIListTemplete As Template
    ''' <summary>
    ''' The default EDI template pair is kept apart from the three list templates in the member
    ''' region; both Template fields start as Nothing.
    ''' </summary>
    Private DefInvoiceEDIGaiListTemplete As Template

    ''↑ EDI追加　Rev1.1 2023/11/08

#End Region
    ''' <summary>
    ''' A checkbox and a search button, declared outside any region alongside two labels.
    ''' </summary>
    Friend WithEvents chkManualWhere As System.Windows.Forms.CheckBox
    Friend WithEvents btnSearch As System.Windows.Forms.Button
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents lblAttention As System.Windows.Forms.Label
#Region "Windows フォーム デザイナで生成されたコード "

    'フォームが Windows フォーム デザイナで必要です。
    Private components As System.ComponentModel.IContainer

#Region "グローバル変数"
#End Region
#End Region
End Class
