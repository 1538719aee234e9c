' Edits and applies one packing-number setting per chain and user. The setting is either a running
' number with a minimum, a maximum and a display format, or a single fixed value. As a form,
' OnLoad reads the setting into the inputs, and edits mark the screen as changed. F4 or the first
' toolbar button runs LP_DataCheck and then PreserveAutoNumber, which writes the row and reloads
' it. Without showing the form, callers use GetAutoNumSetting or GetNextTradeNumber, which load
' every setting row once into an in-memory table and advance the user's counter there.
' CommitAutoNumber then writes each row's current number back in one transaction.
#Region "インポート"
Imports IT2DBEngine
Imports IT2ShareInfo
Imports IT2ScreenCtl
Imports IT2CommonLib
Imports System.IO
#End Region

''' <summary>
''' scr is created in OnLoad, or lazily by the public numbering methods, and cleared in OnClosed;
''' CommitAutoNumber treats a Nothing scr as nothing to write. MODE_FLG holds "NEW" or "UPDATE" and
''' picks INSERT or UPDATE on save. Edit_Flag drives the close prompt. DBDTAutoNum is the in-memory
''' row set with an added WORK_CNT column. strFormat is shared by the preview boxes and
''' GetNextTradeNumber. The ex_ constants are keys resolved through scr.getExtraValue into column
''' names, not column names used directly.
''' </summary>
Public Class FrmV7PackAutoNumberingMaster
    Inherits Form

#Region "マスタ名、テーブルID等定数宣言"

    ''' <summary>
    ''' 画面id
    ''' </summary>
    ''' <remarks></remarks>
    Private Const DISPLAY_ID As String = "DISP_FrmV7PackAutoNumber"
    ''' <summary>
    ''' XMLtable_id
    ''' </summary>
    ''' <remarks></remarks>
    Private Const XMLID As String = "GN_AutoNumber"

#End Region

#Region "項目ID定数宣言"

    ''' <summary>
    ''' 項目名 チェーン
    ''' </summary>
    ''' <remarks></remarks>
    Private Const ex_CHAIN_CD As String = "CHAIN_CD"
    ''' <summary>
    ''' 項目名 ユーザー
    ''' </summary>
    ''' <remarks></remarks>
    Private Const ex_USER_CD As String = "USER_CD"
    ''' <summary>
    ''' 項目名 採番番号
    ''' </summary>
    ''' <remarks></remarks>
    Private Const ex_AUTO_NUM As String = "AUTO_NUM"
    ''' <summary>
    ''' 項目名 最小値
    ''' </summary>
    ''' <remarks></remarks>
    Private Const ex_MIN_NUM As String = "MIN_NUM"
    ''' <summary>
    ''' 項目名 最大値
    ''' </summary>
    ''' <remarks></remarks>
    Private Const ex_MAX_NUM As String = "MAX_NUM"
    ''' <summary>
    ''' 項目名 フォーマット
    ''' </summary>
    ''' <remarks></remarks>
    Private Const ex_NUM_FORMAT As String = "NUM_FORMAT"
    ''' <summary>
    ''' 項目名 固定値フラグ
    ''' </summary>
    ''' <remarks></remarks>
    Private Const ex_FIX_FLAG As String = "FIX_FLAG"
    ''' <summary>
    ''' 項目名 固定値
    ''' </summary>
    ''' <remarks></remarks>
    Private Const ex_FIX_VALUE As String = "FIX_VALUE"
    ''' <summary>
    ''' 項目名 更新日時
    ''' </summary>
    ''' <remarks></remarks>
    Private Const ex_UP_DATE As String = "UP_DATE"

#End Region

#Region "クエリーID定数宣言"
    ''' <summary>
    ''' 比較項目 採番時一時オリジナル残数管理マスタのカウント用列名
    ''' </summary>
    ''' <remarks></remarks>
    Private Const c_WORK_CNT As String = "WORK_CNT"
    ''' <summary>
    ''' クエリーID 採番時一時オリジナル残数管理マスタの自動採番カウントを反映するための更新
    ''' </summary>
    ''' <remarks></remarks>
    Private Const c_UPDATE As String = "AUTONUM_UPDATE"
#End Region

#Region "メンバ定数宣言"

    ''' <summary>
    ''' 共有情報格納クラス
    ''' </summary>
    ''' <remarks></remarks>
    Private Info As clsShareInfo
    ''' <summary>
    ''' 画面コントロールクラス
    ''' </summary>
    ''' <remarks></remarks>
    Private scr As clsScreenCtl
    ''' <summary>
    ''' 汎用ユーティリティクラス
    ''' </summary>
    ''' <remarks></remarks>
    Private gnrl As clsGeneralXml
    ''' <summary>
    ''' 最小値
    ''' </summary>
    ''' <remarks></remarks>
    Private lngMin As Long
    ''' <summary>
    ''' 最大値
    ''' </summary>
    ''' <remarks></remarks>
    Private lngMax As Long
    ''' <summary>
    ''' 次回採番番号
    ''' </summary>
    ''' <remarks></remarks>
    Private lngNextNum As Long
    ''' <summary>
    ''' フォーマット
    ''' </summary>
    ''' <remarks></remarks>
    Private strFormat As String
    ''' <summary>
    ''' 更新モードフラグ
    ''' </summary>
    ''' <remarks></remarks>
    Private MODE_FLG As String
    ''' <summary>
    ''' 編集フラグ
    ''' </summary>
    ''' <remarks></remarks>
    Private Edit_Flag As Boolean = False
    ''' <summary>
    ''' 画面名
    ''' </summary>
    ''' <remarks></remarks>
    Private DISPLAY_NAME As String = "FrmV7PackAutoNumber"
    ''' <summary>
    ''' 採番時一時オリジナル残数管理マスタ
    ''' </summary>
    ''' <remarks></remarks>
    Private DBDTAutoNum As New DataTable
#End Region

