Imports System.Resources
Imports System.Windows.Forms
Imports IT2ShareInfo
Imports IT2PrintOut.IT2PrintOutUtility

''' <summary>
''' Print screen for invoice reports. It adds a tax-rate notice for some chains and sorts cboWhere7
''' after the base setup.
''' </summary>
Public Class FrmV7PrintOutInvoice
    Inherits SelsaRex.FrmV7BasePrintOut


    ''' <summary>
    ''' コンストラクタ
    ''' </summary>
    ''' <param name="paraInfo">INFOクラス</param>
    ''' <remarks></remarks>
    Public Sub New(ByRef paraInfo As IT2ShareInfo.clsShareInfo)

        MyBase.New(paraInfo, "DISP_RptV7PrintOutInvoice")

        InitializeComponent()

    End Sub

    '==========================================================================
    '   Func    : Protected Overrides Sub OnLoad(ByVal e As System.EventArgs)
    '   Module  : Load イベント
    '   Arg     : 
    '   Return  : 
    '   Create  : 2007/01/23
    '   Update  : 2007/01/27
    '==========================================================================

    Protected Overrides Sub OnLoad(ByVal e As System.EventArgs)
        '画面項目の初期化
        InitDisplay()

        'プロセス区分により制御
        Select Case Info.CHAIN_MODE
            ' Only these chain modes get the notice; all others keep lblMsg hidden, as set in the
            ' designer.
            Case 14003, 18001, 20001, 21001
                ' The doubled quotes print a literal "0.0" in the notice.
                lblMsg.Text = "※請求予定明細／請求送信明細リストは[税率]が設定されていない場合、""0.0""と印字されます"
                lblMsg.Font = New Font("ＭＳ ゴシック", 10, FontStyle.Bold)
                lblMsg.Visible = True
        End Select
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
        cboWhere7.MySorted(1)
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
            ' A false result from the base class is passed straight back to the caller.
            Return False
        End If

        ' This screen adds no conditions of its own to WHash.
        Return True

    End Function
End Class
