' Print-out form on FrmV7BasePrintOut, created with "DISP_RptV7PrintOutOrderPickNeo". For the
' report ID "ORDER_PIK_ITEM_X_NEO", makeXsdDs builds the dataset with clsOrderPickXXsd, passing
' chain code and REPORT_MODE 1 along with the chain mode and code list; other IDs use the base.
' setWhereComboBox sorts the condition boxes after the base call. makeSQLWhere adds the status
' condition after the base conditions.
Option Explicit On

Imports Microsoft.VisualBasic
Imports System
Imports Microsoft.Win32
Imports IT2CommonLib.clsCommon
Imports IT2DBEngine
Imports IT2DBCtl

Public Class FrmV7PrintOutOrderPickNeo
    Inherits SelsaRex.FrmV7BasePrintOut

#Region " コンストラクタ "
    Public Sub New(ByRef paraInfo As IT2ShareInfo.clsShareInfo)
        MyBase.New(paraInfo, "DISP_RptV7PrintOutOrderPickNeo")
        ' この呼び出しは、Windows フォーム デザイナーで必要です。
        InitializeComponent()

        ' InitializeComponent() 呼び出しの後で初期化を追加します。

    End Sub
#End Region

#Region " 初期化 "
    ''' <summary>
    ''' Without MyBase.OnLoad, the Load event is not raised here; InitDisplay does the setup.
    ''' </summary>
    Protected Overrides Sub OnLoad(ByVal e As System.EventArgs)
        InitDisplay()

    End Sub
#End Region

#Region " データセット作成 "

    Public Overrides Function makeXsdDs(ByRef printProc As SelsaRex.clsPrintOutProc) As Boolean
        Dim XsdDs As DataSet
        Try

            If Me.SelectReportID.ToUpper = "ORDER_PIK_ITEM_X_NEO" Then
                ' The class is the same one the other pick form uses. Here it also gets CHAIN_CODE
                ' and REPORT_MODE = 1 before setXsd, and the code list is Info.DIR_CHAIN_XML
                ' joined with "CODE_EDIBasicMessage.xml".
                Dim objODRPICXsd As New SelsaRex.clsOrderPickXXsd(Info.PICK_X_ITEM_CODE)
                objODRPICXsd.CHAIN_MODE = Info.CHAIN_MODE
                objODRPICXsd.CHAIN_CODE = Info.CHAIN_CODE
                objODRPICXsd.REPORT_MODE = 1
                objODRPICXsd.CodeListFile = System.IO.Path.Combine(Info.DIR_CHAIN_XML, "CODE_EDIBasicMessage.xml")
                objODRPICXsd.setXsd(ParentDs, printProc.strXsdFile, XsdDs)
                printProc.setXsdDsFromXsdDs(XsdDs)
            Else
                ' Visual Basic names are case-insensitive, so MakeXsdDs is the same base method as
                ' makeXsdDs. An exception from it is still caught below and returns False.
                Return MyBase.MakeXsdDs(printProc)
            End If

            Return True

        Catch oExcept As Exception
            MsgBox("帳票出力に失敗しました:データセット作成失敗" & vbCrLf & oExcept.Message & vbCrLf & oExcept.StackTrace, MsgBoxStyle.Exclamation, Me.Text)
            Return False
        End Try

    End Function

#End Region

    ''' <summary>
    ''' cboWhere7 always sorts descending, and cboWhere8 is not touched here. Pairs 1/2, 3/4, 5/6
    ''' and 9/10 sort descending when their first box is a DropDownList, and otherwise have sorting
    ''' turned off.
    ''' </summary>
    Public Overrides Sub setWhereComboBox(ByVal strRadioName As String)
        MyBase.setWhereComboBox(strRadioName)

        'コンボボックスソート　Start
        Me.cboWhere7.MySorted(enmSort.Desc)
        '受付場所
        If Me.cboWhere1.TextMode = ComboBoxStyle.DropDownList Then
            cboWhere1.MySorted(enmSort.Desc)
            cboWhere2.MySorted(enmSort.Desc)
        Else
            cboWhere1.MySorted(enmSort.None)
            cboWhere2.MySorted(enmSort.None)
        End If
        '得意先コード
        If Me.cboWhere3.TextMode = ComboBoxStyle.DropDownList Then
            cboWhere3.MySorted(enmSort.Desc)
            cboWhere4.MySorted(enmSort.Desc)
        Else
            cboWhere3.MySorted(enmSort.None)
            cboWhere4.MySorted(enmSort.None)
        End If
        '納品先コード
        If Me.cboWhere5.TextMode = ComboBoxStyle.DropDownList Then
            cboWhere5.MySorted(enmSort.Desc)
            cboWhere6.MySorted(enmSort.Desc)
        Else
            cboWhere5.MySorted(enmSort.None)
            cboWhere6.MySorted(enmSort.None)
        End If
        '出荷予定日
        If Me.cboWhere9.TextMode = ComboBoxStyle.DropDownList Then
            cboWhere9.MySorted(enmSort.Desc)
            cboWhere10.MySorted(enmSort.Desc)
        Else
            cboWhere9.MySorted(enmSort.None)
            cboWhere10.MySorted(enmSort.None)
        End If
        'コンボボックスソート　End
    End Sub
    Public Overrides Function makeSQLWhere(ByRef WHash As IT2CommonLib.IT2EXHashTable) As Boolean
        'EDI出力済,未出力,全て選択 2010/05/26
        If Not MyBase.makeSQLWhere(WHash) Then
            Return False
        End If
        ' rdoNew adds the status column with DBNull.Value, and rdoRe adds it with "NOT". With
        ' neither checked, no status condition is added.
        If Me.rdoNew.Checked Then
            WHash.Add(Me.SelectReportStatusColumn, System.DBNull.Value)
        ElseIf Me.rdoRe.Checked Then
            WHash.Add(Me.SelectReportStatusColumn, System.DBNull.Value, "NOT")
        End If
        Return True
    End Function

End Class