#Region " コンストラクタ "

    ''' <summary>
    ''' コンストラクタ
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub New()
        ' Leaves Info unset; OnLoad and every public numbering method dereference Info, so the
        ' form must be built with the other constructor before it is shown or used.
        MyBase.New()

        'この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()

    End Sub

    ''' <summary>
    ''' コンストラクタ
    ''' </summary>
    ''' <param name="prmInfo">個社設定情報</param>
    ''' <remarks></remarks>
    Public Sub New(ByRef prmInfo As clsShareInfo)
        MyBase.New()

        'この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()

        ' Info supplies the database controller, chain code, user code, XML directory and history
        ' logging used by every method below.
        Info = prmInfo

    End Sub

#End Region

#Region "イベント"
    ''' <summary>
    ''' OnLoadイベント
    ''' </summary>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Protected Overrides Sub OnLoad(ByVal e As System.EventArgs)

        Try

            ' Any failure from here on is caught below, logged with code 9, and the form is
            ' disposed, so the caller gets a closed form when setup fails.
            MyBase.OnLoad(e)

            'ScreenCtl作成
            scr = New clsScreenCtl(Info.DBECTL, Info.CHAIN_CODE, Info.USER_CODE)

            'XML読込/タイトル・項目属性設定
            scr.initScreen(Path.Combine(Info.DIR_CHAIN_XML, DISPLAY_ID & ".xml"))

            '画面タイトル設定
            Me.Text = scr.getMyTitle

            ' The title read from the screen XML replaces the default DISPLAY_NAME, so the load
            ' history entries use the configured title.
            DISPLAY_NAME = Me.Text

            '項目属性設定
            scr.setSimpleObjectProperty(lblCommnt)
            ' Each label and input listed here takes its attributes from the loaded screen
            ' definition; controls not passed here are not touched by this step.
            scr.setSimpleObjectProperty(lblMin)
            scr.setSimpleObjectProperty(lblMax)
            scr.setSimpleObjectProperty(lblNextNum)
            scr.setSimpleObjectProperty(lblFormat)
            scr.setSimpleObjectProperty(lblFixValue)

            scr.setSimpleObjectProperty(txtMin)
            scr.setSimpleObjectProperty(txtMax)
            scr.setSimpleObjectProperty(txtNextNum)
            scr.setSimpleObjectProperty(txtFormat)
            scr.setSimpleObjectProperty(txtMin_Sub)
            scr.setSimpleObjectProperty(txtMax_Sub)
            scr.setSimpleObjectProperty(txtNextNum_Sub)
            scr.setSimpleObjectProperty(chkFixValue)
            scr.setSimpleObjectProperty(txtFixValue)

            '自動採番情報取得
            GetAutoNumber()

            ' Reset after GetAutoNumber because binding values into the text boxes raises
            ' TextChanged, which sets Edit_Flag to True even though the user has edited nothing.
            Edit_Flag = False

            Info.setProcHistory(DISPLAY_NAME, "画面開始", 0)

        Catch ex As Exception

            MsgBox("画面の作成に失敗しました" & vbCrLf & ex.Message & vbCrLf & ex.StackTrace, MsgBoxStyle.Critical, Me.Text)
            Info.setProcHistory(DISPLAY_NAME, "画面作成エラー", 9)
            Dispose()

        End Try

    End Sub

    ''' <summary>
    ''' OnClosingイベント
    ''' </summary>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Protected Overrides Sub OnClosing(ByVal e As System.ComponentModel.CancelEventArgs)

        Try

            ' Only a screen marked as edited prompts; answering No sets Cancel, which keeps the
            ' form open and skips the history entry.
            If Edit_Flag Then

                If MsgBox("編集中です。編集中の情報を破棄してもよろしいですか？", MsgBoxStyle.YesNo Or MsgBoxStyle.Question, Me.Text) = MsgBoxResult.No Then

                    e.Cancel = True
                    Exit Sub

                End If

            End If

            Info.setProcHistory("梱包番号自動採番マスタ", "画面終了", 0)

        Catch ex As Exception

            MsgBox("終了処理にて予期せぬエラーが発生しました。" & vbCrLf & ex.Message & vbCrLf & ex.StackTrace, MsgBoxStyle.Critical, Me.Text)

        End Try

    End Sub

    ''' <summary>
    '''  OnClosedイベント 
    ''' </summary>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Protected Overrides Sub OnClosed(ByVal e As System.EventArgs)

        Try

            ' Clearing scr affects more than cleanup: CommitAutoNumber returns True without
            ' writing when scr is Nothing, and the public numbering methods rebuild scr and reload
            ' the table on their next call.
            scr = Nothing


        Catch ex As Exception
            MsgBox("終了処理にて予期せぬエラーが発生しました。" & vbCrLf & ex.Message & vbCrLf & ex.StackTrace, MsgBoxStyle.Critical, Me.Text)

        End Try

    End Sub

    ''' <summary>
    ''' ToolBarイベント
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Protected Sub ctlToolBar_ButtonClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) _
        Handles ctlToolBar.ButtonClick, _
                ctlToolBar_Exit.ButtonClick

        Try

            ' The sender's control name picks the toolbar. The exit toolbar always closes through
            ' the F12 path. On the main toolbar only the button at index 0 acts, running the F4
            ' save; a click on the second button gives intNo 1 and is ignored.
            Select Case DirectCast(sender, Control).Name

                Case "ctlToolBar_Exit"

                    Call KEY_F12_Press()

                Case "ctlToolBar"

                    Dim intNo As Integer = ctlToolBar.Buttons.IndexOf(e.Button)

                    If intNo = 0 Then
                        'F4キー
                        Call KEY_F4_Press()

                    End If

            End Select


        Catch ex As Exception

            MsgBox("画面処理にて予期せぬエラーが発生しました。" & vbCrLf & ex.Message & vbCrLf & ex.StackTrace, MsgBoxStyle.Critical, Me.Text)

        End Try

    End Sub

    ''' <summary>
    ''' テキストボックフォーカスアウトイベント
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub txt_Leave(ByVal sender As Object, _
                                 ByVal e As System.EventArgs) _
                                 Handles txtMin.Leave, txtMax.Leave, txtNextNum.Leave, txtFormat.Leave, ctlToolBar.Click

        Try

            ' Rebuilds the three preview boxes from the trimmed format when any value box loses
            ' focus or the toolbar is clicked, using the VB Format function.
            strFormat = txtFormat.Text.Trim()

            txtMin_Sub.Text = Format(txtMin.ValueText, strFormat)
            txtMax_Sub.Text = Format(txtMax.ValueText, strFormat)
            txtNextNum_Sub.Text = Format(txtNextNum.ValueText, strFormat)

        Catch ex As Exception
            MsgBox("画面処理にて予期せぬエラーが発生しました。" & vbCrLf & ex.Message & vbCrLf & ex.StackTrace, MsgBoxStyle.Critical, Me.Text)

        End Try

    End Sub

    ''' <summary>
    ''' テキストボックス変更イベント
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub txt_Change(ByVal sender As Object, _
                                 ByVal e As System.EventArgs) _
                                 Handles txtMin.TextChanged, txtMax.TextChanged, txtNextNum.TextChanged, txtFormat.TextChanged

        Try

            ' Only a format change re-renders the previews here; the min, max and next previews
            ' otherwise refresh on Leave. Every change through this handler marks the screen as
            ' edited, including programmatic changes made while loading.
            If DirectCast(sender, TextBox).Name = txtFormat.Name Then

                strFormat = txtFormat.Text.Trim()

                txtMin_Sub.Text = Format(txtMin.ValueText, strFormat)
                txtMax_Sub.Text = Format(txtMax.ValueText, strFormat)
                txtNextNum_Sub.Text = Format(txtNextNum.ValueText, strFormat)

            End If

            Edit_Flag = True

        Catch ex As Exception
            MsgBox("画面処理にて予期せぬエラーが発生しました。" & vbCrLf & ex.Message & vbCrLf & ex.StackTrace, MsgBoxStyle.Critical, Me.Text)

        End Try

    End Sub

    ''' <summary>
    ''' テキストボックス変更イベント
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub fixtxt_Change(ByVal sender As Object, _
                              ByVal e As System.EventArgs) _
                              Handles txtFixValue.TextChanged

        Try

            Edit_Flag = True

        Catch ex As Exception
            MsgBox("画面処理にて予期せぬエラーが発生しました。" & vbCrLf & ex.Message & vbCrLf & ex.StackTrace, MsgBoxStyle.Critical, Me.Text)

        End Try

    End Sub

    ''' <summary>
    ''' チェックボックス変更イベント
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub chkFixValue_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkFixValue.CheckedChanged

        Try
            ' Toggling the check box swaps which panel is enabled, then marks the screen as
            ' edited.
            Call objectControl()

            Edit_Flag = True

        Catch ex As Exception
            MsgBox("画面処理にて予期せぬエラーが発生しました。" & vbCrLf & ex.Message & vbCrLf & ex.StackTrace, MsgBoxStyle.Critical, Me.Text)

        End Try

    End Sub

