' Sets up the "DS" output form and orders its Where-condition combo boxes. The constructor sets
' DataID and the display keys, and loading the form calls Display. Button1 hands the export to the
' inherited OutPutProc. setWhereComboBox overrides the base version, calls it first, and then
' sorts the combos.
Imports IT2DBEngine.clsDBEngineCtl
Imports IT2ShareInfo.clsShareInfo
Imports System.Data.OleDb
Imports System.Exception

Imports IT2DBctl.IT2DBctl
Imports IT2InOutCtl
Imports IT2logger.IT2Logger
Imports IT2CommonLib.IT2CommonLibrary
Imports IT2ScreenCtl.IT2ScreenCtl

Public Class frmDsDataOutput
    Inherits frmOutputBase

    ''' <summary>
    ''' コンストラクタ
    ''' </summary>
    ''' <remarks></remarks>
    Sub New(ByRef paraInfo As IT2ShareInfo.clsShareInfo)
        MyBase.New(paraInfo)

        'この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()

        '初期化処理をこの後に追加します。

        ''2016/1/11 システム概要ファイル情報取得機能追加-------------------------------start
        'Form_KEYの設定
        Me.DISPLAY_ID = "DISP_INOUTDsDataOutput"
        Me.DISPLAY_NAME = "frmDsDataOutput"
        ''2016/1/11 システム概要ファイル情報取得機能追加------------------------------end

        'データIDの設定
        Me.DataID = "DS"

    End Sub

    ''' <summary>
    ''' Loadイベント
    ''' </summary>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Protected Overrides Sub OnLoad(ByVal e As System.EventArgs)
        'Displayをコールする
        Me.Display()
    End Sub

    ''' <summary>
    ''' Button1クリックイベント
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        ' OutPutProc comes from the base class, and its Boolean result is ignored here.
        OutPutProc(True)
    End Sub

    ''' <summary>
    ''' Where句用コンボボックスのソートを行う
    ''' </summary>
    ''' <remarks></remarks>
    Public Overrides Sub setWhereComboBox()
        'Where句より呼ばれる

        MyBase.setWhereComboBox()

        'Whereコンボボックスのソート
        cboWhere11.MySorted(SortOrder.Ascending)

        ' Rows 2 to 5 each follow one rule. TextMode 2 sorts both combos of the row ascending, and
        ' any other value sets SortOrder.None. For example, cboWhere21.TextMode = 2 sorts
        ' cboWhere21 and cboWhere22, while TextMode 1 leaves both unsorted.
        If cboWhere21.TextMode = 2 Then
            cboWhere21.MySorted(SortOrder.Ascending)
            cboWhere22.MySorted(SortOrder.Ascending)
        Else
            ' Both branches set an order on every call, so a row's sorting depends only on its
            ' current TextMode.
            cboWhere21.MySorted(SortOrder.None)
            cboWhere22.MySorted(SortOrder.None)
        End If

        If cboWhere31.TextMode = 2 Then
            cboWhere31.MySorted(SortOrder.Ascending)
            cboWhere32.MySorted(SortOrder.Ascending)
        Else
            cboWhere31.MySorted(SortOrder.None)
            cboWhere32.MySorted(SortOrder.None)
        End If

        If cboWhere41.TextMode = 2 Then
            cboWhere41.MySorted(SortOrder.Ascending)
            cboWhere42.MySorted(SortOrder.Ascending)
        Else
            cboWhere41.MySorted(SortOrder.None)
            cboWhere42.MySorted(SortOrder.None)
        End If

        ' In row 1 only cboWhere11 is sorted; cboWhere12 keeps the order the base call left.
        If cboWhere51.TextMode = 2 Then
            cboWhere51.MySorted(SortOrder.Ascending)
            cboWhere52.MySorted(SortOrder.Ascending)
        Else
            cboWhere51.MySorted(SortOrder.None)
            cboWhere52.MySorted(SortOrder.None)
        End If

    End Sub

    ' IDE はフォーム クラス内の任意の既存のイベント プロシージャの
    ' 新しいスタブを作ることに注意してください。コード エディタ
    ' は、新しいスタブを作る時に正しい引数リストを提供します。

End Class
