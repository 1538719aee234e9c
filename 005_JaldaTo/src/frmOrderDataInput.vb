Imports IT2DBEngine.clsDBEngineCtl
Imports IT2ShareInfo.clsShareInfo
Imports System.Data.OleDb
Imports System.Exception

Imports IT2DBctl.IT2DBctl
Imports IT2InOutCtl
Imports IT2logger.IT2Logger
Imports IT2CommonLib.IT2CommonLibrary
Imports IT2ScreenCtl.IT2ScreenCtl

''' <summary>
''' Input screen for ORD data; it adds no import logic of its own.
''' </summary>
Public Class frmOrderDataInput
    Inherits frmInputBase

    ''' <summary>
    ''' コンストラクタ
    ''' </summary>
    ''' <remarks></remarks>
    Sub New(ByRef paraInfo As IT2ShareInfo.clsShareInfo)
        MyBase.New(paraInfo)

        'この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()

        '初期化処理をこの後に追加します。

        ''2016/1/7 システム概要ファイル情報取得機能追加-------------------------------start
        'Form_KEYの設定
        Me.DISPLAY_ID = "DISP_INOUTOrderDataInput"
        Me.DISPLAY_NAME = "frmOrderDataInput"
        ''2016/1/7 システム概要ファイル情報取得機能追加-------------------------------end

        'データIDの設定
        Me.DataID = "ORD"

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
    ''' Buttn１クリックイベント
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        ' No InputProc override exists in this class, so the click runs the frmInputBase version,
        ' unlike the DS input form.
        InputProc()
    End Sub

    ' IDE はフォーム クラス内の任意の既存のイベント プロシージャの
    ' 新しいスタブを作ることに注意してください。コード エディタ
    ' は、新しいスタブを作る時に正しい引数リストを提供します。

End Class