#End Region

#Region "自動採番設定取得関数"

    ''' <summary>
    ''' 自動採番情報取得
    ''' </summary>
    ''' <returns>取得に成功した場合にTrueを返す</returns>
    ''' <remarks></remarks>
    Private Function GetAutoNumber() As Boolean

        ' Queries the GRP1 group and fills the screen. A negative result from setSingleDBData
        ' returns False without touching the controls. A count of 0 gives NEW mode with blank
        ' inputs; otherwise row 0 is shown in UPDATE mode. Errors are rethrown wrapped with the
        ' method name.
        Try

            Dim MyDataRow As DataRow = Nothing

            Dim strFixFlgName As String = scr.getExtraValue(ex_FIX_FLAG)

            If scr.setSingleDBData("GRP1") < 0 Then

                Return False

            End If

            If scr.getSingleDBDataCount("GRP1") = 0 Then

                MODE_FLG = "NEW"

            Else

                MODE_FLG = "UPDATE"

                scr.getSingleDBDataRow(MyDataRow, "GRP1", 0)

                ' The flag decides which side is filled. A value of 0, which includes DBNull or
                ' unparsable text because GetIntegerItem turns those into 0, binds min, max, next
                ' and format. Any other value binds only the fixed value and ticks the check box.
                If GetIntegerItem(MyDataRow(strFixFlgName)) = 0 Then

                    scr.setSingleObjectDataBind(txtMin.Name, txtMin, MyDataRow)
                    scr.setSingleObjectDataBind(txtMax.Name, txtMax, MyDataRow)
                    scr.setSingleObjectDataBind(txtNextNum.Name, txtNextNum, MyDataRow)
                    scr.setSingleObjectDataBind(txtFormat.Name, txtFormat, MyDataRow)

                    strFormat = txtFormat.Text.Trim()

                    ' A stored next number past the maximum is pulled back to the minimum for
                    ' display. With min 1, max 999 and next 1000, next shows as 1. Long.Parse
                    ' throws on blank or non-numeric text, which surfaces as the wrapped
                    ' exception.
                    If Long.Parse(txtNextNum.Text) > Long.Parse(txtMax.Text) Then
                        txtNextNum.Text = txtMin.Text
                    End If

                    If Long.Parse(txtNextNum.Text) > Long.Parse(txtMax.Text) Then
                        txtNextNum.Text = txtMin.Text
                    End If

                    txtMin_Sub.Text = Format(txtMin.ValueText, strFormat)
                    txtMax_Sub.Text = Format(txtMax.ValueText, strFormat)
                    txtNextNum_Sub.Text = Format(txtNextNum.ValueText, strFormat)

                    ' When this changes the check box state, CheckedChanged fires, which calls
                    ' objectControl and sets Edit_Flag; callers reset Edit_Flag afterwards.
                    chkFixValue.Checked = False

                Else

                    scr.setSingleObjectDataBind(txtFixValue.Name, txtFixValue, MyDataRow)

                    chkFixValue.Checked = True

                End If

            End If

            ' Runs in NEW mode too, so the panels always match the check box state.
            objectControl()

            Return True

        Catch ex As Exception

            Throw New Exception("自動採番マスタの読込処理にて予期せぬエラーが発生しました[GetAutoNumber]" & vbCrLf & ex.Message)

        End Try

    End Function

    ''' <summary>
    ''' 固定値利用有無による入力欄の制御
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub objectControl()

        Try
            ' Exactly one panel is enabled: the fixed-value panel when checked, the range panel
            ' otherwise. LP_DataCheck validates the same panel.
            If chkFixValue.Checked Then
                pnlAutoNum.Enabled = False
                pnlFixValue.Enabled = True
            Else
                pnlAutoNum.Enabled = True
                pnlFixValue.Enabled = False
            End If

        Catch ex As Exception

            Throw New Exception("オブジェクトコントロール処理にて予期せぬエラーが発生しました[objectControl]" & vbCrLf & ex.Message)

        End Try

    End Sub

#End Region

#Region "入力データチェック関数"

    ''' <summary>
    ''' 入力データチェック処理
    ''' </summary>
    ''' <returns>入力内容が正しい場合にTrueを返す</returns>
    ''' <remarks></remarks>
    Public Function LP_DataCheck() As Boolean

        Try
            Dim ErrorMessageData As New ArrayList

            ' Required-field checks cover only the enabled panel's controls, so blanks in the
            ' disabled panel pass. Only the first message is shown.
            If chkFixValue.Checked = True Then
                ErrorMessageData = scr.checkInputMustBe(pnlFixValue.Controls)
            Else
                ErrorMessageData = scr.checkInputMustBe(pnlAutoNum.Controls)
            End If

            If ErrorMessageData.Count > 0 Then

                Call MsgBox(ErrorMessageData.Item(0), MsgBoxStyle.Exclamation, Me.Text)

                Return False

            End If


            ' Range checks apply only to the running number. They reject next below min, max below
            ' min, and next above max. Equal values pass every test, so min 5, max 5, next 5 is
            ' accepted.
            If chkFixValue.Checked = False Then
                If txtNextNum.ValueText < txtMin.ValueText Then

                    MsgBox("次回採番番号 >= 最小値で設定して下さい", MsgBoxStyle.Exclamation, Me.Text)
                    Return False

                End If
                If txtMax.ValueText < txtMin.ValueText Then

                    MsgBox("最小値 < 最大値で設定して下さい", MsgBoxStyle.Exclamation, Me.Text)
                    Return False

                End If
                If txtNextNum.ValueText > txtMax.ValueText Then

                    MsgBox("次回採番番号 <= 最大値で設定して下さい", MsgBoxStyle.Exclamation, Me.Text)
                    Return False

                End If
            End If

            Return True

        Catch ex As Exception

            Throw New Exception("入力チェック処理にて予期せぬエラーが発生しました[LP_DataCheck]" & vbCrLf & ex.Message)

        End Try

    End Function

