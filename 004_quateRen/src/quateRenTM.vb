' Menu form: on construction it attaches one click handler to each Button that sits directly in
' ctlPanelMenu, and that handler passes the clicked button's Name to ITX000. On load it copies the
' chain, vendor and name codes into the shared QUATEREN.ITZ99Z object, then reads the
' configuration and applies form and button properties. The toolbar either closes the form after
' confirmation or opens a modal ITX091 form.
Option Explicit On 

Imports quateRen.quateRen
Imports System.ComponentModel


Public Class quateRenTM
    Inherits System.Windows.Forms.Form

    Private Const c_strSep As String = ":"

    ''' <summary>
    ''' Created in LPsubNew, so it exists before any panel button can be clicked.
    ''' </summary>
    Private ITX000 As ITXP.ClsITX000 'iTERANシステム基本メニュー

    '2007/10/17 修正 iTERANメニュー用のビジネスコードを新設する。　－　START　－
    Private c_strChainCD As String = "DC"                            'チェーンコード
    Private c_strVenderCD As String = "DC"                           'ベンダーコード
    Private c_strChainNM As String = "□□通信□□"                    'iTERAN対応/チェーン名称


#Region " Windows フォーム デザイナで生成されたコード "

    'この呼び出しは Windows フォーム デザイナで必要です。
    Public Sub New()
        MyBase.New()

        'Windows フォーム デザイナ サポートに必要です。
        InitializeComponent()


        'InitializeComponent() 呼び出しの後で初期化処理を追加します。
        LPsubNew()                          '2001.08.30 ADD
    End Sub

#End Region

    Private Sub LPsubNew()
        ' Runs after InitializeComponent, so the panel's controls already exist when handlers are
        ' attached below.
        Me.ITX000 = New ITXP.ClsITX000(QUATEREN.ITZ99Z)

        Dim Ltyp2 As Type   '2007/03/22 ADD
        Dim Lobj As Control
        Dim Lcmd As New Button

        '遷移ボタン処理割り当て
        For Each Lobj In ctlPanelMenu.Controls
            Ltyp2 = Lobj.GetType
            '2007/03/22 ボタンの判定を逆にする ----------------------------------- START
            If Ltyp2 Is Lcmd.GetType Then                       '2007/03/22 ADD
                ' Only direct children of the panel are visited, not controls nested inside
                ' containers.
                AddHandler Lobj.Click, AddressOf cmd_Click
            End If
        Next
    End Sub

    Protected Overrides Sub OnLoad(ByVal e As System.EventArgs)
        MyBase.OnLoad(e)

        ' The chain code also serves as the chain ID; these values are set before the
        ' configuration is read.
        QUATEREN.ITZ99Z.p_ITZ09E.p_strChainID = c_strChainCD               '2007/10/17 チェーンID追加
        QUATEREN.ITZ99Z.p_strChainCD = c_strChainCD
        QUATEREN.ITZ99Z.p_strVenderCD = c_strVenderCD
        QUATEREN.ITZ99Z.p_strChainNM = c_strChainNM
        With QUATEREN.ITZ99Z.p_ITZ09E
            'コンフィギュレーション・ファイルの読み込み
            Call .GetConfFile()
            Call .SetFrmProp(Me.Name, Me, QUATEREN.ITZ99Z.p_ITZ09E.p_dsiTeranConf.Tables(0))  'フォーム・プロパティ変更
            ' The buttons take their settings from p_dsSysConf, while the form's settings came
            ' from p_dsiTeranConf.
            Call .SetCtlProp(Me.Name, Button1, .p_dsSysConf.Tables(0))
            Call .SetCtlProp(Me.Name, Button2, .p_dsSysConf.Tables(0))
        End With

        Refresh()
    End Sub

    Protected Overrides Sub OnClosing(ByVal e As CancelEventArgs)
        MyBase.OnClosing(e)
    End Sub

    '========================================================================================
    '== 機能： 処理サブシステムへ遷移する
    '----------------------------------------------------------------------------------------
    '== 説明：引数の処理サブシステムへ遷移する
    '----------------------------------------------------------------------------------------
    Private Sub cmd_Click(ByVal sender As Object, ByVal e As EventArgs)
        ' The button's Name is the key passed on, so renaming a button changes what this call
        ' receives.
        ITX000.ShowFromITERANTM(CType(sender, Button).Name)
    End Sub

    Private Sub ctlToolBar_ButtonClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles ctlToolBar.ButtonClick
        'ボタンのインデックス番号を基準に処理を切り分ける
        Select Case ctlToolBar.Buttons.IndexOf(e.Button)
            Case 0      '終了ボタン
                Dim wAns As Integer = MsgBox("終了します。宜しいですか？", MsgBoxStyle.YesNo Or MsgBoxStyle.Question)
                If wAns = vbYes Then
                    Me.Close()
                End If
                Return
            Case 1      'ITX091画面表示

                Dim fom As New Form
                Dim frm As Form

                frm = CType(New ITXP.ClsITX091(QUATEREN.ITZ99Z), Form)

                ' Opened modally, so the menu stays blocked until this form is closed.
                frm.ShowDialog()

        End Select
    End Sub

End Class
