''' <summary>
''' Shipment data output screen built on the shared output base form. The constructor hands the
''' share info to the base and sets the display IDs and data ID "SHI". Loading shows the screen,
''' Button1 runs OutPutProc(True), and setWhereComboBox re-sorts the condition combo boxes.
''' </summary>
Public Class FrmV7ShipmentDataOutput

    Inherits IT2InOutCtl.FrmV7OutputBase

    Sub New(ByRef paraInfo As IT2ShareInfo.clsShareInfo)
        MyBase.New(paraInfo)
        ' この呼び出しは Windows フォーム デザイナで必要です。
        InitializeComponent()
        ' InitializeComponent() 呼び出しの後で初期化を追加します。
        DISPLAY_ID = "DISP_INOUTShipmentDataOutput"
        DISPLAY_NAME = "FrmV7ShipmentDataOutput"
        DataID = "SHI"
    End Sub
    ''' <summary>
    ''' ロード時の処理です
    ''' </summary>
    ''' <remarks>
    ''' </remarks>
    Protected Overrides Sub OnLoad(ByVal e As EventArgs)
        ' Only Display is called here and MyBase.OnLoad is not, so the form's Load event is not
        ' raised.
        Call Display()
    End Sub

    ''' <summary>
    ''' 動的作成するButtonのClick処理を記述します
    ''' </summary>
    ''' <remarks>
    ''' </remarks>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Call OutPutProc(True)
    End Sub

    ''' <summary>
    ''' Where部分のタイトルをコードより読み込む際にDropDownListに対して行う事項を記述します。
    ''' </summary>
    ''' <remarks>
    ''' この関数は親クラスから自動的に呼ばれます。
    ''' </remarks>
    Public Overrides Sub setWhereComboBox()
        ' The base implementation runs first, so the sorting below applies to the combos it has
        ' set up.
        Call MyBase.setWhereComboBox()
        ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        '呼び出し側で値に変換が必要ならここで行う。
        ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''

        cboWhere11.MySorted(1)  '表示項目はソートする

        '数値項目から数値項目も条件が設定できる
        If cboWhere21.TextMode = clsMyCombo.enumTextMode.Number Then
            ' Each row's first combo sets the sort for both of its combos: MySorted(1) in Number
            ' text mode, otherwise MySorted(0).
            cboWhere21.MySorted(1)
            cboWhere22.MySorted(1)
        Else
            cboWhere21.MySorted(0)
            cboWhere22.MySorted(0)
        End If
        ' Rows 3 to 5 follow the same rule as row 2.
        If cboWhere31.TextMode = clsMyCombo.enumTextMode.Number Then
            cboWhere31.MySorted(1)
            cboWhere32.MySorted(1)
        Else
            cboWhere31.MySorted(0)
            cboWhere32.MySorted(0)
        End If
        If cboWhere41.TextMode = clsMyCombo.enumTextMode.Number Then
            cboWhere41.MySorted(1)
            cboWhere42.MySorted(1)
        Else
            cboWhere41.MySorted(0)
            cboWhere42.MySorted(0)
        End If
        If cboWhere51.TextMode = clsMyCombo.enumTextMode.Number Then
            cboWhere51.MySorted(1)
            cboWhere52.MySorted(1)
        Else
            cboWhere51.MySorted(0)
            cboWhere52.MySorted(0)
        End If

    End Sub
End Class