#End Region

#Region "自動採番保存処理"

    ''' <summary>
    ''' 自動採番保存処理
    ''' </summary>
    ''' <returns>保存に成功した場合にTrueを返す</returns>
    ''' <remarks></remarks>
    Private Function PreserveAutoNumber() As Boolean

        Try

            Dim strSQL As String = String.Empty
            Dim MyEngine As clsBaseEngine
            Dim Ret As Integer = 0

            ' MODE_FLG picks an INSERT for a new setting or an UPDATE keyed by chain and user
            ' code. The check box picks which side is written; the other side's columns are set to
            ' NULL, with the fix flag as 1 or 0.
            If MODE_FLG = "NEW" Then

                If chkFixValue.Checked = True Then
                    strSQL = String.Empty

                    ' VALUES is positional, so the entries must follow the table's column order:
                    ' chain, user, four numbering columns, flag, fixed value, six NULLs, then two
                    ' timestamps.
                    strSQL &= "INSERT INTO PACKING_AUTONUM_MASTER VALUES(" & vbCrLf
                    ' Single quotes in text values are doubled so they stay inside the SQL
                    ' literal.
                    strSQL &= "'" & Info.CHAIN_CODE.Replace("'", "''") & "'," & vbCrLf
                    strSQL &= "'" & Info.USER_CODE.Replace("'", "''") & "'," & vbCrLf
                    strSQL &= "NULL," & vbCrLf
                    strSQL &= "NULL," & vbCrLf
                    strSQL &= "NULL," & vbCrLf
                    strSQL &= "NULL," & vbCrLf
                    strSQL &= "1," & vbCrLf
                    strSQL &= "'" & txtFixValue.Text.Trim().Replace("'", "''") & "'," & vbCrLf
                    strSQL &= "NULL," & vbCrLf
                    strSQL &= "NULL," & vbCrLf
                    strSQL &= "NULL," & vbCrLf
                    strSQL &= "NULL," & vbCrLf
                    strSQL &= "NULL," & vbCrLf
                    strSQL &= "NULL," & vbCrLf
                    ' Now is concatenated through its default string conversion, so the stored
                    ' text follows the current culture's date format.
                    strSQL &= "'" & Now & "','" & Now & "')"
                Else

                    strSQL = String.Empty

                    strSQL &= "INSERT INTO PACKING_AUTONUM_MASTER VALUES(" & vbCrLf
                    strSQL &= "'" & Info.CHAIN_CODE.Replace("'", "''") & "'," & vbCrLf
                    strSQL &= "'" & Info.USER_CODE.Replace("'", "''") & "'," & vbCrLf
                    ' Min, max and next go in as bare numbers from the text boxes; KEY_F4_Press
                    ' always runs LP_DataCheck before calling this method.
                    strSQL &= txtNextNum.Text & "," & vbCrLf
                    strSQL &= txtMin.Text & "," & vbCrLf
                    strSQL &= txtMax.Text & "," & vbCrLf
                    strSQL &= "'" & txtFormat.Text.Trim().Replace("'", "''") & "'," & vbCrLf
                    strSQL &= "0," & vbCrLf
                    strSQL &= "NULL," & vbCrLf
                    strSQL &= "NULL," & vbCrLf
                    strSQL &= "NULL," & vbCrLf
                    strSQL &= "NULL," & vbCrLf
                    strSQL &= "NULL," & vbCrLf
                    strSQL &= "NULL," & vbCrLf
                    strSQL &= "NULL," & vbCrLf
                    strSQL &= "'" & Now & "','" & Now & "')"
                End If


            Else

                If chkFixValue.Checked = True Then
                    strSQL = String.Empty

                    strSQL &= "UPDATE PACKING_AUTONUM_MASTER SET "
                    strSQL &= "PAM_NXT_TRADENUM = NULL,"
                    strSQL &= "PAM_MIN_NUM = NULL,"
                    strSQL &= "PAM_MAX_NUM = NULL,"
                    strSQL &= "PAM_FORMAT = NULL,"
                    strSQL &= "PAM_FIX_FLAG = 1,"
                    strSQL &= "PAM_FIX_VALUE = '" & txtFixValue.Text.Trim().Replace("'", "''") & "',"
                    strSQL &= "PAM_UP_DATE = '" & Now() & "' "
                    strSQL &= "WHERE PAM_CHAIN_CD = '" & Info.CHAIN_CODE.Replace("'", "''") & "'"
                    strSQL &= "AND PAM_USER_CD = '" & Info.USER_CODE.Replace("'", "''") & "'"
                Else

                    strSQL = String.Empty

                    strSQL &= "UPDATE PACKING_AUTONUM_MASTER SET "
                    strSQL &= "PAM_NXT_TRADENUM = " & txtNextNum.Text & ","
                    strSQL &= "PAM_MIN_NUM = " & txtMin.Text & ","
                    strSQL &= "PAM_MAX_NUM = " & txtMax.Text & ","
                    strSQL &= "PAM_FORMAT = '" & txtFormat.Text.Trim().Replace("'", "''") & "',"
                    strSQL &= "PAM_FIX_FLAG = 0,"
                    strSQL &= "PAM_FIX_VALUE = NULL,"
                    strSQL &= "PAM_UP_DATE = '" & Now() & "' "
                    strSQL &= "WHERE PAM_CHAIN_CD = '" & Info.CHAIN_CODE.Replace("'", "''") & "'"
                    strSQL &= "AND PAM_USER_CD = '" & Info.USER_CODE.Replace("'", "''") & "'"
                End If

            End If

            ' The engine named PACKAUTONUM is started when it exists but is not running;
            ' executeSQL is then called on it.
            MyEngine = Info.DBECTL.getEngine("PACKAUTONUM")

            If Not IsNothing(MyEngine) Then

                If Not MyEngine.engineStatus Then

                    MyEngine.engineStart(True)

                End If

            End If

            Ret = MyEngine.executeSQL(strSQL)

            ' A result of 0 counts as success. A result of 1 returns False with no message here,
            ' so the caller shows its generic failure. A result of 2 or more first shows the
            ' engine's error message.
            Select Case Ret

                Case Is = 1
                    Return False

                Case Is >= 2
                    MsgBox(MyEngine.ERR_MSG, MsgBoxStyle.Exclamation, Me.Text)

                    Return False

            End Select

            ' After a successful write the row exists, so later saves use UPDATE. GetAutoNumber's
            ' bindings raise TextChanged, which is why Edit_Flag is cleared after the reload.
            MODE_FLG = "UPDATE"

            Call GetAutoNumber()

            Edit_Flag = False

            Return True

        Catch ex As Exception

            Throw New Exception("保存処理にて予期せぬエラーが発生しました[PreserveAutoNumber]" & vbCrLf & ex.Message)

        End Try

    End Function

#End Region

#Region "次回採番番号取得処理"
    ''' <summary>
    ''' 次回採番番号取得処理
    ''' </summary>
    ''' <returns>採番番号</returns>
    ''' <remarks></remarks>
    Public Function GetNextTradeNumber() As String

        ' Returns the user's next packing number as text and advances the counter only in memory;
        ' nothing is stored until CommitAutoNumber. The first call, when scr is Nothing, loads
        ' every GRP1 row into DBDTAutoNum. Later calls reuse that table, so successive calls
        ' return consecutive numbers. An empty string comes back when the user has no row.
        Try

            Dim MyDataRow As DataRow = Nothing
            Dim strNum As String = String.Empty
            Dim lngNum As Long = Nothing
            Dim HashTable As New IT2EXHashTable

            If IsNothing(scr) Then

                scr = New clsScreenCtl(Info.DBECTL, Info.CHAIN_CODE, Info.USER_CODE)

                'XML読込/タイトル・項目属性設定
                scr.initScreen(Path.Combine(Info.DIR_CHAIN_XML, DISPLAY_ID & ".xml"))

                Dim ds As New DataSet

                ''採番時一時オリジナル残数管理マスタを取得しておく　処理中はメモリで管理する
                scr.setSingleDBData("GRP1", HashTable)
                scr.getSingleDBDataSet(ds, "GRP1")

                ' The table is copied so DBDTAutoNum keeps its rows after the DataSet is disposed.
                DBDTAutoNum = ds.Tables(0).Copy

                ds.Dispose()
                ds = Nothing

                ''採番時一時オリジナル残数管理マスタの自動採番件数をカウントする列を追加
                DBDTAutoNum.Columns.Add(New DataColumn(c_WORK_CNT, GetType(Integer)))

                ''採番時一時オリジナル残数管理マスタのカウント用列の値を初期化
                For Each cnt_dr As DataRow In DBDTAutoNum.Rows
                    ' WORK_CNT starts at 0 for each row and counts the numbers issued in this
                    ' session; AcceptChanges afterwards keeps these setup writes from showing as
                    ' pending changes.
                    cnt_dr.Item(c_WORK_CNT) = 0
                Next

                ''行のコミット
                DBDTAutoNum.AcceptChanges()

                ''ログインユーザーに該当する採番時一時オリジナル残数管理マスタを取得
                Call Me.getTargetUserDataRow(MyDataRow, Info.USER_CODE)

                ' With no row for the user, the empty string is returned but scr stays set, so
                ' later calls skip the load and search the same table.
                If IsNothing(MyDataRow) OrElse IsDBNull(MyDataRow) Then Return strNum

                ''項目にセットすべき値を取得
                If GetIntegerItem(MyDataRow(scr.getExtraValue(ex_FIX_FLAG))) = 0 Then

                    ''採番処理
                    If Not IsDBNull(MyDataRow(scr.getExtraValue(ex_AUTO_NUM))) Then lngNum = CDec(MyDataRow(scr.getExtraValue(ex_AUTO_NUM)))

                    ' The format is taken from the row only when it is not DBNull; otherwise
                    ' strFormat keeps whatever was last assigned to it.
                    If Not IsDBNull(MyDataRow(scr.getExtraValue(ex_NUM_FORMAT))) Then strFormat = CStr(MyDataRow(scr.getExtraValue(ex_NUM_FORMAT)))

                    ' The number is formatted before counting up, so the caller gets the current
                    ' value and the row keeps the next one. With AUTO_NUM 42 and format "00000",
                    ' the result is "00042" and the row becomes 43.
                    strNum = Format(lngNum, strFormat)
                    countUpDown(MyDataRow, True)

                    Return strNum

                Else

                    ''採番TBLからの採番処理ではないので採番していない
                    strNum = GetStringItem(MyDataRow(scr.getExtraValue(ex_FIX_VALUE)))

                End If

            Else
                ''ログインユーザーに該当する採番時一時オリジナル残数管理マスタを取得
                Call Me.getTargetUserDataRow(MyDataRow, Info.USER_CODE)

                ' Same steps as the first-load path, but against the table already in memory. A
                ' fixed-value row returns its FIX_VALUE text and leaves every counter unchanged.
                If IsNothing(MyDataRow) OrElse IsDBNull(MyDataRow) Then Return strNum
                ''項目にセットすべき値を取得
                If GetIntegerItem(MyDataRow(scr.getExtraValue(ex_FIX_FLAG))) = 0 Then

                    ''採番処理
                    If Not IsDBNull(MyDataRow(scr.getExtraValue(ex_AUTO_NUM))) Then lngNum = CDec(MyDataRow(scr.getExtraValue(ex_AUTO_NUM)))

                    If Not IsDBNull(MyDataRow(scr.getExtraValue(ex_NUM_FORMAT))) Then strFormat = CStr(MyDataRow(scr.getExtraValue(ex_NUM_FORMAT)))

                    strNum = Format(lngNum, strFormat)

                    countUpDown(MyDataRow, True)
                Else
                    ''採番TBLからの採番処理ではないので採番していない
                    strNum = GetStringItem(MyDataRow(scr.getExtraValue(ex_FIX_VALUE)))

                End If

            End If

            Return strNum

        Catch ex As Exception

            Throw New Exception("梱包情報自動採番次回採番番号取得処理にて予期せぬエラーが発生しました[GetNextTradeNumber]" & vbCrLf & ex.Message)

        End Try

    End Function

    ''' <summary>
    ''' 引数に設定されたユーザーに該当する採番時一時オリジナル残数管理マスタを取得
    ''' </summary>
    ''' <param name="dr">採番時一時オリジナル残数管理マスタ</param>
    ''' <param name="strUserCode">ユーザーコード</param>
    ''' <remarks></remarks>
    Private Sub getTargetUserDataRow(ByRef dr As DataRow, ByVal strUserCode As String)

        ' Looks up the user's row with DataTable.Select on the resolved user column. The first
        ' match is returned when several rows share the code; no match sets dr to Nothing.
        Try

            Dim DrArray() As DataRow = Nothing

            ''採番時一時オリジナル残数管理マスタから引数に設定されたユーザーに該当する行を取得
            DrArray = DBDTAutoNum.Select(scr.getExtraValue(ex_USER_CD) & " = '" & strUserCode & "'")

            ''該当する処理が存在しない場合、NOTHINGを返す
            If DrArray.Length = 0 Then
                dr = Nothing
            Else
                dr = DrArray(0)
            End If

        Catch ex As Exception

            Throw New Exception("梱包情報自動採番カウント対象データ取得処理にて予期せぬエラーが発生しました[getTargetUserDataRow]" & vbCrLf & ex.Message)

        End Try

    End Sub

    ''' <summary>
    ''' カウントアップ・カウントダウン処理
    ''' </summary>
    ''' <param name="dr">採番時一時オリジナル残数管理マスタの行</param>
    ''' <param name="UpDownFlag">カウントアップフラグ</param>
    ''' <remarks></remarks>
    Private Sub countUpDown(ByRef dr As DataRow, ByVal UpDownFlag As Boolean)

        ' Moves the row's AUTO_NUM by one and keeps WORK_CNT in step. Counting up adds 1, wraps
        ' through checkMaxAndMin, then adds 1 to WORK_CNT. With AUTO_NUM 999, MIN 1 and MAX 999,
        ' the value becomes 1000 and then 1, and WORK_CNT goes from 0 to 1. Both callers in this
        ' class pass True.
        Try

            Dim dbAutoNum As Decimal = 0
            Dim dbMaxNum As Decimal = 0

            ''採番時一時オリジナル残数管理マスタから、現在の採番値と最大値を取得
            dbAutoNum = GetDecimalItem(dr(scr.getExtraValue(ex_AUTO_NUM)))
            ' Each change is followed by AcceptChanges on the whole table, so rows never hold
            ' pending changes; UpdateAutoNumber reads the current values, not the row state.
            dbMaxNum = GetDecimalItem(dr(scr.getExtraValue(ex_MAX_NUM)))

            ''カウントアップならば採番値をプラスする
            ''カウントダウンならば採番値をマイナスする
            If UpDownFlag = True Then

                ''＋１して採番値を確保
                dr(scr.getExtraValue(ex_AUTO_NUM)) = dbAutoNum + 1

                '変更を確定
                DBDTAutoNum.AcceptChanges()

                ''採番値が最大値を超過した場合は最小値に戻す
                Call checkMaxAndMin(dr)

                ''採番時一時オリジナル残の採番処理を行った件数を保持するカウント用列に１加算
                dr(c_WORK_CNT) = GetIntegerItem(dr(c_WORK_CNT)) + 1

            Else

                ' Counting down lowers a non-zero AUTO_NUM by 1 and WORK_CNT by 1, so 5 becomes 4.
                ' At 0, the number is set to MAX only when WORK_CNT is non-zero, and WORK_CNT is
                ' left unchanged.
                If Not dbAutoNum = 0 Then
                    ''-１して採番値を確保
                    dr(scr.getExtraValue(ex_AUTO_NUM)) = dbAutoNum - 1

                    ''変更を確定
                    DBDTAutoNum.AcceptChanges()

                    ''採番時一時オリジナル残の採番処理を行った件数を保持するカウント用列に１減算
                    dr(c_WORK_CNT) = GetIntegerItem(dr(c_WORK_CNT)) - 1
                Else

                    ''カウントの値が0でない場合
                    If Not GetIntegerItem(dr(c_WORK_CNT)) = 0 Then

                        ''採番値を最大値に設定する
                        dr(scr.getExtraValue(ex_AUTO_NUM)) = dbMaxNum

                        ''変更を確定
                        DBDTAutoNum.AcceptChanges()

                    End If
                End If
            End If


        Catch ex As Exception

            Throw New Exception("梱包情報自動採番カウント処理にて予期せぬエラーが発生しました[countUpDown]" & vbCrLf & ex.Message)

        End Try

    End Sub

    ''' <summary>
    ''' 次回採番处理
    ''' </summary>
    ''' <param name="dr"></param>
    ''' <remarks></remarks>
    Private Sub checkMaxAndMin(ByRef dr As DataRow)

        ' Wraps only past the maximum: a value greater than MAX becomes MIN, and a value equal to
        ' MAX is kept. DBNull columns read as 0 through GetDecimalItem, so with MAX DBNull any
        ' positive value resets to MIN.
        Try
            Dim dbAutoNum As Decimal = 0
            Dim dbMinNum As Decimal = 0
            Dim dbMaxNum As Decimal = 0


            ''現在の自動採番値、最小値・最大値を取得
            dbAutoNum = GetDecimalItem(dr(scr.getExtraValue(ex_AUTO_NUM)))
            dbMinNum = GetDecimalItem(dr(scr.getExtraValue(ex_MIN_NUM)))
            dbMaxNum = GetDecimalItem(dr(scr.getExtraValue(ex_MAX_NUM)))

            ''現在の採番値が最大値を超過している場合、メモリ上の採番値を最小値に設定
            If dbAutoNum > dbMaxNum Then

                dr(scr.getExtraValue(ex_AUTO_NUM)) = dbMinNum

                ''変更を確定
                DBDTAutoNum.AcceptChanges()

            End If

        Catch ex As Exception

            Throw New Exception("梱包情報自動採番最大値カウント超過チェック処理にて予期せぬエラーが発生しました[checkMaxAndMin]" & vbCrLf & ex.Message)

        End Try

    End Sub

#End Region

#Region "採番値コミット処理"

    ''' <summary>
    ''' 採番値コミット処理
    ''' </summary>
    ''' <returns>処理を続行可能な場合にTrueを返す</returns>
    ''' <remarks></remarks>
    Public Function CommitAutoNumber() As Boolean

        ' Writes every row of DBDTAutoNum, not only the current user's, inside one transaction on
        ' the engine named by GRP4. blnTransStarted lets the catch roll back only while a
        ' transaction is open. Returns True without writing if scr was never loaded. Any failure
        ' is rethrown, so False is never returned.
        Dim MyEngine As clsBaseEngine = Nothing
        Dim blnTransStarted As Boolean = False
        Try

            ' Formatting Now and parsing it back drops fractions of a second; every row gets this
            ' same timestamp.
            Dim CheckDate As DateTime = CDate(Format(DateTime.Now, "yyyy/MM/dd HH:mm:ss"))

            If scr Is Nothing Then

                '自動採番を更新しない場合はTrueを返す
                Return True

            End If

            ''DBエンジンへの接続
            If IsNothing(Info.DBECTL) Then

                Throw New Exception("自動採番更新処理にてDBエラーが発生しました")

            End If

            MyEngine = Info.DBECTL.getEngine(scr.getMainDBEngineName_S("GRP4"))

            If IsNothing(MyEngine) Then

                Throw New Exception("自動採番更新処理にてDBエラーが発生しました")

            End If


            ''トランザクション処理開始
            MyEngine.engineTransStart()
            blnTransStarted = True

            ''採番時一時オリジナル残数管理マスタの各行別にUPDATE
            For Each MyDataRow As DataRow In DBDTAutoNum.Rows

                ''自動採番番号更新
                If UpdateAutoNumber(MyEngine, MyDataRow, CheckDate) = False Then
                    ''UPDATE処理に失敗している場合はロールバック
                    MyEngine.engineTransRollBack()
                    ' Cleared after the explicit rollback so the catch below, reached by the next
                    ' Throw, does not roll back a second time.
                    blnTransStarted = False

                    Throw New Exception("自動採番更新処理にてDBエラーが発生しました" & vbCrLf & MyEngine.ERR_MSG)


                End If

            Next

            ''トランザクションコミット
            MyEngine.engineTransCommit()

            Return True

        Catch ex As Exception

            If blnTransStarted Then MyEngine.engineTransRollBack()

            Throw New Exception("梱包情報自動採番保存処理にて予期せぬエラーが発生しました[CommitAutoNumber]" & vbCrLf & ex.Message)

        End Try

    End Function

