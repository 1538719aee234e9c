Partial Class FrmTradeGoodsCorrect
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' 発生フォーム情報
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub New()

        'この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()

        '初期処理 "InitializeComponent()" の後で追加
    End Sub

    ''' <summary>
    ''' 発生フォーム情報
    ''' </summary>
    ''' <param name="paraInfo">共通情報</param>
    ''' <remarks></remarks>
    Public Sub New(ByRef paraInfo As IT2ShareInfo.clsShareInfo)

        'この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()

        '初期処理 "InitializeComponent()" の後で追加
        '共通情報
        Info = paraInfo
    End Sub

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' disposing is False when this runs from the finalizer, and then managed components must
        ' not be touched. components stays Nothing when the form holds no designer component that
        ' needs it, so it is checked first.
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        ' The base call runs in both cases so the window handle and child controls are released
        ' even when components is Nothing.
        MyBase.Dispose(disposing)
    End Sub

    ''' <summary>
    ''' These are instance fields, not constants, so each form holds its own copy and they can be
    ''' changed at run time.
    ''' </summary>
    Private DISPLAY_ID As String = "DISP_FrmTradeGoodsCorrect"
    Private DISPLAY_NAME As String = "TradeGoodsCorrect"

    ''' <summary>
    ''' クラス[データ使用宣言]
    ''' </summary>
    ''' <remarks></remarks>
    Private cllPfix As New Collection

    ''' <summary>
    ''' Declared as Integer starting at 0, so code reading it compares numbers rather than True and
    ''' False.
    ''' </summary>
    Private blnDataFixation As Integer = 0

    Private ErrFlg As Boolean = False

    ''' <summary>
    ''' Protected rather than Friend, so a form derived from this one can reach this button.
    ''' WithEvents ties its Handles-clause handlers to whatever instance the field holds.
    ''' </summary>
    Protected WithEvents tbbCommit As System.Windows.Forms.ToolBarButton
End Class
