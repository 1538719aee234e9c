Imports Microsoft.VisualBasic

Imports IT2ShareInfo
Imports IT2PrintOut.IT2PrintOutUtility

''' <summary>
''' Print screen for invoice report options. It sorts cboWhere1 and cboWhere2 after the base setup
''' and shows no chain-mode notice.
''' </summary>
Public Class FrmV7PrintOutInvoiceOption
    Inherits SelsaRex.FrmV7BasePrintOut

    '==========================================================================
    '   Function    : Public Sub New(ByRef paraInfo As clsShareInfo)
    '   Module      : ＳＴＡＲＴから起動された時には、呼出らされる
    '   Arg         : paraInfo : インフォ
    '               : 
    '   Return      : 
    '   Description : 
    '   Create      : 2006/05/30
    '==========================================================================
    Public Sub New(ByRef paraInfo As IT2ShareInfo.clsShareInfo)

        ' 初期設定の画面ＩＤ
        MyBase.New(paraInfo, "DISP_RptV7PrintOutInvoiceOption")
        'この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()

    End Sub

    '==========================================================================
    '   Function    : Protected Overrides Sub OnLoad(ByVal e As System.EventArgs)
    '   Module      : ＬＯＡＤ　イベント
    '   Arg         : e : EventArgs
    '   Return      : 
    '   Description : 
    '   Create      : 2006/05/30
    '==========================================================================
    Protected Overrides Sub OnLoad(ByVal e As System.EventArgs)

        ' Unlike FrmV7PrintOutInvoice, there is no CHAIN_MODE check here, so no notice label is
        ' shown.
        InitDisplay()

    End Sub

    '==========================================================================
    'Description : Where部のコンボボックス設定
    'return      : void
    'parameter   : ByVal strRadioName As String
    '            : strRadioName:ラジオボタンの名称
    'Create      : 2006/10/19
    '==========================================================================
    Public Overrides Sub setWhereComboBox(ByVal strRadioName As String)

        'パラメタ渡し
        MyBase.setWhereComboBox(strRadioName)

        'ソート
        cboWhere1.MySorted(1)
        ' Both combos are sorted only after MyBase.setWhereComboBox has run.
        cboWhere2.MySorted(1)


    End Sub

    '==========================================================================
    '   Func    : Public Overrides Function makeSQLWhere(ByRef WHash As IT2CommonLib.IT2EXHashTable) As Boolean
    '   Module  : ハッシュテーブルの取得
    '   Arg     : ByRef WHash As IT2CommonLib.IT2EXHashTable  パラメータハッシュテーブル
    '   Return  : 
    '   Create  : 2007/01/31
    '==========================================================================
    Public Overrides Function makeSQLWhere(ByRef WHash As IT2CommonLib.IT2EXHashTable) As Boolean

        ' 基底クラス
        If MyBase.makeSQLWhere(WHash) = False Then
            ' A false result from the base class stops here and is returned unchanged.
            Return False
        End If

        ' No conditions are added beyond those set by the base class.
        Return True

    End Function

End Class