#End Region

#Region "自動採番更新"

    ''' <summary>
    ''' 自動採番更新処理
    ''' </summary>
    ''' <param name="MyEngine">DBエンジン</param>
    ''' <param name="dr">採番時一時オリジナル残数管理マスタの行</param>
    ''' <param name="DateNow">更新日時</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function UpdateAutoNumber(ByVal MyEngine As clsBaseEngine, ByVal dr As DataRow, ByVal DateNow As DateTime) As Boolean

        ' Builds an UPDATE for one row, keyed by chain code and the row's user code, that sets
        ' AUTO_NUM and UP_DATE. The template comes from the c_UPDATE definition through
        ' makeDataRowUpdate, and clsSQLEdit assembles the statement. Any executeSQL result above 0
        ' returns False, which makes CommitAutoNumber roll back.
        Try

            Dim HashTable As New IT2EXHashTable
            Dim objSQLE As New clsSQLEdit
            Dim strSQL As String = String.Empty
            Dim whereHash As New IT2EXHashTable
            Dim whereDataRow As DataRow = Nothing
            Dim whereFieldList As IT2EXHashTable = Nothing

            ' The chain key comes from Info rather than the row, so every row is written under the
            ' signed-in chain.
            whereHash.Add(scr.getExtraValue(ex_CHAIN_CD), Info.CHAIN_CODE)
            whereHash.Add(scr.getExtraValue(ex_USER_CD), GetStringItem(dr(scr.getExtraValue(ex_USER_CD))))

            ''採番値
            HashTable.Add(scr.getExtraValue(ex_AUTO_NUM), GetIntegerItem(dr(scr.getExtraValue(ex_AUTO_NUM))))

            ''更新日時
            HashTable.Add(scr.getExtraValue(ex_UP_DATE), DateNow)

            ''UPDATE文作成
            MyEngine.makeDataRowUpdate(whereDataRow, c_UPDATE)
            ' AUTO_NUM was added through GetIntegerItem, so a DBNull value or text that is not a
            ' valid Integer is written as 0.
            strSQL = objSQLE.makeSQLUpdate(whereDataRow, HashTable, whereHash, whereFieldList, "")

            ''UPDATE実行
            If MyEngine.executeSQL(strSQL) > 0 Then

                ''UPDATE失敗の場合は例外として処理
                Return False

            End If

            Return True

        Catch ex As Exception

            Throw New Exception("梱包情報自動採番更新処理にて予期せぬエラーが発生しました[UpdateAutoNumber]" & vbCrLf & ex.Message)

        End Try

    End Function
