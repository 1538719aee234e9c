' Print-out form on FrmV7BasePrintOut, created with "DISP_RptV7PrintOutNonPackingProof". For the
' report ID "SHIP_NON_PACKING_PROOF", makeXsdDs builds the dataset with clsNonPackingSendProofXSD
' from the report definition file; other IDs use the base. setWhereComboBox and makeSQLWhere call
' the base first, then sort the condition boxes and add the status condition.
Option Explicit On

Imports Microsoft.VisualBasic
Imports System
Imports Microsoft.Win32
Imports IT2CommonLib.clsCommon
Imports IT2DBEngine
Imports IT2DBCtl

Public Class FrmV7PrintOutNonPackingProof
    Inherits SelsaRex.FrmV7BasePrintOut

#Region " コンストラクタ "
    Public Sub New(ByRef paraInfo As IT2ShareInfo.clsShareInfo)
        MyBase.New(paraInfo, "DISP_RptV7PrintOutNonPackingProof")
        ' この呼び出しは、Windows フォーム デザイナーで必要です。
        InitializeComponent()

        ' InitializeComponent() 呼び出しの後で初期化を追加します。

    End Sub
#End Region

#Region " 初期化 "
    ''' <summary>
    ''' MyBase.OnLoad is not called, so the Load event is not raised here; InitDisplay does the
    ''' setup.
    ''' </summary>
    Protected Overrides Sub OnLoad(ByVal e As System.EventArgs)
        InitDisplay()

    End Sub
#End Region

#Region " データセット作成 "

    ''' <summary>
    ''' The report ID is compared after ToUpper, so letter case does not matter. Any exception, from
    ''' either branch, shows a message box with the stack trace and returns False.
    ''' </summary>
    Public Overrides Function makeXsdDs(ByRef printProc As SelsaRex.clsPrintOutProc) As Boolean
        Dim XsdDs As DataSet
        Try

            If Me.SelectReportID.ToUpper = "SHIP_NON_PACKING_PROOF" Then
                Dim objNonPackingsendProofXsd As New SelsaRex.clsNonPackingSendProofXSD(printProc.strRptDefFile)
                ' Chain mode, the database control from Info and the code list path
                ' (Info.DIR_CHAIN_XML joined with "CODE_EDIBasicMessage.xml") are all set before
                ' setXsd runs.
                objNonPackingsendProofXsd.CHAIN_MODE = Info.CHAIN_MODE
                objNonPackingsendProofXsd.DBECTL = Info.DBECTL
                objNonPackingsendProofXsd.CodeListFile = System.IO.Path.Combine(Info.DIR_CHAIN_XML, "CODE_EDIBasicMessage.xml")
                objNonPackingsendProofXsd.setXsd(ParentDs, printProc.strXsdFile, XsdDs)
                ' The dataset passed to setXsd is the one handed to printProc here.
                printProc.setXsdDsFromXsdDs(XsdDs)
            Else
                Return MyBase.makeXsdDs(printProc)
            End If

            Return True

        Catch oExcept As Exception
            MsgBox("帳票出力に失敗しました:データセット作成失敗" & vbCrLf & oExcept.Message & vbCrLf & oExcept.StackTrace, MsgBoxStyle.Exclamation, Me.Text)
            Return False
        End Try

    End Function

#End Region

    Public Overrides Sub setWhereComboBox(ByVal strRadioName As String)
        MyBase.setWhereComboBox(strRadioName)

        'コンボボックスソート　Start
        cboWhere1.MySorted(enmSort.Desc)
        ' cboWhere1 and cboWhere2 always sort descending. Pairs 3/4, 5/6, 7/8 and 9/10 sort
        ' descending only when the first box is a DropDownList, and otherwise have sorting turned
        ' off.
        cboWhere2.MySorted(enmSort.Desc)
        If Me.cboWhere3.TextMode = ComboBoxStyle.DropDownList Then
            cboWhere3.MySorted(enmSort.Desc)
            cboWhere4.MySorted(enmSort.Desc)

        Else
            cboWhere3.MySorted(enmSort.None)
            cboWhere4.MySorted(enmSort.None)

        End If
        If Me.cboWhere5.TextMode = ComboBoxStyle.DropDownList Then
            cboWhere5.MySorted(enmSort.Desc)
            cboWhere6.MySorted(enmSort.Desc)

        Else
            cboWhere5.MySorted(enmSort.None)
            cboWhere6.MySorted(enmSort.None)

        End If
        '自動採番で入力されるものへ変更
        If Me.cboWhere7.TextMode = ComboBoxStyle.DropDownList Then
            cboWhere7.MySorted(enmSort.Desc)
            cboWhere8.MySorted(enmSort.Desc)

        Else
            cboWhere7.MySorted(enmSort.None)
            cboWhere8.MySorted(enmSort.None)

        End If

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
