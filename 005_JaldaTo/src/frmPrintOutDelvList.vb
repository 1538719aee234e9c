' Print-out form for one report screen, built on FrmBasePrintOut, which receives the shared info
' object and the string "DISP_RptPrintOutDelvList". The base class runs the printing, and this
' class only overrides its hooks. makeXsdDs builds the report dataset itself for two report IDs
' and otherwise uses the base version. setWhereComboBox re-sorts the condition combo boxes after
' the base has set them up. makeSQLWhere adds a status filter after the base conditions.
Option Explicit On

Imports Microsoft.VisualBasic
Imports System
Imports Microsoft.Win32
Imports IT2CommonLib.clsCommon
Imports IT2DBEngine
Imports IT2DBCtl

Public Class frmPrintOutDelvList
    Inherits SelsaRex.FrmBasePrintOut


#Region " ﾒﾝﾊﾞｰ変数定義 "

#End Region

#Region " コンストラクタ "
    Public Sub New(ByRef paraInfo As IT2ShareInfo.clsShareInfo)
        MyBase.New(paraInfo, "DISP_RptPrintOutDelvList")
        ' この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()

        ' InitializeComponent() 呼び出しの後で初期化処理を追加してください。
    End Sub

#End Region

#Region " 使用するデータテーブル名 "


#End Region

#Region " Windows フォーム デザイナ生成コード "

#End Region

#Region " 初期化 "
    ''' <summary>
    ''' Replaces OnLoad without calling MyBase.OnLoad, so the form's Load event is not raised from
    ''' here; screen setup is left to InitDisplay.
    ''' </summary>
    Protected Overrides Sub OnLoad(ByVal e As System.EventArgs)
        InitDisplay()
    End Sub
#End Region

#Region " データセット作成 "

    ''' <summary>
    ''' The report ID is upper-cased before the comparison, so "order_type1" also takes the custom
    ''' branch. Any exception, including one from the base fallback, shows a message box and returns
    ''' False.
    ''' </summary>
    Public Overrides Function makeXsdDs(ByRef printProc As SelsaRex.clsPrintOutProc) As Boolean
        Dim strXsdDs As DataSet
        Try

            'XSD作成ＣＬＡＳＳ呼出し
            If Me.SelectReportID.ToUpper = "ORDER_TURNAROUND1" Or Me.SelectReportID.ToUpper = "ORDER_TYPE1" Then
                Dim objTrunAround1Xsd As New SelsaRex.clsTrunAround1Xsd(printProc.strRptDefFile)
                objTrunAround1Xsd.setXsd(ParentDs, printProc.strXsdFile, strXsdDs)
                printProc.setXsdDsFromXsdDs(strXsdDs)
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

    ''' <summary>
    ''' The base call comes first so the boxes exist before sorting. Each pair of boxes is sorted by
    ''' the TextMode of its first box: DropDownList makes both sort descending, and any other mode
    ''' turns sorting off for both.
    ''' </summary>
    Public Overrides Sub setWhereComboBox(ByVal strRadioName As String)
        MyBase.setWhereComboBox(strRadioName)

        'コンボボックスソート　Start
        If Me.cboWhere1.TextMode = ComboBoxStyle.DropDownList Then
            cboWhere1.MySorted(enmSort.Desc)
            cboWhere2.MySorted(enmSort.Desc)
        Else
            cboWhere1.MySorted(enmSort.None)
            cboWhere2.MySorted(enmSort.None)
        End If
        If Me.cboWhere3.TextMode = ComboBoxStyle.DropDownList Then
            cboWhere3.MySorted(enmSort.Desc)
            cboWhere4.MySorted(enmSort.Desc)
        Else
            cboWhere3.MySorted(enmSort.None)
            cboWhere4.MySorted(enmSort.None)
        End If
        ' cboWhere5 is sorted descending whatever its TextMode, and cboWhere6 is left as the base
        ' set it.
        cboWhere5.MySorted(enmSort.Desc)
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
        ' If the base returned False, this code is not reached. rdoNew adds the status column with
        ' DBNull.Value, and rdoRe adds it with the extra "NOT" argument. When neither is checked,
        ' nothing is added, so no status condition applies.
        If Me.rdoNew.Checked Then
            WHash.Add(Me.SelectReportStatusColumn, System.DBNull.Value)
        ElseIf Me.rdoRe.Checked Then
            WHash.Add(Me.SelectReportStatusColumn, System.DBNull.Value, "NOT")

        End If
        Return True
    End Function

End Class