#End Region

#Region "自動採番設定取得処理"
    ''' <summary>
    ''' 自動採番設定取得処理
    ''' </summary>
    ''' <returns>設定が存在する場合にTrueを返す</returns>
    ''' <remarks></remarks>
    Public Function GetAutoNumSetting() As Boolean

        ' Tells whether the signed-in user has a setting row. On first call it loads the same
        ' in-memory table as GetNextTradeNumber, so later GetNextTradeNumber calls reuse that load
        ' instead of querying again.
        Try

            Dim MyDataRow As DataRow = Nothing
            Dim HashTable As New IT2EXHashTable

            If IsNothing(scr) Then

                scr = New clsScreenCtl(Info.DBECTL, Info.CHAIN_CODE, Info.USER_CODE)

                'XML読込/タイトル・項目属性設定
                scr.initScreen(Path.Combine(Info.DIR_CHAIN_XML, DISPLAY_ID & ".xml"))

                Dim ds As New DataSet

                ''採番時一時オリジナル残数管理マスタを取得しておく　処理中はメモリで管理する
                scr.setSingleDBData("GRP1", HashTable)
                scr.getSingleDBDataSet(ds, "GRP1")

                DBDTAutoNum = ds.Tables(0).Copy

                ds.Dispose()
                ds = Nothing

                ''採番時一時オリジナル残数管理マスタの自動採番件数をカウントする列を追加
                DBDTAutoNum.Columns.Add(New DataColumn(c_WORK_CNT, GetType(Integer)))

                ''採番時一時オリジナル残数管理マスタのカウント用列の値を初期化
                For Each cnt_dr As DataRow In DBDTAutoNum.Rows
                    cnt_dr.Item(c_WORK_CNT) = 0
                Next

                ''行のコミット
                DBDTAutoNum.AcceptChanges()

                ''ログインユーザーに該当する採番時一時オリジナル残数管理マスタを取得
                Call Me.getTargetUserDataRow(MyDataRow, Info.USER_CODE)

                ' A missing row returns False but leaves scr and the loaded table in place for
                ' later calls.
                If IsNothing(MyDataRow) OrElse IsDBNull(MyDataRow) Then Return False

                Return True

            Else
                ''ログインユーザーに該当する採番時一時オリジナル残数管理マスタを取得
                Call Me.getTargetUserDataRow(MyDataRow, Info.USER_CODE)

                If IsNothing(MyDataRow) OrElse IsDBNull(MyDataRow) Then Return False

                Return True

            End If


        Catch ex As Exception

            Throw New Exception("梱包情報自動採番設定確認処理にて予期せぬエラーが発生しました[GetAutoNumSetting]" & vbCrLf & ex.Message)

        End Try

    End Function

#End Region

#Region "KeyDownイベント"

    ''' <summary>
    ''' コマンドキー処理
    ''' </summary>
    ''' <param name="msg"></param>
    ''' <param name="keyData"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Protected Overrides Function ProcessCmdKey(ByRef msg As System.Windows.Forms.Message, ByVal keyData As System.Windows.Forms.Keys) As Boolean

        Try

            ' KeyPreview is switched off while a command key runs and restored in Finally, even on
            ' error. F4 saves, F10 is consumed with no action, F12 closes, and other keys go to
            ' the base class. After an exception the function returns False, the default.
            KeyPreview = False

            '特定のキーを、キーダウンイベントに取られないよう
            '外す場合、ここに書く
            Select Case keyData
                'F4
                Case Keys.F4


                    Call KEY_F4_Press()

                    Return True

                Case Keys.F10

                    Return True

                Case Keys.F12

                    Call KEY_F12_Press()
                    Return True
            End Select


            Return MyBase.ProcessCmdKey(msg, keyData)


        Catch ex As Exception

            MsgBox("画面処理に失敗しました" & vbCrLf & ex.Message & vbCrLf & ex.StackTrace, MsgBoxStyle.Critical, Me.Text)

        Finally

            KeyPreview = True

        End Try

    End Function

