' Print-out form on FrmBasePrintOut, created with "DISP_RptPrintOutOrderProof". It has no
' makeXsdDs override, so the base builds the dataset. setWhereComboBox sorts the condition boxes
' after the base fills them. makeSQLWhere adds a status condition after the base conditions
' succeed.
Option Explicit On

Imports Microsoft.VisualBasic
Imports System
Imports Microsoft.Win32
Imports IT2CommonLib.clsCommon
Imports IT2DBEngine
Imports IT2DBCtl

Public Class frmPrintOutProof
    Inherits SelsaRex.FrmBasePrintOut

#Region " ﾒﾝﾊﾞｰ変数定義 "
#End Region

#Region " コンストラクタ "
    Public Sub New(ByRef paraInfo As IT2ShareInfo.clsShareInfo)
        MyBase.New(paraInfo, "DISP_RptPrintOutOrderProof")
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
    ''' Without MyBase.OnLoad, the Load event is not raised here; InitDisplay does the setup.
    ''' </summary>
    Protected Overrides Sub OnLoad(ByVal e As System.EventArgs)
        InitDisplay()
    End Sub
#End Region

#Region " データセット作成 "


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
        ' A False from the base has already returned. rdoNew adds the status column with
        ' DBNull.Value, and rdoRe adds it with "NOT". With neither checked, no status condition is
        ' added.
        If Me.rdoNew.Checked Then
            WHash.Add(Me.SelectReportStatusColumn, System.DBNull.Value)
        ElseIf Me.rdoRe.Checked Then
            WHash.Add(Me.SelectReportStatusColumn, System.DBNull.Value, "NOT")

        End If
        Return True
    End Function

End Class
