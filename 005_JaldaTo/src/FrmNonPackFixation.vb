Imports IT2ShareInfo
Imports IT2CommonLib
Imports IT2DBEngine
Imports IT2logger
Imports IT2ScreenCtl
Imports IT2InOutCtl
Imports IT2DBctl
Imports CyveVex
Imports IT2History

Partial Public Class FrmNonPackFixation
    Inherits System.Windows.Forms.Form

#Region "フィールド"

    ''' <summary>
    ''' 本画面の表示ID定数
    ''' </summary>
    ''' <remarks></remarks>
    Private DISPLAY_ID As String = "DISP_FrmNonPackFixation"

    ''' <summary>
    ''' 本画面の表示名定数
    ''' </summary>
    ''' <remarks></remarks>
    Private DISPLAY_NAME As String = "FrmNonPackFixation"

    ''' <summary>
    ''' IT2ShareInfoオブジェクト
    ''' </summary>
    Private Info As clsShareInfo

    ''' <summary>
    ''' IT2ScreenCtlオブジェクト
    ''' </summary>
    Private scr As clsScreenCtl

    ''' <summary>
    ''' clsNonPackオブジェクト
    ''' </summary>
    Private NonPack As clsNonPack

    ''' <summary>
    ''' ラジオボタンPotion
    ''' </summary>
    Private rbPosition As Integer

    ''' <summary>
    ''' 一覧の行番号
    ''' </summary>
    ''' <remarks></remarks>
    Private ListRowNo As Integer = -1

    ''' <summary>
    ''' 画面一覧に作成DataRow（配列）
    ''' </summary>
    ''' <remarks></remarks>
    Private ListDataRowAry As DataRow()

    ''' <summary>
    ''' 対象管理のテーブル
    ''' </summary>
    ''' <remarks></remarks>
    Private dtFixList As New DataTable

    ''' <summary>
    ''' 対象管理のデータセット
    ''' </summary>
    ''' <remarks></remarks>
    Private ListDataSet As DataSet

    ''' <summary>
    ''' 納品先マスタのデータセット
    ''' </summary>
    ''' <remarks></remarks>
    Private DelPlanDataSet As DataSet

    ''' <summary>
    ''' コントロールの一覧
    ''' </summary>
    ''' <remarks></remarks>
    Private ctlList As Collection

    ''' <summary>
    ''' 削除フラグ
    ''' </summary>
    ''' <remarks></remarks>
    Private blnDelFlg As Boolean = False

    Private c_UPDATE As String = "UPDATE"
    Private c_DELETE As String = "DELETE"
    Private c_NEW As String = "NEW"

#End Region

#Region " Windows フォーム デザイナで生成されたコード "

#Region "コンストラクタ"
    ''' <summary>
    ''' The caller's share info and NonPack objects are stored only after InitializeComponent, so
    ''' nothing that runs during control setup can use Info or NonPack yet.
    ''' </summary>
    Public Sub New(ByRef paraInfo As clsShareInfo, ByRef paraNonpack As clsNonPack)
        MyBase.New()

        'この呼び出しは Windows フォーム デザイナで必要です。
        InitializeComponent()

        'InitializeComponent() 呼び出しの後で初期化を追加します。
        Info = paraInfo
        NonPack = paraNonpack
    End Sub

    ''' <summary>
    ''' This constructor leaves Info and NonPack as Nothing, so any code that reaches them on a form
    ''' built this way must allow for Nothing.
    ''' </summary>
    Public Sub New()
        MyBase.New()

        'この呼び出しは Windows フォーム デザイナで必要です。
        InitializeComponent()

    End Sub
#End Region

    'フォームは、コンポーネント一覧をクリーンアップするために dispose をオーバーライドします。
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Disposing is True only for an explicit Dispose call, not during finalization, so the
        ' designer components are released only on that path.
        If disposing Then
            ' The designer creates components only when the form holds a component that needs it,
            ' so it can be Nothing here.
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        ' The base call always runs, whatever the value of disposing, so the form's own resources
        ' are released on both paths.
        MyBase.Dispose(disposing)
    End Sub

    'Windows フォーム デザイナで必要です。
    Private components As System.ComponentModel.IContainer

    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents toolbtnExit As System.Windows.Forms.ToolBarButton
#End Region

End Class
