' A trade-entry detail form built on frmBaseDetails, whose two constructors decide which screen
' identity it takes: the one without a key sets the TradeTelephone IDs, and the one with strKeyNo
' passes the key to the base form and sets the TradeCorrect IDs.
Imports IT2ScreenCtl
Imports IT2InOutCtl
Imports IT2DBEngine
Imports IT2HistoryControl
Imports IT2PrintOutCtl
Imports IT2Com
Imports IT2CommonLib
Imports IT2Log.logging

Partial Public Class FrmTradeTelephone
    Inherits IT2ScreenCtl.frmBaseDetails

    Private cllDetail As New Collection
    Private cllPfix As New Collection

    Private PROC_MODE As Integer = 0
    Private TradeNoMultiData As Integer = 0
    Private blnDataFixation As Integer = 0
    Private DataChangeFlg As Boolean = False
    ''' <summary>
    ''' Assigning the number 0 to this String stores the text "0" through implicit conversion.
    ''' </summary>
    Private strFlg_AutoNum As String = 0
    Private blnHeadShowFlg As Boolean = True
    Private blnDispErrFlg As Boolean = False
    Private AutoNumWHash As New IT2CommonLib.IT2EXHashTable

    Private strXmlFile As String = "CODE_EDIBasicMessage.xml"
    Private strGNXmlFile As String = "DISP_FrmTradeTelephoneSubGN.xml"

    ''' <summary>
    ''' Read once when each form is created, so the detail limit stays fixed for that instance.
    ''' </summary>
    Private intDetailMaxCount As Integer = Info.DETAIL_MAX_COUNT

    Private sellerInfo As New Hashtable
    Private storeInfo As New Hashtable
    Private buyerInfo As New Hashtable
#Region "構造体・変数宣言"
    Private TT As New IT2EXCtextBox

#End Region


    '更新の場合
    Public Sub New(ByRef info As IT2ShareInfo.clsShareInfo)
        MyBase.New(info)
        'この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()

        DISPLAY_ID = "DISP_FrmTradeTelephone"
        DISPLAY_NAME = "TradeTelephone"

    End Sub

    '修正の場合
    Public Sub New(ByRef info As IT2ShareInfo.clsShareInfo, ByVal strKeyNo As String)
        MyBase.New(info, strKeyNo)
        'この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()

        ' The same form class serves as the correction screen, told apart from entry only by these
        ' IDs and the key given to the base.
        DISPLAY_ID = "DISP_TradeCorrect"
        DISPLAY_NAME = "TradeCorrect"

    End Sub

End Class
