' Payment-data output screen built on the shared output base form: the share-info constructor tags
' it with its display ID, name and data ID, loading fills the common output area, and the button
' starts the base output run.
Imports System.Data.SqlClient

Imports IT2DBEngine.clsADOSQLServer
Imports IT2DBctl.ComboBoxMG
Imports IT2ScreenCtl.clsScreenCtl
Imports IT2InOutCtl.frmOutputBase
Public Class FrmPaymentDataOutput
    Inherits IT2InOutCtl.frmOutputBase

#Region "コンストラクタ"
    Public Sub New()
        MyBase.New()

        'この呼び出しは Windows フォーム デザイナで必要です。
        InitializeComponent()

    End Sub
    Public Sub New(ByRef paraInfo As IT2ShareInfo.clsShareInfo)
        MyBase.New(paraInfo)

        'この呼び出しは Windows フォーム デザイナで必要です。
        InitializeComponent()

        ' Set after the base constructor and InitializeComponent, so these values replace any set
        ' there; the parameterless constructor sets none of them.
        Me.DISPLAY_ID = "DISP_INOUTPaymentDataOutput"
        Me.DISPLAY_NAME = "PaymentDataOutput"
        Me.DataID = "PAY"

    End Sub
#End Region

    '画面表示処理
    Protected Overrides Sub OnLoad(ByVal e As System.EventArgs)
        Try
            ' 出力画面の共通部分のデータ表示を行う
            Call Display()
            Call scr.setSimpleObjectProperty(grp)

        Catch ex As Exception
            MsgBox("画面の作成に失敗しました" & vbCrLf & ex.Message & vbCrLf & ex.StackTrace, _
                    MsgBoxStyle.Exclamation, Me.Text)
            ' If building the screen fails, the form is disposed after the message instead of
            ' staying open.
            Me.Dispose()
        End Try
    End Sub

    'データファイル作成処理
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Me.OutPutProc(True)
    End Sub

    ''' <summary>
    ''' where:コンボボックスの生成
    ''' </summary>
    ''' <remarks></remarks>
    Public Overrides Sub setWhereComboBox()

        ' The base combo boxes are built first, and only then are these three where-boxes given
        ' MySorted(1).
        MyBase.setWhereComboBox()

        Me.cboWhere11.MySorted(1)
        Me.cboWhere12.MySorted(1)
        Me.cboWhere21.MySorted(1)

    End Sub
End Class
