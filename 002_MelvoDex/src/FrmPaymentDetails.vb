' Shows payment detail rows filtered by payer, ship location, an arrival date range and a server
' processing date. The caller sets strRcvDate before the form loads. OnLoad copies it into a
' hidden text box and then runs the base initialization. GetDetailData builds one condition hash
' from the text boxes and loads the grid group's data into detailDataSet. It keeps both the hash
' and the rows for grid printing.
Option Strict Off
Option Explicit On

Imports System.Data.SqlClient
Imports System.Windows.Forms
Imports System.Math
Imports System.Drawing.Printing

Imports Microsoft.VisualBasic
Imports System.Runtime.InteropServices
Imports IT2CommonLib
Imports IT2ShareInfo
Imports IT2ScreenCtl

Public Class FrmPaymentDetails
    ''' <summary>
    ''' Must be assigned before the form loads, because OnLoad copies it into txtDmyRecvDate, which
    ''' GetDetailData then adds as a filter condition.
    ''' </summary>
    Public strRcvDate As String

#Region " Windows フォーム デザイナ生成コード "

    Public Sub New()
        MyBase.New()
        ' この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()
    End Sub

    Public Sub New(ByRef info As IT2ShareInfo.clsShareInfo, ByVal strPayerCd As String, _
                        ByVal strShiploc As String, ByVal strStart As String, ByVal strEnd As String)
        MyBase.New(info, strPayerCd, strShiploc, strStart, strEnd)
        ' この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()

        ' 画面識別名、名称の設定
        ' 注意：ファンクションキーの表示、非表示設定が自動で行われます
        SetFunctionKeys(DISP_FUNC, DISP_COPY, DISP_REF, DISP_EDIT, DISP_DEL)
        DISPLAY_ID = "DISP_FrmPaymentDetails"
        DISPLAY_NAME = "FrmPaymentDetails"
    End Sub

#End Region

#Region " 画面初期化処理 "
    ''' <summary>
    ''' 初期化処理
    ''' </summary>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Protected Overrides Sub OnLoad(ByVal e As EventArgs)
        Try
            ' Filled before MakeInitDisplay, so the date is in place before base initialization
            ' runs.
            txtDmyRecvDate.Text = strRcvDate

            ' 継承元クラスの初期化処理を実行
            MakeInitDisplay()

        Catch ex As Exception
            ' Errors are shown in a message box and not rethrown.
            MsgBox("画面の作成に失敗しました" & vbCrLf & ex.Message & vbCrLf & ex.StackTrace, MsgBoxStyle.Exclamation, Me.Text)
        End Try
    End Sub
#End Region

#Region " 明細データ取得 "
    ''' <summary>
    ''' 明細データを取得する
    ''' </summary>
    ''' <remarks></remarks>
    Public Overrides Sub GetDetailData()
        Try
            ' ----------------------------------------------------
            ' 表示条件（共通で使用するワーク）
            ' ----------------------------------------------------
            Dim objWHash As New IT2EXHashTable

            ' 支払先
            scr.setDBWhereHashWithTextBox(txtPayerCd, objWHash, "")
            ' 配送先
            scr.setDBWhereHashWithTextBox(txtShipLoc, objWHash, "")
            ' 着日
            scr.setDBWhereHashWithTextBoxFromTo(txtStart, txtEnd, objWHash)

            'サーバー処理日付
            scr.setDBWhereHashWithTextBox(txtDmyRecvDate, objWHash, "")

            ' ----------------------------------------------------
            ' 明細データを取得を行う
            ' ----------------------------------------------------
            scr.setGroupDBData(grpDetail.Name, objWHash)
            scr.getGroupDBDataSet(detailDataSet, grpDetail.Name)
            'グリッド印刷用
            detailWHash = objWHash
            detailDataRowAry = detailDataSet.Tables(0).Select()

        Catch ex As Exception
            ' Wraps any failure with a fixed prefix and the original message for the caller to
            ' report.
            Throw New Exception("明細データ取得失敗" & vbCrLf & ex.Message)
        End Try
    End Sub

#End Region

End Class
