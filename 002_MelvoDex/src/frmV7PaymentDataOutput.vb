''' <summary>
''' Payment data output screen built on FrmV7OutputBase. The constructor that takes the shared info
''' passes it to the base, then sets this screen's display ID, name and data ID. On load it builds
''' the screen and sets up the search group, and Button1 runs the output. setWhereComboBox lets the
''' base fill the search combo boxes, then sets the sort mode of each row's pair of boxes.
''' </summary>
Public Class FrmV7PaymentDataOutput
    Inherits IT2InOutCtl.FrmV7OutputBase

    Public Sub New()

        ' この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()

        ' InitializeComponent() 呼び出しの後で初期化を追加します。

    End Sub

    ''' <summary>
    ''' The identifiers are set only in this constructor; the parameterless constructor leaves them
    ''' unset.
    ''' </summary>
    Public Sub New(ByRef paraInfo As IT2ShareInfo.clsShareInfo)
        MyBase.New(paraInfo)

        ' この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()

        ' InitializeComponent() 呼び出しの後で初期化を追加します。
        DISPLAY_ID = "DISP_INOUTPaymentDataOutput"
        DISPLAY_NAME = "FrmV7PaymentDataOutput"
        DataID = "PAY"

    End Sub

    Protected Overrides Sub OnLoad(ByVal e As System.EventArgs)

        Try
            '---V7基本情報---
            Call Display()
            '---V7検索項目ここから----

            Call scr.setSimpleObjectProperty(grp)
            '---V7検索項目ここまで----
        Catch ex As Exception
            ' Any failure while building the screen is reported with its message and stack trace,
            ' and the form is then disposed instead of being shown.
            MsgBox("画面の作成に失敗しました" & vbCrLf & ex.Message & vbCrLf & ex.StackTrace, MsgBoxStyle.Critical, Me.Text)
            Me.Dispose()
        End Try
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Call OutPutProc(True)
    End Sub

    ''' <summary>
    ''' 検索項目のコンボボックスのテキストをセットする
    ''' </summary>
    ''' <remarks></remarks>
    Public Overrides Sub setWhereComboBox()
        ' The base runs first, so the sort settings below apply to the texts it has set.
        Call MyBase.setWhereComboBox()

        '---1段目---
        If Me.cboWhere11.TextMode = [Myclass].TEXT_MODE.NUM Then
            'コードの場合は数値順
            Me.cboWhere11.MySorted(1)
            Me.cboWhere12.MySorted(1)
        Else
            'パッチ区分などパターンはコードしかないため　If文の中に入れちゃダメ
            Me.cboWhere11.MySorted(0)
            Me.cboWhere12.MySorted(0)
        End If

        '---2段目---
        If Me.cboWhere21.TextMode = [Myclass].TEXT_MODE.NUM Then
            '医療機関CDの場合は数値順
            Me.cboWhere21.MySorted(1)
            Me.cboWhere22.MySorted(1)
        Else
            Me.cboWhere21.MySorted(0)
            Me.cboWhere22.MySorted(0)
        End If

        '---3段目---
        'コードの場合は数値順
        Me.cboWhere31.MySorted(1)
        Me.cboWhere32.MySorted(1)

        '---4段目---
        If Me.cboWhere41.TextMode = [Myclass].TEXT_MODE.NUM Then
            Me.cboWhere41.MySorted(1)
            Me.cboWhere42.MySorted(1)
        Else
            Me.cboWhere41.MySorted(0)
            Me.cboWhere42.MySorted(0)
        End If



        ' This runs after the row 3 and 4 blocks so it overrides them: with CHAIN_MODE 22001, row
        ' 4 gets MySorted(1) and row 3 gets MySorted(0).
        If info.CHAIN_MODE = 22001 Then
            Call Me.cboWhere41.MySorted(1)
            Call Me.cboWhere42.MySorted(1)

            Call Me.cboWhere31.MySorted(0)
            Call Me.cboWhere32.MySorted(0)
        End If

        '---5段目---
        If Me.cboWhere51.TextMode = [Myclass].TEXT_MODE.NUM Then
            Me.cboWhere51.MySorted(1)
            Me.cboWhere52.MySorted(1)
        Else
            Me.cboWhere51.MySorted(0)
            Me.cboWhere52.MySorted(0)
        End If


    End Sub
End Class
