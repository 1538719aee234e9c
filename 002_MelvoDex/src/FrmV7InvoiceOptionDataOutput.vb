' Sets up the invoice option data output screen and wires its controls. The constructor stores
' this screen's display ID, display name and data ID "INVO". Loading draws the screen and applies
' screen-control properties to the group. The button starts output through OutPutProc, and the
' condition combos are sorted once the base class has set them up.
Partial Public Class FrmV7InvoiceOptionDataOutput

    Public Sub New(ByRef paraInfo As IT2ShareInfo.clsShareInfo)
        MyBase.New(paraInfo)

        ' この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()

        ' InitializeComponent() 呼び出しの後で初期化を追加します。
        DISPLAY_ID = "DISP_INOUTInvoiceOptionDataOutput"
        DISPLAY_NAME = "FrmV7InvoiceOptionDataOutput"
        DataID = "INVO"
    End Sub

    ''' <summary>
    ''' ロード
    ''' </summary>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Protected Overrides Sub OnLoad(ByVal e As System.EventArgs)
        Try
            '初期表示。
            Me.Display()
            Me.scr.setSimpleObjectProperty(Me.grp)
        Catch ex As Exception
            MsgBox("画面の作成に失敗しました" & vbCrLf & _
                   ex.Message & vbCrLf & _
                   ex.StackTrace, _
                   MsgBoxStyle.Critical, Me.Text)
            ' If building the screen fails, the form is closed after the message, so it is never
            ' left half drawn.
            Me.Dispose()
        End Try
    End Sub

#Region "IButton インターフェイス"
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
    Handles Button1.Click
        OutPutProc(True)
    End Sub

    Public Overrides Sub setWhereComboBox()
        ' Base setup runs first. Combos 11 and 12 are always sorted in mode 1. Each later pair is
        ' sorted together, in mode 1 when the pair's first combo has TextMode 2 and in mode 0
        ' otherwise.
        MyBase.setWhereComboBox()
        Me.cboWhere11.MySorted(1)
        Me.cboWhere12.MySorted(1)

        If Me.cboWhere21.TextMode = 2 Then
            Me.cboWhere21.MySorted(1)
            Me.cboWhere22.MySorted(1)
        Else
            Me.cboWhere21.MySorted(0)
            Me.cboWhere22.MySorted(0)
        End If

        If Me.cboWhere31.TextMode = 2 Then
            Me.cboWhere31.MySorted(1)
            Me.cboWhere32.MySorted(1)
        Else
            Me.cboWhere31.MySorted(0)
            Me.cboWhere32.MySorted(0)
        End If

        If Me.cboWhere41.TextMode = 2 Then
            Me.cboWhere41.MySorted(1)
            Me.cboWhere42.MySorted(1)
        Else
            Me.cboWhere41.MySorted(0)
            Me.cboWhere42.MySorted(0)
        End If

        If Me.cboWhere51.TextMode = 2 Then
            Me.cboWhere51.MySorted(1)
            Me.cboWhere52.MySorted(1)
        Else
            Me.cboWhere51.MySorted(0)
            Me.cboWhere52.MySorted(0)
        End If
    End Sub
#End Region

End Class
