' Holds the declarations for the invoice fix-and-send form: logging, shared-info and
' screen-control helpers, a general XML settings object, datasets and a database engine, string
' keys for settings, SQL statements and the grid, and the controls that event handlers bind to. No
' method is declared here, so the order in which these members get filled in is set by the other
' parts of the partial class. Option Strict On rejects implicit narrowing conversions and late
' binding, so every value read from a DataRow or Collection must be converted explicitly.
Option Explicit On
Option Strict On


Imports IT2CommonLib.clsIT2CommonEnums

Imports GrapeCity.Win.MultiRow

Imports BMS13ClaimCreate.BMS13ClaimCreateCsClass                        '請求書作成データアクセスクラス


Partial Public Class FrmV7InvoiceFixSend
    Inherits System.Windows.Forms.Form


#Region "クラス内変数宣言"

    Private log As IT2logger.clsLogger
    Private info As IT2ShareInfo.clsShareInfo
    Private scr As IT2ScreenCtl.clsScreenCtl

    Private GnXml As IT2CommonLib.clsGeneralXml                     '共通設定Xml
    ''' <summary>
    ''' Declared without bounds, so the array is Nothing until it is assigned; check it before
    ''' reading Length or indexing.
    ''' </summary>
    Private ListDataDataRowAry() As DataRow
    Private MySeikyuListTemplate As GrapeCity.Win.MultiRow.Template
    ''' <summary>
    ''' A class-level Dim is Private, just like the Private fields above it, and Collection indexes
    ''' start at 1.
    ''' </summary>
    Dim ListObjCollection As Collection

#End Region

#Region "定数宣言"

    Private Const c_DISPLAY_NAME As String = "InvoiceFixSend"
    Private Const c_DISPLAY_ID As String = "DISP_FrmV7InvoiceFixSend"                               '表示ID

    Private Const c_CLASS_ID As String = "MelvoDex"                                        'クラスID

    ''' <summary>
    ''' c_C holds a single comma character.
    ''' </summary>
    Private Const c_C As String = ","

    Private Const c_GN_ID As String = "GN_PayerManage"
    Private Const c_GN_KEY2 As String = "KEY2"
    Private Const c_GN_VALUE As String = "VALUE"

    Private Const c_GN_CLAIM_DAY As String = "CLAIM_DAY"
    Private Const c_GN_PAYER_CD As String = "PAYER_CD"

    Private Const c_ID_INVOICE_SUM_LIST As String = "GrpInvoiceSumList"                             '押されたボタン
    Private Const c_ID_SELECT_CRAIME_DAY As String = "SELECT_CRAIME_DAY"                            '請求日を取得するID
    Private Const c_MAKE_COMBO_WHERE1 As String = "MAKE_COMBO_WHERE1"

    Private Const c_chkRpt1 As String = "INVOICE_TRANS_TOTAL"
    Private Const c_chkRpt2 As String = "INVOICE_TRANS_DETAILS"


    '外部SQL用ID
    Private Const ex_SQL_ID_DATA_OUT As String = "SQL_DATA_OUT"
    Private Const ex_SQL_ID_INSERT_INVOICE_LIST As String = "SQL_INSERT_INVOICE_LIST"
    Private Const ex_SQL_ID_UPDATE_INVOICE_SOURCE As String = "SQL_UPDATE_INVOICE_SOURCE"


    Private Const c_ENGINE_NAME As String = "INVOICEPAYMENT"
    Private Const c_TABLE_NAME As String = "INVOICE_SOURCE"
    Private Const c_GRID_NAME As String = "mrTeml_SeikyuList"
    Private Const c_OutFileName As String = "INV_TRANS.dat"

#End Region

#Region "変数定義"

    ''' <summary>
    ''' Both datasets stay Nothing until they are created or assigned, so code that runs before
    ''' loading must not touch their Tables.
    ''' </summary>
    Private OutDs As System.Data.DataSet
    Private ListDs As System.Data.DataSet

    Private engine As IT2DBEngine.clsBaseEngine

    ''' <summary>
    ''' In Visual Basic, DateTime and Date are the same type, so updateDate and strSendDate hold the
    ''' same kind of value even though one has a str prefix.
    ''' </summary>
    Private updateDate As DateTime

    Private strSendDate As Date

    ''' <summary>
    ''' A Boolean field starts as False, so the form is in test-send mode until something sets
    ''' typeMode to True.
    ''' </summary>
    Dim typeMode As Boolean   '実送信=True  テスト送信=False

#End Region

    ''' <summary>
    ''' WithEvents lets methods attach to these controls with Handles clauses, and assigning a new
    ''' instance to the field moves those handlers over to the new control.
    ''' </summary>
    Friend WithEvents chkConfirm As CheckBox
    Friend WithEvents lblConfirm1 As Label
    Friend WithEvents lblPayer As Label
    Friend WithEvents lblClaimDay As Label
    Friend WithEvents btnConfirm As Button
    Friend WithEvents lblInfo1 As Label
    Friend WithEvents lblType As Label
    Friend WithEvents lblTypeTitle As Label
    Friend WithEvents lblInfo2 As Label
    Friend WithEvents lblWarnTitle As Label
    Friend WithEvents txtColC As IT2CommonLib.IT2EXCtextBox
    Friend WithEvents txtColB As IT2CommonLib.IT2EXCtextBox
    Friend WithEvents lblColC As Label
    Friend WithEvents lblColB As Label
    Friend WithEvents txtColA As IT2CommonLib.IT2EXCtextBox
    Friend WithEvents lblColA As Label

    ''' <summary>
    ''' The grid is Private and not WithEvents, so no Handles clause can reach its events; they must
    ''' be wired with AddHandler.
    ''' </summary>
    Private GcMRSeikyuList As IT2ScreenCtl.IT2EXECMultiRow.GcMultiRow   '請求書マルチヘッター
    Friend WithEvents MrTeml_SeikyuList As mrTemp_SeikyuList
    ''' <summary>
    ''' DataSet3 is WithEvents but Private, so only this class can replace it or handle its events.
    ''' </summary>
    Private WithEvents DataSet3 As System.Data.DataSet
    Friend WithEvents DataTable1 As System.Data.DataTable
    Friend WithEvents DataColumn1 As System.Data.DataColumn
    Friend WithEvents DataColumn2 As System.Data.DataColumn
    Friend WithEvents DataColumn3 As System.Data.DataColumn
    Friend WithEvents DataColumn_Ke1 As System.Data.DataColumn
    Friend WithEvents lblWarn As System.Windows.Forms.Label


    Private HashUpdateWhere As IT2CommonLib.IT2EXHashTable

