' Invoice print-out form built on the base print-out form: its constructor passes the shared info
' and a fixed report key to the base, and its overrides add combo-box sorting after the base setup
' while taking the where-condition result straight from the base.
Imports IT2CommonLib

Public Class frmPrintOutInvoice
    Inherits SelsaRex.FrmBasePrintOut

#Region "← Designerコード用 →"

    Public Sub New(ByRef paraInfo As IT2ShareInfo.clsShareInfo)
        MyBase.New(paraInfo, "DISP_RptPrintOutInvoice")

        ' この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()

    End Sub

#End Region

#Region "Formイベント"

    Protected Overloads Overrides Sub OnLoad(ByVal e As EventArgs)
        InitDisplay()
    End Sub

#End Region

#Region "継承クラス"

    ''' <summary>
    ''' 検索条件コンボボックスのセット処理
    ''' </summary>
    ''' <param name="strRadioName">選択中のラジオボタン名</param>
    ''' <remarks></remarks>
    Public Overrides Sub setWhereComboBox(ByVal strRadioName As String)

        'Form固有の処理
        MyBase.setWhereComboBox(strRadioName)

        'セレクトコンボボックスソート
        cboWhere1.MySorted(1)
        cboWhere5.MySorted(1)

    End Sub

    ''' <summary>
    ''' Returns exactly what the base returns; WHash is passed on by reference, so the base may fill
    ''' or replace it.
    ''' </summary>
    Public Overrides Function makeSQLWhere(ByRef WHash As IT2CommonLib.IT2EXHashTable) As Boolean
        'Form固有の処理
        If Not MyBase.makeSQLWhere(WHash) Then
            ' A False from the base stops here unchanged.
            Return False
        End If
        Return True
    End Function

#End Region

End Class
