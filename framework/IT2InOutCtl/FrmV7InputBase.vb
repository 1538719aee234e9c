Namespace IT2InOutCtl
    ''' <summary>
    ''' V7 のファイル取込画面の基底。取込の流れは frmInputBase（InputProc）と同じ。
    ''' 派生画面（梱包・出荷取込など）が自前の取込で使う作業領域・定数・定義名をここで持つ。
    ''' 定数 c_* は定義ファイルの表・列名、ex_* は画面定義の追加値キー（値は接頭辞を除いた名前）。
    ''' </summary>
    Public Class FrmV7InputBase
        Inherits frmInputBase

        ''' <summary>
        ''' Values are 1 to 5 and then 9, not contiguous, so they cannot be walked as a 1-to-6
        ''' range.
        ''' </summary>
        Protected Enum RecordNumber
            HEAD_REC_NO = 1
            DET_REC_NO = 2
            HEAD_IMAG_REC_NO = 3
            DET_IMAG_REC_NO = 4
            FOOT_REC_NO = 5
            TRAIL_REC_NO = 9
        End Enum

        ''' <summary>
        ''' 0 and 1, the same values as Digit0 and Digit1 below.
        ''' </summary>
        Protected Enum ParentChild
            ParentFlg = 0
            ChildFlg = 1
        End Enum

        ''' <summary>
        ''' WithEvents lets derived screens handle its events with Handles clauses; both
        ''' constructors create it on the base form's components container.
        ''' </summary>
        Protected WithEvents oemImageList As ImageList

        ''' <summary>
        ''' ArrayLists are created empty with the form, so derived code can Add without a null
        ''' check; their items come back as Object and need casting.
        ''' </summary>
        Protected ARRAY_INPUTFILE_CLAIM_CD As ArrayList = New ArrayList
        Protected ARRAY_INPUTFILE_INDEX As ArrayList = New ArrayList
        Protected ARRAY_INPUTFILE_INDEX_CHILD As ArrayList = New ArrayList
        Protected ARRAY_INPUTFILE_REC_CODE As ArrayList = New ArrayList
        ''' <summary>
        ''' Engine references are left Nothing by both constructors.
        ''' </summary>
        Protected BaseDBE As IT2DBEngine.clsBaseEngine
        ''' <summary>
        ''' Each value equals the constant's name without the prefix, except c_CSVNO (CSV_NO),
        ''' c_MUST (ITEM_MUST), c_NAME (REC_NAME), c_USED (USER_USED) and the one-letter codes
        ''' c_REC_CODE_H and c_REC_CODE_R.
        ''' </summary>
        Protected Const c_ATTRIBUTE As String = "ATTRIBUTE"
        Protected Const c_CHILD_KEY_COLUMN As String = "CHILD_KEY_COLUMN"
        Protected Const c_CHILD_TABLE_NAME As String = "CHILD_TABLE_NAME"
        Protected Const c_CSV_RECORD_USED As String = "CSV_RECORD_USED"
        Protected Const c_CSVNO As String = "CSV_NO"
        Protected Const c_DB_COL_NAME As String = "DB_COL_NAME"
        Protected Const c_DELETE_PACKING_DETAIL_KEY As String = "DELETE_PACKING_DETAIL_KEY"
        Protected Const c_DELETE_PACKING_INFO_KEY As String = "DELETE_PACKING_INFO_KEY"
        Protected Const c_FEW_LENGTH As String = "FEW_LENGTH"
        Protected Const c_HEADER_ITEM_INFO As String = "HEADER_ITEM_INFO"
        Protected Const c_IDENT As String = "IDENT"
        Protected Const c_INPUT_DATA_MUST As String = "INPUT_DATA_MUST"
        Protected Const c_INPUT_DB_RELATION As String = "INPUT_DB_RELATION"
        Protected Const c_ITEM_ATTRIBUTE As String = "ITEM_ATTRIBUTE"
        Protected Const c_ITEM_NAME As String = "ITEM_NAME"
        Protected Const c_KEY_COL_NAME As String = "KEY_COL_NAME"
        Protected Const c_KEY_COLUMN As String = "KEY_COLUMN"
        Protected Const c_KEY_TYPE As String = "KEY_TYPE"
        Protected Const c_LENGTH As String = "LENGTH"
        Protected Const c_LOOP_KEY_INFO As String = "LOOP_KEY_INFO"
        Protected Const c_MUST As String = "ITEM_MUST"
        Protected Const c_MUST_COL_NAME As String = "MUST_COL_NAME"
        Protected Const c_NAME As String = "REC_NAME"
        Protected Const c_NO As String = "NO"
        Protected Const c_NO_VALUE As String = "NO_VALUE"
        Protected Const c_ORDER As String = "ORDER"
        Protected Const c_ORDER_UPDATE_INFO As String = "ORDER_UPDATE_INFO"
        Protected Const c_ORDERSHIP_DETAILS_WHERE_KEY As String = "ORDERSHIP_DETAILS_WHERE_KEY"
        Protected Const c_ORDERSHIP_LIST_WHERE_KEY As String = "ORDERSHIP_LIST_WHERE_KEY"
        Protected Const c_PACK_INFO_ADD_DATE As String = "PACK_INFO_ADD_DATE"
        Protected Const c_PACK_INFO_CHILD_INDEX As String = "PACK_INFO_CHILD_INDEX"
        Protected Const c_PACK_INFO_INDEX As String = "PACK_INFO_INDEX"
        Protected Const c_PACK_INFO_PARENT_INDEX As String = "PACK_INFO_PARENT_INDEX"
        Protected Const c_PACK_INFO_TABLE_NAME As String = "PACK_INFO_TABLE_NAME"
        Protected Const c_PACK_INFO_UP_DATE As String = "PACK_INFO_UP_DATE"
        Protected Const c_REC_CODE As String = "REC_CODE"
        ''' <summary>
        ''' Single-letter record codes, compared as strings.
        ''' </summary>
        Protected Const c_REC_CODE_H As String = "H"
        Protected Const c_REC_CODE_R As String = "R"
        Protected Const c_RECORD_KEY As String = "RECORD_KEY"
        Protected Const c_RECORD_NO As String = "RECORD_NO"
        Protected Const c_SHIP As String = "SHIP"
        Protected Const c_SHIP_NULL_FLAG As String = "SHIP_NULL_FLAG"
        Protected Const c_SHIP_QUANT_INFO As String = "SHIP_QUANT_INFO"
        Protected Const c_START As String = "START"
        Protected Const c_STO As String = "STO"
        Protected Const c_STO_NULL_FLAG As String = "STO_NULL_FLAG"
        Protected Const c_TABLE_NAME As String = "TABLE_NAME"
        Protected Const c_TRADE_NUMBER_INFO As String = "TRADE_NUMBER_INFO"
        Protected Const c_UPDATE_DB_INFO As String = "UPDATE_DB_INFO"
        Protected Const c_USED As String = "USER_USED"
        Protected ChildDateColAry As ArrayList = New ArrayList
        Protected ChildDBE As IT2DBEngine.clsBaseEngine
        Protected ChildDBInfo As Object
        ''' <summary>
        ''' DataSets start with no tables, so looking up a table by name finds Nothing until one is
        ''' filled.
        ''' </summary>
        Protected ChildDs As DataSet = New DataSet
        Protected ChildErrDs As DataSet = New DataSet
        Protected cmf As clsCommonFunc
        ''' <summary>
        ''' cRNL and pBRKT are both vbCrLf, carriage return plus line feed.
        ''' </summary>
        Protected Const cRNL As String = vbCrLf
        Protected csvInfoHash As Hashtable = New Hashtable
        Protected CsvXml As clsInputXml
        ''' <summary>
        ''' daiDirOrder is daiDir with an Order subfolder; changing one needs the same change in the
        ''' other.
        ''' </summary>
        Protected Const daiDir As String = "Pellelio"
        Protected Const daiDirOrder As String = "Pellelio\Order"
        ''' <summary>
        ''' DataRow arrays stay Nothing until assigned.
        ''' </summary>
        Protected DBColumnCopyChildDrAry As DataRow()
        Protected DBColumnCopyDrAry As DataRow()
        Protected DBEctl As IT2DBEngine.clsDBEngineCtl
        ''' <summary>
        ''' Code-column names start as empty strings rather than Nothing.
        ''' </summary>
        Protected DETAIL_CHAIN_COL As String = String.Empty
        Protected DETAIL_USER_COL As String = String.Empty
        ''' <summary>
        ''' Digit9 equals the error level 9 that clsRegistHistory describes for history records;
        ''' Digit0 equals its normal level 0.
        ''' </summary>
        Protected Const Digit0 As Integer = 0
        Protected Const Digit1 As Integer = 1
        Protected Const Digit9 As Integer = 9
        Protected disAgreeFlag As Boolean
        Protected Disp As Object ' IT2InOutCtl.clsThreadDisplay または部品側の同名クラス
        ''' <summary>
        ''' DataTables start with no columns; each takes its shape from the code that fills it.
        ''' </summary>
        Protected dsConvertFix As DataSet = New DataSet
        Protected dsPackDetail As DataSet = New DataSet
        Protected dsPackInfo As DataSet = New DataSet
        Protected DtCalcColInfo As DataTable = New DataTable
        Protected dtCompCSV As DataTable = New DataTable
        Protected dtCsvColInfo As DataTable = New DataTable
        Protected DtDelPackingDetailKey As DataTable = New DataTable
        Protected DtDelPackingInfoKey As DataTable = New DataTable
        Protected DtHeaderItemInfo As DataTable = New DataTable
        Protected DtLoopKeyInfo As DataTable = New DataTable
        Protected DtMemCalcInfo As DataTable = New DataTable
        Protected DtMemHeaderItemInfo As DataTable = New DataTable
        Protected DtMemLoopKeyInfo As DataTable = New DataTable
        Protected DtMemOrderShipInfo As DataTable = New DataTable
        Protected DtMemPackingInfo As DataTable = New DataTable
        Protected DtMemStockOutInfo As DataTable = New DataTable
        Protected DtMemTradeNoInfo As DataTable = New DataTable
        Protected DtMustInfo As DataTable = New DataTable
        Protected DtOrderShipDetailsWhereKeyInfo As DataTable = New DataTable
        Protected DtOrderShipListWhereKeyInfo As DataTable = New DataTable
        Protected DtOrderUpdateInfo As DataTable = New DataTable
        Protected dtPackDetail As DataTable = New DataTable
        Protected dtPackDetailCol As DataTable = New DataTable
        Protected dtPackInfo As DataTable = New DataTable
        Protected dtPackInfoCol As DataTable = New DataTable
        Protected dtRecDetail As DataTable = New DataTable
        Protected dtRecInfo As DataTable = New DataTable
        Protected DtShipQuantInfo As DataTable = New DataTable
        Protected DtTradeNoInfo As DataTable = New DataTable
        ''' <summary>
        ''' Encoding name as accepted by Encoding.GetEncoding.
        ''' </summary>
        Protected Const ENCODE As String = "Shift_JIS"
        Protected err_Trade_No As String = String.Empty
        Protected ErrAryLst As ArrayList = New ArrayList
        Protected ErrSeqNoLst As ArrayList = New ArrayList
        Protected Const ex_DETAIL_HEADER_INDEX As String = "DETAIL_HEADER_INDEX"
        Protected Const ex_DETAIL_INDEX As String = "DETAIL_INDEX"
        Protected Const ex_DETAIL_LINE_NO As String = "DETAIL_LINE_NO"
        Protected Const ex_DETAIL_LINE_QUANT_SUM As String = "DETAIL_LINE_QUANT_SUM"
        Protected Const ex_DETAIL_LINE_SA_SELL_PRICE_SUM As String = "DETAIL_LINE_SA_SELL_PRICE_SUM"
        Protected Const ex_DETAIL_LINE_STO_QUANT_SUM As String = "DETAIL_LINE_STO_QUANT_SUM"
        Protected Const ex_DETAIL_LINE_STO_UNIT_SUM As String = "DETAIL_LINE_STO_UNIT_SUM"
        Protected Const ex_DETAIL_LINE_UNIT_SUM As String = "DETAIL_LINE_UNIT_SUM"
        Protected Const ex_DETAIL_OD_QUANT As String = "DETAIL_OD_QUANT"
        Protected Const ex_DETAIL_OD_UNIT_QUANT As String = "DETAIL_OD_UNIT_QUANT"
        Protected Const ex_DETAIL_ORIGNL_PRICE As String = "DETAIL_ORIGNL_PRICE"
        Protected Const ex_DETAIL_SA_ORG_PRICE As String = "DETAIL_SA_ORG_PRICE"
        Protected Const ex_DETAIL_SA_SELL_PRICE As String = "DETAIL_SA_SELL_PRICE"
        Protected Const ex_DETAIL_SELL_PRICE As String = "DETAIL_SELL_PRICE"
        Protected Const ex_DETAIL_SHIP_QUANT As String = "DETAIL_SHIP_QUANT"
        Protected Const ex_DETAIL_SHIP_TAX As String = "DETAIL_SHIP_TAX"
        Protected Const ex_DETAIL_SHIP_UNIT_QUANT As String = "DETAIL_SHIP_UNIT_QUANT"
        Protected Const ex_DETAIL_STO_QUANT As String = "DETAIL_STO_QUANT"
        Protected Const ex_DETAIL_STO_UNIT_QUANT As String = "DETAIL_STO_UNIT_QUANT"
        Protected Const ex_DETAIL_UP_DATE As String = "DETAIL_UP_DATE"
        Protected Const ex_HEADER_CLAIM_CD As String = "HEADER_CLAIM_CD"
        Protected Const ex_HEADER_FIX_DATE As String = "HEADER_FIX_DATE"
        Protected Const ex_HEADER_INDEX As String = "HEADER_INDEX"
        Protected Const ex_HEADER_ORIGNL_PRICE_TOTAL As String = "HEADER_ORIGNL_PRICE_TOTAL"
        Protected Const ex_HEADER_QUANT_TOTAL As String = "HEADER_QUANT_TOTAL"
        Protected Const ex_HEADER_SELL_PRICE_TOTAL As String = "HEADER_SELL_PRICE_TOTAL"
        Protected Const ex_HEADER_SHIP_TAX_TOTAL As String = "HEADER_SHIP_TAX_TOTAL"
        Protected Const ex_HEADER_SHIPTRANS_DATE As String = "HEADER_SHIPTRANS_DATE"
        Protected Const ex_HEADER_TAX_RATE As String = "HEADER_TAX_RATE"
        Protected Const ex_HEADER_TAXTYPE As String = "HEADER_TAXTYPE"
        Protected Const ex_HEADER_TRADE_NO As String = "HEADER_TRADE_NO"
        Protected Const ex_HEADER_UNITQUANT_TOTAL As String = "HEADER_UNITQUANT_TOTAL"
        Protected Const ex_HEADER_UP_DATE As String = "HEADER_UP_DATE"
        Protected Const ex_LOOP_INDEX As String = "LOOP_INDEX"
        Protected Const ex_OVER_ACCEPT_KEY As String = "OVER_ACCEPT_KEY"
        Protected Const ex_PACK_ADD_DATE As String = "PACK_ADD_DATE"
        Protected Const ex_PACK_CHAIN_CD As String = "PACK_CHAIN_CD"
        Protected Const ex_PACK_D_ADD_DATE As String = "PACK_D_ADD_DATE"
        Protected Const ex_PACK_D_CHAIN_CD As String = "PACK_D_CHAIN_CD"
        Protected Const ex_PACK_D_DETAIL_INDEX As String = "PACK_D_DETAIL_INDEX"
        Protected Const ex_PACK_D_HEADER_INDEX As String = "PACK_D_HEADER_INDEX"
        Protected Const ex_PACK_D_MGR_NO As String = "PACK_D_MGR_NO"
        Protected Const ex_PACK_D_SEQ As String = "PACK_D_SEQ"
        Protected Const ex_PACK_D_STO_QUANT As String = "PACK_D_STO_QUANT"
        Protected Const ex_PACK_D_STO_UNIT_QUANT As String = "PACK_D_STO_UNIT_QUANT"
        Protected Const ex_PACK_D_UP_DATE As String = "PACK_D_UP_DATE"
        Protected Const ex_PACK_D_USER_CD As String = "PACK_D_USER_CD"
        Protected Const ex_PACK_MGR_NO As String = "PACK_MGR_NO"
        Protected Const ex_PACK_NO As String = "PACK_NO"
        Protected Const ex_PACK_UP_DATE As String = "PACK_UP_DATE"
        Protected Const ex_PACK_USER_CD As String = "PACK_USER_CD"
        Protected FixDataAryLst As ArrayList = New ArrayList
        ''' <summary>
        ''' Holds DateTime.MinValue until assigned.
        ''' </summary>
        Protected fixDate As Date
        Protected FixXml As clsInputXml
        Protected GrandchildDs As DataSet = New DataSet
        Protected HEADER_CHAIN_COL As String = String.Empty
        Protected HEADER_USER_COL As String = String.Empty
        Protected HistoryObj As IT2History.clsRegistHistory
        ''' <summary>
        ''' Hashtable keys compare case-sensitively, unlike the engine dictionary in clsDBEngineCtl.
        ''' </summary>
        Protected htDelPackDetailSQL As Hashtable = New Hashtable
        Protected htDelPackInfoSQL As Hashtable = New Hashtable
        Protected htUpdOrderShipDetailSQL As Hashtable = New Hashtable
        Protected htUpdOrderShipListSQL As Hashtable = New Hashtable
        ''' <summary>
        ''' Nothing until assigned, so a For Each over it needs a null check first.
        ''' </summary>
        Protected inFile As String()
        ''' <summary>
        ''' Counters start at 0 with each new form.
        ''' </summary>
        Protected inputDataCount As Integer
        Protected InputFileDt As DataTable = New DataTable
        Protected InsertCSVCount As Integer
        Protected intInputType As Integer
        Protected IOxml As clsInOutXml
        Protected ItemInfoDrAry As DataRow()
        Protected ItemLimitDBDsHash As Hashtable = New Hashtable
        Protected ItemLimitHash As Hashtable = New Hashtable
        Protected ixml As clsInputXml
        ''' <summary>
        ''' A string, compared as text "1", not as the number 1.
        ''' </summary>
        Protected Const kj_ACCEPT_FLAG_DATA As String = "1"
        Protected LimitCheckAryLst As ArrayList = New ArrayList
        Protected lngSeqNo As Long
        Protected MemCsv As ArrayList = New ArrayList
        Protected MemCsvErrNoList As ArrayList = New ArrayList
        Protected mustArray As ArrayList = New ArrayList
        Protected MustCheckAryLst As ArrayList = New ArrayList
        ''' <summary>
        ''' File name only, with no folder.
        ''' </summary>
        Protected Const NEW_CSVFROMFIX_FILENAME As String = "NEW_CSVFROMFIX.csv"
        ''' <summary>
        ''' NEW_DISP has no extension and no leading backslash, unlike NewDispExe.
        ''' </summary>
        Protected Const NEW_DISP As String = "IT2newDisp"
        Protected NewDisp As Boolean
        ''' <summary>
        ''' NewDispExe, NewDisplayFile and RunInOut start with a backslash, so they can be appended
        ''' directly to a folder path; NonDisplayFile does not, so a separator must be added before
        ''' it.
        ''' </summary>
        Protected Const NewDispExe As String = "\IT2newDisp.exe"
        Protected Const NewDisplayFile As String = "\NewDisplay.xml"
        Protected NonDisp As Boolean
        Protected Const NonDisplayFile As String = "NonDisplay.xml"
        Protected ORDERSHIP_CHILD_KEY_COLUMN As String = String.Empty
        Protected ORDERSHIP_DETAILES_TABLE_NAME As String = String.Empty
        Protected ORDERSHIP_JOIN_TABLE As String = String.Empty
        Protected ORDERSHIP_KEY_COLUMN As String = String.Empty
        Protected ORDERSHIP_LIST_TABLE_NAME As String = String.Empty
        Protected PACK_CHAIN_COL As String = String.Empty
        Protected PACK_USER_COL As String = String.Empty
        Protected PACKING_DETAIL_TABLE_NAME As String = String.Empty
        Protected PACKING_INFO_TABLE_NAME As String = String.Empty
        Protected PackingManageNo As String = String.Empty
        ''' <summary>
        ''' SQL text fragments: pAnd and pEqual are padded with spaces, pSpace is one space, and pSQ
        ''' is a single quote.
        ''' </summary>
        Protected Const pAnd As String = " AND "
        Protected ParentDateColAry As ArrayList = New ArrayList
        Protected ParentDBE As IT2DBEngine.clsBaseEngine
        Protected parentDBInfo As Object
        Protected ParentDs As DataSet = New DataSet
        Protected ParentErrDs As DataSet = New DataSet
        Protected Const pBRKT As String = vbCrLf
        Protected Const pEqual As String = " = "
        Protected Const pSpace As String = " "
        Protected Const pSQ As String = "'"
        Protected recCRLF As String = String.Empty
        ''' <summary>
        ''' Record-layout numbers are 0 until assigned.
        ''' </summary>
        Protected recIdentByte As Integer
        Protected recIdentStart As Integer
        Protected recKeyInfoHash As Hashtable = New Hashtable
        Protected recLength As Integer
        Protected RelationAryLst As ArrayList = New ArrayList
        Protected RelationChildHash As Hashtable = New Hashtable
        Protected Const RunInOut As String = "\RunInOut"
        Protected save_index As String = String.Empty
        Protected Serial_No As Integer
        Protected stockOutFlag As Boolean
        Protected strChainCode As String = String.Empty
        Protected strChildDBEName As String = String.Empty
        Protected strChildSEQ As String = String.Empty
        Protected strDataID As String = String.Empty
        Protected strErrMsg As String = String.Empty
        Protected strInputFile As String = String.Empty
        Protected strParentDBEName As String = String.Empty
        Protected strParentSEQ As String = String.Empty
        Protected strUserCode As String = String.Empty
        Protected strWKDir As String = String.Empty
        Protected strXmlDir As String = String.Empty
        ''' <summary>
        ''' Nothing until a writer is opened; the form does not open it.
        ''' </summary>
        Protected swFix As System.IO.StreamWriter
        Protected sysPath As String = String.Empty
        Protected sysPathOrder As String = String.Empty
        ''' <summary>
        ''' tr_REAL is -1, which is also what CInt(True) gives in VB.
        ''' </summary>
        Protected Const tr_OVER_ACCEPT_STATUS_2 As Integer = 2
        Protected Const tr_REAL As Integer = -1
        Protected UnitNullFlag As Boolean
        Protected XmlDefaultFile As String = String.Empty
        Protected Xmlds As DataSet = New DataSet
        Protected XmlUserFile As String = String.Empty
        Protected XmlUserFixedFile As String = String.Empty

        ''' <summary>このプロセスの窓なら前面に出す</summary>
        Protected Sub SetForegroundWindow(ByVal hWnd As IntPtr)
            ' Control.FromHandle finds only windows owned by this process, so a handle from
            ' another process does nothing.
            Dim c As Control = Control.FromHandle(hWnd)
            If c IsNot Nothing Then c.FindForm().Activate()
        End Sub

        ''' <summary>
        ''' Only the image list is created here, so cmf, DBEctl, HistoryObj and the code and folder
        ''' fields stay unset.
        ''' </summary>
        Public Sub New()
            MyBase.New()
            oemImageList = New ImageList(components)
        End Sub

        ''' <summary>
        ''' Reads the base class's info after MyBase.New(paraInfo) has run, so the base constructor
        ''' must have filled it.
        ''' </summary>
        Public Sub New(ByVal paraInfo As IT2ShareInfo.clsShareInfo)
            MyBase.New(paraInfo)
            oemImageList = New ImageList(components)
            cmf = New clsCommonFunc
            ' DBEctl hands out one engine per name, so engines taken from it are shared with any
            ' other holder of the same controller.
            DBEctl = info.DBECTL
            HistoryObj = info.HISTORY_OBJECT
            ' Chain and user codes here are copied once; later changes to info are not seen.
            strChainCode = info.CHAIN_CODE
            strUserCode = info.USER_CODE
            strXmlDir = info.DIR_CHAIN_XML
            strWKDir = info.DIR_WK
        End Sub
    End Class
End Namespace
