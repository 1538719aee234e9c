' Invoice data output screen built on the shared output base form, which supplies the load,
' display, combo setup and output routines this class calls. The constructor taking share info
' also sets the screen's display ID, display name and data ID. Loading runs the base load and then
' Display, and the button hands the work to the base output routine.
Imports IT2CommonLib.LogWrite
Imports IT2CommonLib.MsgBox
Imports IT2CommonLib.Common

Public Class FrmInvoiceDataOutput
    Inherits IT2InOutCtl.frmOutputBase

    Sub New()
        MyBase.New()

        InitializeComponent()

    End Sub

    ''' <summary>
    ''' Only this constructor sets DISPLAY_ID, DISPLAY_NAME and DataID; the parameterless one leaves
    ''' them unset here.
    ''' </summary>
    Sub New(ByRef paraInfo As IT2ShareInfo.clsShareInfo)
        MyBase.New(paraInfo)

        InitializeComponent()

        DISPLAY_ID = "DISP_INOUTInvoiceDataOutput"
        DISPLAY_NAME = "InvoiceDataOutput"
        DataID = "INV"

    End Sub

    Protected Overrides Sub OnLoad(ByVal e As System.EventArgs)
        Try
            MyBase.OnLoad(e)
            Call Me.Display()
            scr.setSimpleObjectProperty(grp)
        Catch oExcept As Exception
            MsgBox("画面の作成に失敗しました" & vbCrLf & oExcept.Message & vbCrLf & oExcept.StackTrace, MsgBoxStyle.Exclamation, Me.Text)
            ' Closing once the load completes shuts the screen after a load failure, so a half-built screen never
            ' stays open.
            Me.BeginInvoke(New System.Windows.Forms.MethodInvoker(AddressOf Me.Close))
        End Try
    End Sub

    '出力処理
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        'メソッドの実体--請求データファイル出力を行う
        Call Me.OutPutProc(True)
    End Sub

    Public Overrides Sub setWhereComboBox()
        ' The base setup runs before the MySorted calls, so they act on combo boxes the base has
        ' already prepared; cboWhere11 and cboWhere12 get 1, and cboWhere21 and cboWhere22 get 0.
        MyBase.setWhereComboBox()

        cboWhere11.MySorted(1)
        cboWhere12.MySorted(1)
        cboWhere21.MySorted(0)
        cboWhere22.MySorted(0)
    End Sub
End Class
