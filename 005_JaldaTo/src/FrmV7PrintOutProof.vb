' Print-out screen for the order proof list, on the same base form as the other V7 print screens.
' It has no dataset override, so the base builds the report dataset. After InitDisplay, OnLoad
' shows a bold notice in lblMsg for certain chain modes. setWhereComboBox and makeSQLWhere follow
' the same combo and status rules as the proof screens.
Imports SelsaRex
Imports IT2CommonLib
Imports IT2ShareInfo

Public Class FrmV7PrintOutProof

    Public Sub New(ByRef paraInfo As IT2ShareInfo.clsShareInfo)
        ' Passes this screen's display ID to the base constructor.
        MyBase.New(paraInfo, "DISP_RptV7PrintOutOrderProof")
        'この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()

        'InitializeComponent() 呼び出しの後で初期化処理を追加してください。

    End Sub

#Region " BaseGamen をオーバーライドする関数 "

    Protected Overrides Sub OnLoad(ByVal e As System.EventArgs)
        '** POINT **
        '   このメソッドは、通常は変更する必要がありません。
        '   ('05/12/05 現在の実績)

        '初期表示時処理
        InitDisplay()
        '*14003, 18001
        If Info.CHAIN_MODE = "14003" Or Info.CHAIN_MODE = "18001" Then
            Me.lblMsg.Text = "※受注受信／出荷送信プルーフリストは[税率]が設定されていない場合、""0.0""と印字されます"
            Me.lblMsg.Font = New Font("ＭＳ ゴシック", 10, FontStyle.Bold)
            Me.lblMsg.Visible = True
        End If
        '*21001
        If Info.CHAIN_MODE = "21001" Then
            ' 21001 and 26001 show the shorter text, which names only the received-order list.
            Me.lblMsg.Text = "※受注受信プルーフリストは[税率]が設定されていない場合、""0.0""と印字されます"
            Me.lblMsg.Font = New Font("ＭＳ ゴシック", 10, FontStyle.Bold)
            Me.lblMsg.Visible = True
        End If

        '*26001
        If Info.CHAIN_MODE = "26001" Then
            Me.lblMsg.Text = "※受注受信プルーフリストは[税率]が設定されていない場合、""0.0""と印字されます"
            Me.lblMsg.Font = New Font("ＭＳ ゴシック", 10, FontStyle.Bold)
            Me.lblMsg.Visible = True
        End If

        '*25001 スーパー
        If Info.CHAIN_MODE = "25001" Then
            Me.lblMsg.Text = "※受注受信／出荷送信プルーフリストは[税率]が設定されていない場合、""0.0""と印字されます"
            Me.lblMsg.Font = New Font("ＭＳ ゴシック", 10, FontStyle.Bold)
            Me.lblMsg.Visible = True
        End If

    End Sub

#End Region
#Region " BaseForm をオーバーライドする関数 "
    Public Overrides Sub setWhereComboBox(ByVal strRadioName As String)
        Call MyBase.setWhereComboBox(strRadioName)

        'GET仕入先ソート
        cboWhere1.MySorted(1)
        ' Combos 1 and 2 get 1 in every case. Each later pair gets 1 in Code TextMode and 0
        ' otherwise.
        cboWhere2.MySorted(1)

        'GET納品先ソート
        If cboWhere3.TextMode = CboTextMode.Code Then
            cboWhere3.MySorted(1)
            cboWhere4.MySorted(1)
        Else
            cboWhere3.MySorted(0)
            cboWhere4.MySorted(0)
        End If

        'GET本部へもソートをかける
        If cboWhere5.TextMode = CboTextMode.Code Then
            cboWhere5.MySorted(1)
            cboWhere6.MySorted(1)
        Else
            cboWhere5.MySorted(0)
            cboWhere6.MySorted(0)
        End If

        '####伝票番号ソート

        If cboWhere7.TextMode = CboTextMode.Code Then
            cboWhere7.MySorted(1)
            cboWhere8.MySorted(1)
        Else
            cboWhere7.MySorted(0)
            cboWhere8.MySorted(0)
        End If

        'GET出荷明細ソート
        If cboWhere9.TextMode = CboTextMode.Code Then
            cboWhere9.MySorted(1)
            cboWhere10.MySorted(1)
        Else
            cboWhere9.MySorted(0)
            cboWhere10.MySorted(0)
        End If

    End Sub

    '検索条件作成
    '   [メモ]
    '     RptV**PrintOut内から呼び出されることを想定。
    '     カスタマイズ時はRptV**PrintOutクラスの方を変更してOKとする。
    '     変に子クラスに作成してしまうと、後の改造が難しくなる為。
    Public Overrides Function makeSQLWhere(ByRef WHash As IT2CommonLib.IT2EXHashTable) As Boolean

        ' If the base fails, False is returned and no status condition is added.
        If Not MyBase.makeSQLWhere(WHash) Then Return False
        If Me.rdoNew.Checked Then
            ' rdoNew adds the status column with DBNull.Value and rdoRe adds it with "NOT". With
            ' neither checked, only the base conditions are used and True is returned.
            WHash.Add(SelectReportStatusColumn, DBNull.Value)
            '''Bug-No.1841--------------------------------------------------------------------Upd2011.04.09
        ElseIf Me.rdoRe.Checked Then
            WHash.Add(SelectReportStatusColumn, DBNull.Value, "NOT")
            '''Bug-No.1841--------------------------------------------------------------------Upd2011.04.09
        End If
        Return True

    End Function
#End Region

End Class