#End Region

#Region "F4キー押下"

    ''' <summary>
    ''' F4キー押下
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub KEY_F4_Press()

        Try
            ' The save runs only after validation passes; errors are rethrown to the calling
            ' handler, which shows them.
            If Not LP_DataCheck() Then Exit Sub

            If PreserveAutoNumber() Then

                MsgBox("保存しました", MsgBoxStyle.Information, Me.Text)

            Else

                MsgBox("入力内容の保存に失敗しました", MsgBoxStyle.Exclamation, Me.Text)

            End If

        Catch ex As Exception
            Throw ex

        End Try

    End Sub

#End Region

#Region "F12キー押下"

    ''' <summary>
    ''' F12キー押下
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub KEY_F12_Press()

        Try

            ' Close goes through OnClosing, so unsaved edits still get the confirmation prompt.
            Me.Close()

        Catch ex As Exception
            Throw ex

        End Try

    End Sub

#End Region

#Region "ユーティリティメソッド"

    ''' <summary>
    ''' String型へのキャスト Nullable対応
    ''' </summary>
    ''' <param name="obj">値</param> 
    ''' <returns>String値</returns>
    ''' <remarks></remarks>
    Private Function GetStringItem(ByVal obj As Object) As String

        Try

            ' DBNull becomes an empty string; a Nothing argument makes ToString throw, which the
            ' catch also turns into an empty string.
            If IsDBNull(obj) Then Return String.Empty

            Return obj.ToString

        Catch ex As Exception

            Return String.Empty

        End Try

    End Function

    ''' <summary>
    ''' Integer型へのキャスト Nullable対応
    ''' </summary>
    ''' <param name="obj">値</param>
    ''' <returns>Integer値</returns>
    ''' <remarks></remarks>
    Private Function GetIntegerItem(ByVal obj As Object) As Integer

        Try

            Dim WorkValue As Integer = 0

            ' DBNull gives 0. Other values are parsed from their string form, so "12" gives 12,
            ' while "12.5" or a value out of Integer range gives 0.
            If IsDBNull(obj) Then Return 0

            If Integer.TryParse(CStr(obj), WorkValue) Then

                Return WorkValue

            Else

                Return 0

            End If

        Catch ex As Exception

            Return 0

        End Try

    End Function

    ''' <summary>
    ''' Decimal型へのキャスト Nullable対応
    ''' </summary>
    ''' <param name="obj">値</param>
    ''' <param name="OverFlowDec">変換失敗時の返却値</param>
    ''' <returns>Decimal値</returns>
    ''' <remarks></remarks>
    Private Function GetDecimalItem(ByVal obj As Object, Optional ByVal OverFlowDec As Decimal = 0) As Decimal

        Try

            Dim WorkValue As Decimal = 0

            ' DBNull returns 0, not OverFlowDec. Only text that fails Decimal.TryParse returns
            ' OverFlowDec, and an exception returns 0.
            If IsDBNull(obj) Then Return 0

            If Decimal.TryParse(CStr(obj), WorkValue) Then

                Return WorkValue

            Else

                Return OverFlowDec

            End If

        Catch ex As Exception

            Return 0

        End Try

    End Function

#End Region
End Class