#Region "INVOICE_SOURCE用"

    '仮想

#End Region
#Region "INVOICE_LIST用"

    '仮想 

    '仮想 

#End Region
    Friend WithEvents lblInfo3 As Label
    Friend WithEvents lblTargetStartDate As Label
    Friend WithEvents txtTargetStartDate As IT2CommonLib.IT2EXCtextBox
    Friend WithEvents Label1 As Label
    Friend WithEvents txtInvoiceNo As IT2CommonLib.IT2EXCtextBox
    Friend WithEvents lblInvoiceNo As Label
    Friend WithEvents cboInvoiceNo As IT2CommonLib.IT2EXCcmbBox

#Region "コンポーネントの設計"
    Private components As System.ComponentModel.IContainer

    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    ''' <summary>
    ''' The ToolBar raises one ButtonClick event for all of its buttons, and the handler tells them
    ''' apart through the event's Button argument, for example ToolBarButton1.
    ''' </summary>
    Friend WithEvents ToolBar1 As System.Windows.Forms.ToolBar
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents ToolBarButton1 As System.Windows.Forms.ToolBarButton
    Friend WithEvents grpRpt As System.Windows.Forms.GroupBox
    Friend WithEvents chkRpt2 As System.Windows.Forms.CheckBox
    Friend WithEvents chkRpt1 As System.Windows.Forms.CheckBox
    Friend WithEvents GrpInvoiceSumList As System.Windows.Forms.GroupBox
    Friend WithEvents grpTransMode As System.Windows.Forms.GroupBox
    Friend WithEvents cboWhere1 As IT2CommonLib.IT2EXCcmbBox
    Friend WithEvents cboWhere2 As IT2CommonLib.IT2EXCcmbBox
    Friend WithEvents btnSend As System.Windows.Forms.Button
    Friend WithEvents lblTest As System.Windows.Forms.Label

#End Region

End Class
