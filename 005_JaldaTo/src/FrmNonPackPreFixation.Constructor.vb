' Sets up the form: one constructor keeps only the shared info, while the other also keeps a
' clsNonPack and shows its processing date name and date in two text boxes. Dispose frees the
' components container before the base form.
Imports GrapeCity.Win.MultiRow

Partial Public Class FrmNonPackPreFixation
    Inherits System.Windows.Forms.Form

    Private DISPLAY_ID As String = "DISP_FrmNonPackPreFixation"
    Private DISPLAY_NAME As String = "FrmNonPackPreFixation"
    Private c_UPDATE As String = "UPDATE"

    Public Sub New(ByRef paraInfo As IT2ShareInfo.clsShareInfo)

        'この呼み出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()

        Info = paraInfo
    End Sub

    Public Sub New(ByRef paraInfo As IT2ShareInfo.clsShareInfo, ByRef paraNonPack As clsNonPack)

        'この呼び出しは Windows フォーム デザイナで必要です。
        InitializeComponent()

        'InitializeComponent() 呼び出しの後で初期化を追加します。
        Info = paraInfo
        '前検品要否情報、品番情報の保持
        NonPack = paraNonPack
        ' paraNonPack must not be Nothing, because its fields are read here.
        txtProcDateName.Text = NonPack.sProc_Date_Name
        txtProcDate.Text = NonPack.sProc_Date
    End Sub

    'お約束 Disposeをオーバーライドして後始末処理を行う
    Protected Overrides Overloads Sub Dispose(ByVal disposing As Boolean)

        If disposing Then

            ' Skips disposal when no components container exists.
            If Not (components Is Nothing) Then components.Dispose()
        End If

        MyBase.Dispose(disposing)
    End Sub

End Class
