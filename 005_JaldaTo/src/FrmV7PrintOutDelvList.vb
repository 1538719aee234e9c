' Print-out screen for delivery lists and slips that picks a screen definition by chain mode and
' sends each chosen report ID to its own data-shaping class. The base print-out form drives the
' flow. This class overrides the WHERE building, the range-combo sorting, the XSD data step and
' the print entry, and for chain 25001 it runs its own two-report print loop. The report travels
' through SelectReportID, which outPintTalnezaMain sets before each call so that makeXsdDs and
' makeSQLWhere see the right report. Chain 25001 also keeps one checkbox state per user in an XML
' settings file, which InitDisplay loads and OnClosed writes back.
Option Explicit On

Imports SelsaRex
Imports IT2CommonLib
Imports IT2DBEngine
Imports System.IO
Public Class FrmV7PrintOutDelvList
    Inherits FrmV7BasePrintOut
    ''' <summary>
    ''' Name of the per-chain settings file that holds the checkbox state; it is joined with
    ''' Info.DIR_CHAIN_XML each time it is read or written.
    ''' </summary>
    Private GnSetFile As String
    ''' <summary>
    ''' Settings reader and writer for that file, created only for chain 25001 in InitDisplay;
    ''' setCheckBoxCheck and setCheckBoxRec are reached only under that chain, so they never see it
    ''' unset.
    ''' </summary>
    Private GnXml As clsGeneralXml
    ''' <summary>
    ''' Item key for the checkbox value, used together with the control name and the user code.
    ''' </summary>
    Private Const c_CHECKED As String = "CHECKED"

    '****************************************************************************

    Public Sub New(ByRef paraInfo As IT2ShareInfo.clsShareInfo)
        ' The default definition ID goes to the base, and the chain checks below overwrite
        ' DISPLAY_ID right after for the chains they name.
        MyBase.New(paraInfo, "DISP_RptV7PrintOutDelvList")
        ' 18001・14003 はその方式の項目を載せるターンアラウンド伝票 (ORDER_TURNAROUND1) を選べる画面定義
        If paraInfo.CHAIN_MODE = 18001 OrElse paraInfo.CHAIN_MODE = 14003 Then DISPLAY_ID = "DISP_RptV7PrintOutDelvList18001"
        ' 20001 はｾﾝﾀｰ納品書番号設定が付ける 10 桁のセンター納品書番号ごとの TORLEREN様 納品一覧を出す画面定義
        If paraInfo.CHAIN_MODE = 20001 Then DISPLAY_ID = "DISP_RptV7PrintOutDelvList20001"
        ' 16001 は集計表の ALVOFEN様 発注伝票 (ORDER_ALVOFEN_TA2)、23001 は部数を付ける NORRITRO様 納品明細書 (NORRITRO_DELIVERY_LIST) を選べる画面定義
        If paraInfo.CHAIN_MODE = 16001 Then DISPLAY_ID = "DISP_RptV7PrintOutDelvList16001Order"
        If paraInfo.CHAIN_MODE = 23001 Then DISPLAY_ID = "DISP_RptV7PrintOutDelvList23001"
        ' Set before OnLoad runs InitDisplay, which joins it to the chain XML folder.
        GnSetFile = "GN_DELV_LIST_CHECK.xml"
        InitializeComponent()
        ' The copies controls are hidden by the designer. Only chain 23001 shows them, and its
        ' value feeds the Norritro layout.
        If paraInfo.CHAIN_MODE = 23001 Then
            lblCopies1.Visible = True
            lblCopies2.Visible = True
            npdPrintCopies.Visible = True
        End If
    End Sub

    ''' <summary>
    ''' Only InitDisplay runs here, so all screen setup, combo filling and the 25001 checkbox
    ''' restore happen in it.
    ''' </summary>
    Protected Overrides Sub OnLoad(ByVal e As System.EventArgs)

        InitDisplay()

    End Sub

    '****************************************************************************

    Public Overrides Function makeXsdDs(ByRef printProc As SelsaRex.clsPrintOutProc) As Boolean

    ' Any exception from a branch shows the message with its stack trace and returns False, so the
    ' caller stops before printing.
    Try

        ' Each branch compares the upper-cased report ID, builds the matching shaping class from
        ' the report definition file, lets it fill a DataSet from ParentDs and the XSD file, and
        ' hands that DataSet to printProc. IDs with no branch fall to the base step at the end.
        If SelectReportID.ToUpper = "ORDER_TURNAROUND1" Or SelectReportID.ToUpper = "ORDER_TYPE1" Then

            Dim fcls As New clsTrunAround1Xsd(printProc.strRptDefFile)

            fcls.CHAIN_MODE = Info.CHAIN_MODE
            ' The turnaround and type-1 IDs share one class, which also gets the chain mode and
            ' the EDI code list from the chain XML folder.
            fcls.CodeListFile = Path.Combine(Info.DIR_CHAIN_XML, "CODE_EDIBasicMessage.xml")

            Dim oPrintDS As DataSet
            fcls.setXsd(ParentDs, printProc.strXsdFile, oPrintDS)
            printProc.setXsdDsFromXsdDs(oPrintDS)

        ElseIf SelectReportID.ToUpper = "ORDER_ALVOFEN_TA2" Then

            Dim ff As New clsALVOFEN_TA2makeXsd(printProc.strRptDefFile)
            Dim oPrintDSseiyu As DataSet
            ff.setXsd(ParentDs, printProc.strXsdFile, oPrintDSseiyu)
            printProc.setXsdDsFromXsdDs(oPrintDSseiyu)

            ff = Nothing

        ElseIf SelectReportID.ToUpper = "BARCODE_LIST" Then

            Dim f1 As New clsBarCodeList(printProc.strRptDefFile)
            Dim oPrint As DataSet
            f1.CHAIN_MODE = Info.CHAIN_MODE
            f1.workDir = Info.DIR_WK
            ' Unlike the other branches, the barcode list also gets the work folder and the
            ' category code list.
            f1.CodeListFile = Path.Combine(Info.DIR_CHAIN_XML, "CODE_Category.xml")
            f1.setXsd(ParentDs, printProc.strXsdFile, oPrint)
            printProc.setXsdDsFromXsdDs(oPrint)
            f1 = Nothing

        ElseIf SelectReportID.ToUpper = "FENTATOR_TA2" Then

            Dim ff As New clsFENTATOR_TA2makeXsd(printProc.strRptDefFile)
            Dim oPrintDSFentator As DataSet
            ff.setXsd(ParentDs, printProc.strXsdFile, oPrintDSFentator)
            printProc.setXsdDsFromXsdDs(oPrintDSFentator)

            ff = Nothing

        ElseIf SelectReportID.ToUpper = "TORLEREN_DELV_DETAILS_LIST" Then
            Dim fcls As New clsTORLERENDeliveryDetailsListXSD(printProc.strRptDefFile)
            fcls.CodeListFile = Path.Combine(Info.DIR_CHAIN_XML, "CODE_EDIBasicMessage.xml")
            Dim oPrintDeliveryDetailsDS As DataSet
            fcls.setXsd(ParentDs, printProc.strXsdFile, oPrintDeliveryDetailsDS)
            printProc.setXsdDsFromXsdDs(oPrintDeliveryDetailsDS)
        ElseIf SelectReportID.ToUpper = "TORLEREN_DELV_LIST_COLD" OrElse SelectReportID.ToUpper = "TORLEREN_DELV_LIST_NO_COLD" Then

            ' The cold and non-cold lists share one class; the only thing that tells them apart is
            ' the upper-cased ID passed to its constructor. It also gets the DB controller.
            Dim fcls As New clsTORLERENDeliveryListXSD(printProc.strRptDefFile, SelectReportID.ToUpper)
            fcls.DBECTL = Info.DBECTL
            Dim oPrintDeliveryListDS As DataSet
            fcls.setXsd(ParentDs, printProc.strXsdFile, oPrintDeliveryListDS)
            printProc.setXsdDsFromXsdDs(oPrintDeliveryListDS)

        ElseIf SelectReportID.ToUpper = "TORLEREN_BOX_DELV_LIST" Then

            ' Same class as the cold and non-cold lists, told apart only by the ID passed in.
            Dim fcls As New clsTORLERENDeliveryListXSD(printProc.strRptDefFile, SelectReportID.ToUpper)
            fcls.DBECTL = Info.DBECTL
            Dim oPrintBoxDeliveryListDS As DataSet
            fcls.setXsd(ParentDs, printProc.strXsdFile, oPrintBoxDeliveryListDS)
            printProc.setXsdDsFromXsdDs(oPrintBoxDeliveryListDS)

        ElseIf SelectReportID.ToUpper = "TORLEREN_TA2" Then

            ' The address lines come from getJushoInfo, which yields Nothing when its lookup
            ' throws, so in that case the builder gets no array.
            Dim ff As New clsTORLEREN_TA2makeXsd(printProc.strRptDefFile)
            Dim oPrintDSTorleren As DataSet

            '大栄様専用仕入伝票に表示する住所を取得する
            ff.AddressInfo = getJushoInfo()

            ff.setXsd(ParentDs, printProc.strXsdFile, oPrintDSTorleren)
            printProc.setXsdDsFromXsdDs(oPrintDSTorleren)

            ff = Nothing


        ElseIf SelectReportID.ToUpper = "MEGASPORTS_TA2_COPY" Then

            ' The three MEGASPORTS IDs share one class; the only difference between them is the
            ' second constructor argument: 0 for _COPY, 1 for _FRAME, 2 for _FRAME_2.
            Dim ff As New clsMEGA_TA2makeXsd(printProc.strRptDefFile, 0)
            Dim oPrintMsds As DataSet

            ff.setXsd(ParentDs, printProc.strXsdFile, oPrintMsds)
            printProc.setXsdDsFromXsdDs(oPrintMsds)

            ff = Nothing


        ElseIf SelectReportID.ToUpper = "MEGASPORTS_TA2_FRAME" Then

            Dim ff As New clsMEGA_TA2makeXsd(printProc.strRptDefFile, 1)
            Dim oPrintMsds As DataSet

            ff.setXsd(ParentDs, printProc.strXsdFile, oPrintMsds)
            printProc.setXsdDsFromXsdDs(oPrintMsds)

            ff = Nothing


        ElseIf SelectReportID.ToUpper = "MEGASPORTS_TA2_FRAME_2" Then

            Dim ff As New clsMEGA_TA2makeXsd(printProc.strRptDefFile, 2)
            Dim oPrintMsds As DataSet

            ff.setXsd(ParentDs, printProc.strXsdFile, oPrintMsds)
            printProc.setXsdDsFromXsdDs(oPrintMsds)

            ff = Nothing


        ElseIf SelectReportID.ToUpper = "NORRITRO_DELIVERY_LIST" Then

            Dim f1 As New clsNorritroDeliveryListXsd(printProc.strRptDefFile)
            Dim oPrintNorritroDS As DataSet
            ' Only this branch reads npdPrintCopies, whose controls the constructor shows only for
            ' chain 23001; the value is converted to Integer and passed as an extra argument.
            f1.setXsd(ParentDs, printProc.strXsdFile, oPrintNorritroDS, CInt(npdPrintCopies.Value))
            printProc.setXsdDsFromXsdDs(oPrintNorritroDS)

            f1 = Nothing

        ElseIf SelectReportID.ToUpper = "COOP_TA" Then

            Dim f1 As New clsCOOP_TAmakeXsd(printProc.strRptDefFile)
            Dim oPrintCOOP_TADs As DataSet
            ' From this branch on, a builder that returns False stops the print, and this method
            ' adds no message of its own.
            If f1.setXsd(ParentDs, printProc.strXsdFile, oPrintCOOP_TADs) = False Then
                Return False
            End If
            printProc.setXsdDsFromXsdDs(oPrintCOOP_TADs)
            f1 = Nothing

        ElseIf SelectReportID.ToUpper = "BELREVIKVERY_LIST" Then ' 納品明細書

            ' Argument 0 gives the delivery details list; the goods-receipt list below uses the
            ' same class with 1.
            Dim f1 As New clsBelreVikveryListXSD(printProc.strRptDefFile, 0)
            Dim oPrintCOOPDs As DataSet
            If f1.setXsd(ParentDs, printProc.strXsdFile, oPrintCOOPDs) = False Then
                Return False
            End If
            printProc.setXsdDsFromXsdDs(oPrintCOOPDs)
            f1 = Nothing

        ElseIf SelectReportID.ToUpper = "COOP_GOODS_RECEIPT_LIST" Then  '入荷明細書

            Dim f2 As New clsBelreVikveryListXSD(printProc.strRptDefFile, 1)
            Dim oPrintCOOPDs2 As DataSet
            If f2.setXsd(ParentDs, printProc.strXsdFile, oPrintCOOPDs2) = False Then
                Return False
            End If
            printProc.setXsdDsFromXsdDs(oPrintCOOPDs2)
            f2 = Nothing

        ElseIf SelectReportID.ToUpper = "TALNEZA_TA" Then

            Dim fTALNEZA_TA As New clsTALNEZA_TA_makeXSD(printProc.strRptDefFile)
            ' The phone number comes from getTelNoForTalneza, which returns Nothing if its lookup
            ' throws.
            fTALNEZA_TA.UserTelNo = getTelNoForTalneza()
            Dim oTALNEZA_TADs As DataSet
            If fTALNEZA_TA.setXsd(ParentDs, printProc.strXsdFile, oTALNEZA_TADs) = False Then
                Return False
            End If
            printProc.setXsdDsFromXsdDs(oTALNEZA_TADs)
            fTALNEZA_TA = Nothing

        ElseIf SelectReportID.ToUpper = "BELREVIK_TA" Then 'COOP宮城納品明細書

            ' getSellerInfo assigns new code-keyed tables to SELLER_NAME and SELLER_TEL through
            ' ByRef; if its lookup throws, those tables hold only the rows read before the error.
            Dim fCOOP As New clsBelreVik_TA_makeXSD(printProc.strRptDefFile)
            ' 送り元名称・電話番号の設定
            getSellerInfo(fCOOP.SELLER_NAME, fCOOP.SELLER_TEL)
            Dim oBelreVik_TADs As DataSet
            If fCOOP.setXsd(ParentDs, printProc.strXsdFile, oBelreVik_TADs) = False Then
                Return False
            End If
            printProc.setXsdDsFromXsdDs(oBelreVik_TADs)
            fCOOP = Nothing

        ElseIf SelectReportID.ToUpper = "G-FOOT_DELIVERY_LIST" Then

            Dim gFootfcls As New clsG_FOOTDeliveryListXsd(printProc.strRptDefFile)
            Dim oGFootDeliveryListDS As DataSet
            Dim selectIndex As Integer = 0
            ' Maps the combo choice to the value the builder expects: index 0 gives 3 and index 1
            ' gives 4. No selection (-1) or any other index leaves 0.
            Select Case cmbItem1.SelectedIndex
                Case 0 ' 入荷数OK
                    selectIndex = 3
                Case 1 'オーダー
                    selectIndex = 4
            End Select
            If gFootfcls.setXsd(ParentDs, printProc.strXsdFile, oGFootDeliveryListDS, selectIndex) = False Then
                Return False
            End If
            printProc.setXsdDsFromXsdDs(oGFootDeliveryListDS)
            gFootfcls = Nothing
        ElseIf SelectReportID.ToUpper = "NEW_TORLEREN_DELIVERY_LIST" Then
            ' The base builds printDs first, and then every row must carry a center delivery slip
            ' number. The first row whose OL_DELV_SHIP_NUMBER is empty or null stops the print
            ' with a message naming its OL_TRADE_NUMBER, so a partly numbered set is never
            ' printed.
            If MyBase.makeXsdDs(printProc) = False Then Return False
            Dim strCheckNumber As String = String.Empty
            For Each r As DataRow In printProc.printDs.Tables(0).Rows
                If getString(r("OL_DELV_SHIP_NUMBER")).Equals(String.Empty) Then
                    strCheckNumber = getString(r("OL_TRADE_NUMBER"))
                    MsgBox("取引番号[" & strCheckNumber & "]のチェックNO（センター納品書番号）が未設定のため出力できません。納品書番号一括設定機能にてチェックNO（センター納品書番号）を設定してください。", _
                           MsgBoxStyle.Exclamation, "チェックNO設定チェック")
                    Return False
                End If
            Next
        Else
            ' 汎用帳票対応
            If MyBase.makeXsdDs(printProc) = False Then Return False
        End If


        Return True

    Catch ex As Exception
        MsgBox("帳票出力に失敗しました:データセット作成失敗" & vbCrLf & ex.Message & vbCrLf & ex.StackTrace, MsgBoxStyle.Exclamation, Me.Text)
        Return False
    End Try

    End Function

    Public Overrides Sub setWhereComboBox(ByVal strRadioName As String)

        ' After the base fills the combos, each pair (1-2, 3-4, 5-6, 7-8, 9-10) gets one sort mode
        ' for both members. Some chains force a fixed mode; otherwise a pair uses 1 when its first
        ' combo's TextMode is 2, and 0 in every other case.
        MyBase.setWhereComboBox(strRadioName)
        ' Chain 23001 sorts pair 1-2 with 0 and pair 3-4 with 1. Every other chain gives pair 1-2
        ' a fixed 1 and lets TextMode decide for pair 3-4.
        If Info.CHAIN_MODE = 23001 Then
            cboWhere1.MySorted(0)
            cboWhere2.MySorted(0)
        Else
            cboWhere1.MySorted(1)
            cboWhere2.MySorted(1)
        End If
        If Info.CHAIN_MODE = 23001 Then
            cboWhere3.MySorted(1)
            cboWhere4.MySorted(1)
        ElseIf cboWhere3.TextMode = 2 Then
            cboWhere3.MySorted(1)
            cboWhere4.MySorted(1)
        Else
            cboWhere3.MySorted(0)
            cboWhere4.MySorted(0)
        End If

        ' Chains 14003, 19001 and 20001 always use 1 for pair 5-6, whatever its TextMode.
        If Info.CHAIN_MODE = "14003" OrElse Info.CHAIN_MODE = 19001 OrElse Info.CHAIN_MODE = 20001 Then
            cboWhere5.MySorted(1)
            cboWhere6.MySorted(1)
        ElseIf cboWhere5.TextMode = 2 Then
            cboWhere5.MySorted(1)
            cboWhere6.MySorted(1)
        Else
            cboWhere5.MySorted(0)
            cboWhere6.MySorted(0)
        End If

        ' 区画 
        ' ケース 
        If cboWhere7.TextMode = 2 Then
            cboWhere7.MySorted(1)
            cboWhere8.MySorted(1)
        Else
            cboWhere7.MySorted(0)
            cboWhere8.MySorted(0)
        End If
        ' Chain 17001 forces 1 for pair 9-10, while pair 7-8 always follows its TextMode.
        If Info.CHAIN_MODE = "17001" Then
            cboWhere9.MySorted(1)
            cboWhere10.MySorted(1)
        ElseIf cboWhere9.TextMode = 2 Then
            cboWhere9.MySorted(1)
            cboWhere10.MySorted(1)
        Else
            cboWhere9.MySorted(0)
            cboWhere10.MySorted(0)
        End If

    End Sub
    ''' <summary>
    ''' データセット作成WHERE句
    ''' </summary>
    ''' <param name="WHash"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Overrides Function makeSQLWhere(ByRef WHash As IT2CommonLib.IT2EXHashTable) As Boolean

        ' The base conditions are added first; if the base fails, nothing more is added and False
        ' is returned.
        If Not MyBase.makeSQLWhere(WHash) Then
            Return False
        End If

        ' 2011/09/09　作成状態区分の追加
        If rdoNew.Checked Then
            ' New-only passes DBNull for the status column, and re-create-only passes the same
            ' value with "NOT". With neither radio checked, no status condition is added.
            WHash.Add(SelectReportStatusColumn, DBNull.Value) ' 新規作成のみ
        ElseIf rdoRe.Checked Then
            WHash.Add(SelectReportStatusColumn, DBNull.Value, "NOT") ' 再作成のみ
        End If
        ' WHEREに伝票レス区分を追加する。
        If Info.CHAIN_MODE = 22001 Then

            If rdoRpt1.Checked = True Then  '納品書
                ' For chain 22001, only the delivery-slip radio adds the slip-less type condition
                ' from cmbItem1; ReportChange shows that combo only under the same radio.
                scr.setDBWhereHashWithComboBox(cmbItem1, WHash, "")
            End If

        End If
        If Info.CHAIN_MODE = 25001 Then
            If SelectReportID.ToUpper = "TALNEZA_TA" Then
                ' The delivery-code range applies only to TALNEZA_TA with the checkbox on. The
                ' comparison is on the strings "01" to "02", both ends included, so "00" is
                ' excluded from the slip.
                If chkOption.Checked = True Then '仕入伝票の場合のみ店舗納品時自動検品OK条件追加
                    WHash.Add("OL_DELV_CD", "01", False, ">=")
                    WHash.Add("OL_DELV_CD", "02", False, "<=")
                End If
            End If

        End If
        Return True
    End Function

    '大栄様専用仕入伝票に表示する住所を取得する処理
    Private Function getJushoInfo() As String()
        ' The engine name, SQL ID, table and both address column names all come from the screen
        ' definition's extra values. The engine is started if it is not running, the query is
        ' filtered by chain and user code, and only the first returned row is read. No rows, a
        ' missing column or any other error returns Nothing; otherwise the three-slot array has
        ' its third slot unset.
        Try
            Dim strInfoAddress(2) As String
            Dim strEngineName As String
            Dim strDATA_OUT_SQL_ID As String
            Dim strDATA_OUT_TABLE As String
            strEngineName = scr.getExtraValue("ENGINE_NAME")
            strDATA_OUT_SQL_ID = scr.getExtraValue("DATA_OUT_SQL_ID")
            strDATA_OUT_TABLE = scr.getExtraValue("DATA_OUT_TABLE")
            Dim ds As New Data.DataSet
            Dim eng As clsBaseEngine = Info.DBECTL.getEngine(strEngineName)
            If Not eng.engineStatus Then eng.engineStart(True)
            Dim WHash As New IT2EXHashTable
            Dim sHash As New IT2EXHashTable
            scr.setDBWhereHashChainCode(strDATA_OUT_TABLE, WHash)
            scr.setDBWhereHashUserCode(strDATA_OUT_TABLE, WHash)
            eng.getDataDataSet(ds, strDATA_OUT_SQL_ID, WHash, sHash)

            strInfoAddress(0) = getString(ds.Tables(0).Rows(0)(scr.getExtraValue("ADDRESS1")))
            strInfoAddress(1) = getString(ds.Tables(0).Rows(0)(scr.getExtraValue("ADDRESS2")))
            Return strInfoAddress

        Catch ex As Exception

            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Turns a DB value into a string. DBNull gives an empty string, and a value that CStr cannot
    ''' convert also gives an empty string instead of throwing, so callers treat null and empty
    ''' alike.
    ''' </summary>
    Private Function getString(ByVal val As Object) As String
        Try
            If val Is DBNull.Value Then
                Return String.Empty
            End If
            Return CStr(val)
        Catch ex As Exception
            Return String.Empty
        End Try

    End Function

    '****************************************************************************

    Public Overrides Sub outPint(ByVal intType As Integer)

    Try

        '入力チェック
        Dim cArr As New ArrayList
        ' The required-input checks over the condition group run first; only the first message is
        ' shown, and nothing prints.
        cArr = scr.checkInputMustBe(grpWhere.Controls)
        If cArr.Count <> 0 Then
            MsgBox(cArr(0), MsgBoxStyle.Exclamation, Me.Text)
            Exit Sub
        End If
        ' 納品明細書 仕入伝票 出力処理
        If Info.CHAIN_MODE = 25001 Then
            outPintTalnezaMain(intType)
        Else
            MyBase.outPint(intType)
        End If

    Catch ex As Exception
        MsgBox("印刷処理に失敗しました" & vbCrLf & ex.Message & vbCrLf & ex.StackTrace, MsgBoxStyle.OkOnly Or MsgBoxStyle.Exclamation, DISPLAY_NAME)
    End Try

    End Sub

#Region "TALNEZA"

    Private Sub outPintTalnezaMain(ByVal intType As Integer)
        Try
            ' Shared by reference across both calls, so the second call knows whether the first
            ' found no rows.
            Dim dataNothingFlag As Boolean = False

            ' When checked, the purchase slip (TALNEZA_TA) is printed first and then the delivery
            ' list. If the slip step fails, the list is skipped. SelectReportID is left holding
            ' the last report printed.
            If chkOption.Checked = True Then '仕入伝票出力の場合
                SelectReportID = "TALNEZA_TA"
                If outPintTalneza(intType, dataNothingFlag) = False Then
                    Exit Sub
                End If
                SelectReportID = "TALNEZA_DELIVERY_LIST"
                outPintTalneza(intType, dataNothingFlag)
            Else
                SelectReportID = "TALNEZA_TA"
                outPintTalneza(intType, dataNothingFlag)
            End If

        Catch ex As Exception
            MsgBox("印刷処理に失敗しました" & vbCrLf & ex.Message & vbCrLf & ex.StackTrace, MsgBoxStyle.OkOnly Or MsgBoxStyle.Exclamation, DISPLAY_NAME)
        End Try
    End Sub
    Private Function outPintTalneza(ByVal intType As Integer, ByRef dataNothingFlag As Boolean) As Boolean
        ' Handles one report per call: it sets up a fresh print object for SelectReportID, builds
        ' the row data, checks the buyer codes, builds the XSD data and then prints.
        Try

            Dim pc As New SelsaRex.clsPrintOutProc(Info)
            ' kind only labels the init failure message and stays empty for any other ID.
            Dim kind As String = String.Empty

            Select Case SelectReportID
                Case "TALNEZA_TA"
                    kind = "仕入伝票"

                Case "TALNEZA_DELIVERY_LIST"
                    kind = "納品明細書"
            End Select


            If Not pc.initPrint(SelectReportID.ToUpper) Then
                '失敗の場合 
                MsgBox(kind & "の印刷処理に失敗しました" & vbCrLf & pc.ERR_MSG)
                Return False
            End If

            ' データセットの作成
            If Not makePrintDataSet(pc) Then
                Return False
            End If

            ' Without the checkbox, an empty result shows the no-data message and fails. With it,
            ' the first empty report only sets the flag and returns True, so the second report
            ' still runs, and the message appears only when both are empty. If the slip had rows
            ' and the list is empty, the list call returns True with no message.
            If ParentDs.Tables(0).Rows.Count = 0 Then
                ' 該当データ無し
                If chkOption.Checked = True Then
                    If dataNothingFlag Then
                        '仕入伝票と納品明細書両方とも該当データなしの場合のみ表示
                        MsgBox("該当データは存在しません", MsgBoxStyle.Information, Me.Text)
                        Return False
                    Else
                        dataNothingFlag = True
                        Return True
                    End If
                Else
                    MsgBox("該当データは存在しません", MsgBoxStyle.Information, Me.Text)
                    Return False
                End If
            End If

            ' 企業コードに許容外の値が設定されている場合、メッセージ表示かつ処理中断する（仕入伝票／納品明細書確認中に出荷されてしまう可能性があるため）
            If ParentDs.Tables(0).Select("OL_BUYER_CD <> '0001' AND OL_BUYER_CD <> '0002' AND OL_BUYER_CD <> '0003'").Length > 0 Then
                MsgBox("企業コードに許容されていない値が設定されているデータが存在します。" & vbCrLf & "仕入伝票／納品明細書の出力を中止します。", MsgBoxStyle.Exclamation, Me.Text)
                Return False
            End If


            ' 帳票イメージ(XSD)データセットへのデータ取り込み
            If Not makeXsdDs(pc) Then
                Return False
            End If


            ' intType 0 and 1 differ only in the first startPrintOut argument; any other value
            ' prints nothing yet still returns True.
            Select Case intType
                Case 0
                    pc.startPrintOut(False, True)
                Case 1
                    pc.startPrintOut(True, True)
            End Select
            ' 実行終了処理
            pc = Nothing

            GC.Collect()

            Return True

        Catch ex As Exception
            ' The exception goes up to outPintTalnezaMain, which shows the failure message.
            Throw ex
        End Try
    End Function
#End Region

    '****************************************************************************

    Public Overrides Sub InitDisplay()

        Try
            MyBase.InitDisplay()

            '伝票レス区分コンボボックス
            If Info.CHAIN_MODE = 22001 Then

                ' The label and combo properties and items come from the screen definition. The
                ' default is index 1, which ReportChange also restores.
                scr.setSimpleObjectProperty(lblItem1.Name, lblItem1)
                scr.setSimpleObjectProperty(cmbItem1.Name, cmbItem1)
                scr.setComboBoxItem(cmbItem1, Nothing)
                If cmbItem1.Items.Count > 0 Then
                    cmbItem1.SelectedIndex = 1 '入荷数OK
                End If

            End If
            'ラベル設定
            If Info.CHAIN_MODE = 25001 Then '納品明細書仕入伝票
                lblOption.Visible = True
                lblOption.Text = "●「店舗納品時自動検品ＯＫ」にチェックあり" & vbCrLf &
                                "  ▼納品区分が""00:店舗納品""…「納品明細書」を出力します" & vbCrLf &
                                "  ▼納品区分が""01、02:センター納品""…「仕入伝票」を出力します" & vbCrLf &
                                "●「店舗納品時自動検品ＯＫ」にチェックなし" & vbCrLf &
                                "  納品区分に関わらず、「仕入伝票」を出力します"

                chkOption.Visible = True
                chkOption.Text = "店舗納品時自動検品ＯＫ"

                ' GnXml is built and initWriteXml is called before the separate ReadXml check
                ' below. That check only confirms that the file parses into at least one table,
                ' and on failure it only warns.
                GnXml = New clsGeneralXml(Path.Combine(Info.DIR_CHAIN_XML, GnSetFile))
                GnXml.initWriteXml()

                Dim dsc As New DataSet
                Try
                    dsc.ReadXml(Path.Combine(Info.DIR_CHAIN_XML, GnSetFile))
                    If dsc.Tables.Count = 0 Then
                        MsgBox("店舗納品時自動検品ＯＫチェック定義ファイルが破損しているためチェックボックスの状態を表示・保存できません。", _
                               MsgBoxStyle.Exclamation, "店舗納品時自動検品ＯＫチェック定義ファイル破損")
                    End If
                Catch ex As Exception
                    MsgBox("店舗納品時自動検品ＯＫチェック定義ファイルが破損しているためチェックボックスの状態を表示・保存できません。" &
                           vbCrLf &
                           ex.Message, MsgBoxStyle.Exclamation, "店舗納品時自動検品ＯＫチェック定義ファイル破損")
                Finally
                    dsc = Nothing
                End Try

                ' Restores the saved state. Errors there are ignored, so a broken file leaves the
                ' checkbox as the designer set it.
                setCheckBoxCheck()

            End If

            If Info.CHAIN_MODE = 28001 Then
                lblOption.Visible = True
                lblOption.Text = "納品明細書の「行」に印字される値は伝票情報の「行」（取引明細番号）とは異なります。"
            End If

            If Info.CHAIN_MODE = 27001 Then
                lblOption.Visible = True
                lblOption.Text = vbCrLf &
                                 "オンライン発注の場合・・・納品書は３部印刷されます。" & vbCrLf &
                                 "オフライン発注の場合・・・納品書は４部印刷されます。"
                scr.setSimpleObjectProperty(lblItem1.Name, lblItem1)
                scr.setSimpleObjectProperty(cmbItem1.Name, cmbItem1)
                scr.setComboBoxItem(cmbItem1, Nothing)
                If cmbItem1.Items.Count > 0 Then
                    ' Chain 27001 defaults the same combo to index 0, while 22001 uses index 1.
                    cmbItem1.SelectedIndex = 0 ' 入荷数一部出力
                End If
            End If
        Catch ex As Exception
            MsgBox("画面の作成に失敗しました" & vbCrLf & ex.Message & vbCrLf & ex.StackTrace, MsgBoxStyle.Exclamation, DISPLAY_NAME)
        End Try

    End Sub

    '****************************************************************************

    Public Overrides Sub ReportChange()

        Try

            ' For chain 22001 the combo is shown only with the delivery-slip radio, and each
            ' switch back to that radio resets it to index 1, dropping any earlier choice.
            MyBase.ReportChange()

            ' ジュカンのみ印刷部数
            If Info.CHAIN_MODE = 22001 Then
                ' 納品書
                If rdoRpt1.Checked Then
                    lblItem1.Visible = True
                    cmbItem1.Visible = True
                    If cmbItem1.Items.Count > 0 Then
                        cmbItem1.SelectedIndex = 1 '入荷数OK
                    End If
                Else
                    lblItem1.Visible = False
                    cmbItem1.Visible = False
                End If

            End If

        Catch ex As Exception
            MsgBox("画面の作成に失敗しました" & vbCrLf & ex.Message & vbCrLf & ex.StackTrace, MsgBoxStyle.Exclamation, DISPLAY_NAME)
        End Try

    End Sub

#Region "チェックボックス状態"
    Private Sub setCheckBoxCheck()
        Try
            ' Looks up the value by control name, the CHECKED key and the user code, so each user
            ' keeps their own state. Only "TRUE", in any letter case, ticks the box; empty,
            ' "FALSE" or anything else leaves it unchanged, and errors are ignored.
            Dim align As String = GnXml.getValue(chkOption.Name, c_CHECKED, Info.USER_CODE)
            If align <> String.Empty Then
                If align.ToUpper = "TRUE" Then
                    chkOption.Checked = True
                End If
            End If
        Catch ex As Exception
        End Try

    End Sub

    Private Sub setCheckBoxRec()

        Try
            ' Writes "TRUE" or "FALSE" under the same three keys. This changes only GnXml;
            ' OnClosed then writes the file with xmlFileMake. Errors are ignored.
            If chkOption.Checked Then
                GnXml.setEditValue(chkOption.Name, c_CHECKED, Info.USER_CODE, "TRUE")
            Else
                GnXml.setEditValue(chkOption.Name, c_CHECKED, Info.USER_CODE, "FALSE")
            End If

        Catch ex As Exception
        End Try


    End Sub
#End Region

    '****************************************************************************
    Protected Overrides Sub OnClosed(ByVal e As System.EventArgs)

        Try
            ' Only chain 25001 created GnXml, so only it saves. The value is stored before the
            ' file is written, and both happen before the base close runs.
            If Info.CHAIN_MODE = 25001 Then
                setCheckBoxRec()
                GnXml.xmlFileMake()
            End If
            MyBase.OnClosed(e)

        Catch ex As Exception
            MsgBox("画面設定の保存に失敗しました", MsgBoxStyle.Critical, Me.Text)
        End Try

    End Sub

    ''' <summary>
    ''' TALNEZA宛TA2の電話番号を取得（ユーザーテーブルから）
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function getTelNoForTalneza() As String

        Dim st_Return As String = String.Empty
        Try
            'ユーザーコードを キーにして TEL No を引いてくる。

            Dim strEngineName As String
            ' Same lookup pattern as getJushoInfo: the extra values name the engine, SQL ID and
            ' table, results are filtered by chain and user code, and the column named by TEL_INFO
            ' is read from the first row only. Any error, including no rows, returns Nothing.
            Dim strDATA_OUT_SQL_ID As String
            Dim strDATA_OUT_TABLE As String
            strEngineName = scr.getExtraValue("ENGINE_NAME")
            strDATA_OUT_SQL_ID = scr.getExtraValue("DATA_OUT_SQL_ID")
            strDATA_OUT_TABLE = scr.getExtraValue("DATA_OUT_TABLE")
            Dim ds As New Data.DataSet
            Dim eng As clsBaseEngine = Info.DBECTL.getEngine(strEngineName)
            If Not eng.engineStatus Then eng.engineStart(True)
            Dim WHash As New IT2EXHashTable
            Dim sHash As New IT2EXHashTable
            scr.setDBWhereHashChainCode(strDATA_OUT_TABLE, WHash)
            scr.setDBWhereHashUserCode(strDATA_OUT_TABLE, WHash)
            eng.getDataDataSet(ds, strDATA_OUT_SQL_ID, WHash, sHash)
            Return getString(ds.Tables(0).Rows(0)(scr.getExtraValue("TEL_INFO")))

        Catch ex As Exception

            Return Nothing
        End Try

    End Function

    ''' <summary>
    ''' 送り元名称の設定
    ''' </summary>
    ''' <param name="htSellerName"></param>
    ''' <param name="htSellerTel"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function getSellerInfo(ByRef htSellerName As IT2CommonLib.IT2EXHashTable, ByRef htSellerTel As IT2CommonLib.IT2EXHashTable) As Boolean
        Try
            Dim strEngineName As String = scr.getExtraValue("ENGINE_NAME")
            Dim strDATA_OUT_SQL_ID As String = scr.getExtraValue("DATA_OUT_SQL_ID")
            Dim strDATA_OUT_TABLE As String = scr.getExtraValue("DATA_OUT_TABLE")
            Dim ds As New DataSet
            Dim WHash As New IT2EXHashTable
            Dim sHash As New IT2EXHashTable
            Dim strCode, strName, strTel As String

            strCode = String.Empty
            strName = String.Empty
            strTel = String.Empty

            ' New tables are assigned to the ByRef arguments before the query, so the caller's
            ' earlier tables are replaced even if the lookup then throws and False is returned.
            htSellerName = New IT2EXHashTable
            htSellerTel = New IT2EXHashTable

            Dim eng As clsBaseEngine = Info.DBECTL.getEngine(strEngineName)
            If Not eng.engineStatus Then eng.engineStart(True)

            scr.setDBWhereHashChainCode(strDATA_OUT_TABLE, WHash)
            scr.setDBWhereHashUserCode(strDATA_OUT_TABLE, WHash)

            eng.getDataDataSet(ds, strDATA_OUT_SQL_ID, WHash, sHash)

            ' Rows are keyed by the code column, and the first row for a code wins for both name
            ' and phone. For example, rows (A, X, 111), (A, Y, 222) and (B, Z, 333) give names A
            ' to X and B to Z, and phones A to 111 and B to 333.
            For Each r As DataRow In ds.Tables(0).Rows
                strCode = getString(r(scr.getExtraValue("DB_CODE_COL")))
                If htSellerName.ContainsKey(strCode) = False Then
                    strName = getString(r(scr.getExtraValue("DB_ITEM_COL_1")))
                    htSellerName.Add(strCode, strName)
                End If
                If htSellerTel.ContainsKey(strCode) = False Then
                    strTel = getString(r(scr.getExtraValue("DB_ITEM_COL_2")))
                    htSellerTel.Add(strCode, strTel)
                End If

            Next


            Return True

        Catch ex As Exception
            Return False
        End Try

    End Function

End Class
