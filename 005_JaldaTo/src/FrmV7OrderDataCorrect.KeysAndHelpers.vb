' Supplies this form's shared helpers: function-key dispatch, null-tolerant value conversion,
' rounding, hashtable upsert, date and space checks, grid data-error handling and saving the
' screen setting on close. ProcessCmdKey routes F2, F3, F4, F6 and F8 to F12 to KEY_Fn_Press
' handlers. F2 to F11 act only when the matching toolbar button is visible and enabled, so keys
' follow the same availability as the buttons. F4 runs grpListTextBoxDateCheck before saving. A
' failure in those handlers, or in F12, shows a message, clears blnDataChange and disposes the
' form. F12 closes the form through DataNextEditCheck, and closing then runs OnClosed, which
' writes viewID to the XML settings file.
Imports System.Linq
Imports IT2ShareInfo
Imports IT2CommonLib
Imports IT2DBctl
Imports IT2ScreenCtl
Imports CyveVex
Imports IT2InOutCtl
Imports IT2DBEngine
Imports IT2History
Imports IT2logger.clsLogger
Imports SelsaRex
Imports GrapeCity.Win.MultiRow

Partial Public Class FrmV7OrderDataCorrect
    Inherits System.Windows.Forms.Form

#Region "システム定数設定処理"
    ''############################################################
    ''変数定義
    ''############################################################

    ''画面PG_ID
    '汎用Xmlセットクラス
#End Region

#Region " Windows フォーム デザイナーで生成されたコード "

#End Region

#Region "Xml読込に使用する関数"
    ''' <summary>
    ''' Records viewID under the user code and DISPLAY_ID, then writes the XML file; a failure only
    ''' shows a message and does not stop the close.
    ''' </summary>
    Protected Overrides Sub OnClosed(ByVal e As EventArgs)
        Try
            'Xmlに保存する値の設定
            GnXml.setEditValue(Info.USER_CODE, DISPLAY_ID, viewID.ToString)
            GnXml.xmlFileMake()
        Catch ex As Exception
            MsgBox("画面設定の保存に失敗しました", MsgBoxStyle.Critical, Text)
        End Try
    End Sub
#End Region

#Region "汎用処理"

    ''' <summary>
    ''' 明細と荷主一覧存在チェック
    ''' </summary>
    ''' <param name="ds">データセット</param>
    ''' <returns>データ有無</returns>
    ''' <remarks></remarks>
    Private Function dsExistData(ByVal ds As DataSet) As Boolean
        Try
            ' Only table 0 is examined: True means the first table has at least one row, whatever
            ' the other tables hold.
            If IsNothing(ds) Then Return False

            If ds.Tables.Count = 0 Then
                Return False
            End If

            If ds.Tables(0).Rows.Count = 0 Then
                Return False
            End If

            Return True

        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' 文字列変換
    ''' </summary>
    ''' <param name="obj">変換するデータ</param>
    ''' <returns>変換後文字列</returns>
    ''' <remarks></remarks>
    Private Function GetStringItem(ByVal obj As Object) As String
        Try
            ' DBNull becomes an empty string; a Nothing argument makes ToString throw, which the
            ' Catch also turns into an empty string.
            If IsDBNull(obj) Then Return String.Empty
            Return obj.ToString
        Catch ex As Exception
            Return String.Empty
        End Try
    End Function

    ''' <summary>
    ''' スプレッドデータ取得
    ''' </summary>
    ''' <param name="obj">変換するデータ</param>
    ''' <param name="OverFlowDec">オーバーした際に返却する値</param>
    ''' <returns>変換後数値</returns>
    ''' <remarks></remarks>
    Private Function GetDecimalItem(ByVal obj As Object, Optional ByVal OverFlowDec As Decimal = Nothing) As Decimal
        Try
            ' DBNull gives 0. Text that Decimal.TryParse rejects gives OverFlowDec, which defaults
            ' to 0. For example "12.5" gives 12.5, while "abc" gives OverFlowDec. A value that
            ' cannot be converted to String for TryParse ends in the Catch and gives 0.
            Dim outNum As Decimal = Nothing
            If IsDBNull(obj) Then Return 0
            If Decimal.TryParse(obj, outNum) Then Return outNum
            Return OverFlowDec
        Catch ex As Exception
            Return 0
        End Try
    End Function

    Private Function GetIntegerItem(ByVal obj As Object) As Integer
        Try
            ' Integer.TryParse with default styles rejects decimals and out-of-range text, so
            ' "3.7" or "9999999999" both give 0, the same as DBNull.
            Dim outNum As Integer = Nothing
            If IsDBNull(obj) Then Return 0
            If Integer.TryParse(obj, outNum) Then Return outNum
            Return 0
        Catch ex As Exception
            Return 0
        End Try
    End Function

    Private Function GetBoolItem(ByVal obj As Object) As Boolean
        Try
            ' Only text Boolean.TryParse accepts ("True"/"False", any case) gives a result; "1",
            ' "0", DBNull or anything else gives False.
            Dim outBool As Boolean = Nothing
            If IsDBNull(obj) Then Return False
            If Boolean.TryParse(obj, outBool) Then Return outBool
            Return False
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' 四捨五入
    ''' </summary>
    ''' <param name="value">四捨五入する数</param>
    ''' <param name="digits">小数点第何位で四捨五入を行うか</param>
    ''' <returns>四捨五入された数</returns>
    ''' <remarks></remarks>
    Private Function GetDecRound(ByVal value As Decimal, ByVal digits As Integer) As Decimal
        Try
            ' digits is the number of decimal places kept, and halves round away from zero. With
            ' digits 2, 1.235 gives floor(123.5+0.5)/100 = 1.24, and -1.235 gives
            ' ceiling(-123.5-0.5)/100 = -1.24. Zero takes the Else branch and gives ceiling(-0.5)
            ' = 0. The arithmetic runs in Double and the result converts back to Decimal.
            Dim st As Double = Math.Pow(10, digits)
            If value > 0 Then
                Return Math.Floor(Convert.ToDouble(value) * st + 0.5) / st
            Else
                Return Math.Ceiling(Convert.ToDouble(value) * st - 0.5) / st
            End If
        Catch ex As Exception
            Throw New Exception(ex.Message + vbCrLf + ex.StackTrace)
        End Try
    End Function

    Private Sub setHashTable(ByRef setHash As IT2EXHashTable, ByVal Key As String, ByVal value As Object)
        Try
            ' Upsert: an existing key has its value replaced, so a duplicate key never raises an
            ' error from Add.
            If setHash.ContainsKey(Key) Then
                setHash(Key) = value
            Else
                setHash.Add(Key, value)
            End If
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

#End Region

#Region "キー動作設定"
    ''' <summary>
    ''' キー動作設定
    ''' </summary>
    ''' <param name="msg">Windows メッセージ。 変更することはできません。</param>
    ''' <param name="keyData">処理する ＜see cref="System.Windows.Forms.Keys" />。</param>
    ''' <returns>キーを処理する場合にTrueを。 それ以外の場合は、false を返します。</returns>
    ''' <remarks></remarks>
    Protected Overrides Function ProcessCmdKey(ByRef msg As Message, _
           ByVal keyData As Keys) As Boolean

        Try
            ' Key preview is off while a key is handled and is restored in Finally on every path.
            Me.KeyPreview = False

            ' keyData includes modifier bits, so Shift+F2 and similar combinations do not match
            ' and fall through to the base class, as do F1, F5 and F7.
            Select Case keyData
                Case Keys.F2
                    'F2キー押下処理
                    KEY_F2_Press()
                    ' Returning True marks the key as handled so default processing does not also
                    ' run.
                    Return True
                Case Keys.F6
                    'F6キー押下処理
                    KEY_F6_Press()
                    Return True
                Case Keys.F3
                    'F3キー押下処理
                    KEY_F3_Press()
                    Return True
                Case Keys.F4
                    'F4キー押下処理
                    KEY_F4_Press()
                    Return True
                Case Keys.F8
                    'F8キー押下処理
                    KEY_F8_Press()
                    Return True
                Case Keys.F9
                    'F9キー押下処理
                    KEY_F9_Press()
                    Return True
                Case Keys.F10
                    'F10キー押下処理
                    KEY_F10_Press()
                    Return True
                Case Keys.F11
                    'F11キー押下処理
                    KEY_F11_Press()
                    Return True
                Case Keys.F12
                    'F12キー押下処理
                    KEY_F12_Press()
                    Return True
                Case Else
                    '処理なし
                    Return MyBase.ProcessCmdKey(msg, keyData)
            End Select

        Catch ex As Exception
            ' Reached mainly from F12, whose handler has no Try of its own. The form is disposed
            ' and the function returns False.
            MsgBox("画面処理に失敗しました" + vbCrLf + ex.Message + vbCrLf + ex.StackTrace, MsgBoxStyle.Critical, Me.Text)
            blnDataChange = False
            Me.Dispose()
        Finally
            Me.KeyPreview = True
        End Try

    End Function

    ''' <summary>
    ''' F2キー押下処理(表示中の画面の新規ボタンを操作)
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub KEY_F2_Press()
        Try
            ' ToolBar2 is the new button; checking Visible and Enabled keeps F2 from running an
            ' action the toolbar currently disallows.
            If ToolBar2.Visible = True AndAlso ToolBar2.Enabled = True Then
                'F2キーが押された場合の処理を記述
                '新規ボタン押下処理
                ProcNewButton()
            End If
        Catch ex As Exception
            MsgBox("新規ボタン処理にて例外エラー発生" + vbCrLf + ex.Message, MsgBoxStyle.Critical, Text)
            ' Every F-key handler clears blnDataChange before disposing the form on an exception.
            blnDataChange = False
            Me.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' F3キー押下処理(表示中の画面の編集ボタンを操作)
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub KEY_F3_Press()
        Try
            If ToolBar3.Visible = True AndAlso ToolBar3.Enabled = True Then
                'F3キーが押された場合の処理を記述
                '編集ボタン処理
                ProcEditButton()
            End If
        Catch ex As Exception
            MsgBox("変更ボタン処理にて例外エラー発生" + vbCrLf + ex.Message, MsgBoxStyle.Critical, Text)
            blnDataChange = False
            Me.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' F4キー押下処理(表示中の画面の登録ボタンを操作)
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub KEY_F4_Press()
        Try
            ' ToolBar5 is the save button. An invalid date in grpList stops here with a message,
            ' and ProcSaveButton is not called.
            If ToolBar5.Visible = True AndAlso ToolBar5.Enabled = True Then
                If Not grpListTextBoxDateCheck() Then Exit Sub
                '保存ボタン押下処理
                ProcSaveButton()
            End If
        Catch ex As Exception
            MsgBox("保存ボタン処理にて例外エラー発生" + vbCrLf + ex.Message, MsgBoxStyle.Critical, Text)
            blnDataChange = False
            Me.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' F6キー押下処理(表示中の画面の自動採番ボタンを操作)
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub KEY_F6_Press()
        Try
            If ToolBar1.Visible = True AndAlso ToolBar1.Enabled = True Then
                '自動採番ボタン押下処理
                ProcAutoButton()
            End If
        Catch ex As Exception
            MsgBox("自動採番ボタン処理にて例外エラー発生" + vbCrLf + ex.Message, MsgBoxStyle.Critical, Text)
            blnDataChange = False
            Me.Dispose()

        End Try
    End Sub

    ''' <summary>
    ''' F8キー押下処理(表示中の画面の削除ボタンを操作)
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub KEY_F8_Press()
        Try
            If ToolBar4.Visible = True AndAlso ToolBar4.Enabled = True Then
                '削除ボタン押下時処理
                ProcDeleteButton()
            End If
        Catch ex As Exception
            MsgBox("削除ボタン処理にて例外エラー発生" + vbCrLf + ex.Message, MsgBoxStyle.Critical, Text)
            blnDataChange = False
            Me.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' F9キー押下処理(表示中の画面の取消ボタンを操作)
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub KEY_F9_Press()
        Try
            If ToolBar6.Visible = True AndAlso ToolBar6.Enabled = True Then
                '取消ボタン押下処理
                ProcCancelButton()
            End If
        Catch ex As Exception
            MsgBox("取消ボタン処理にて例外エラー発生" + vbCrLf + ex.Message, MsgBoxStyle.Critical, Text)
            blnDataChange = False
            Me.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' F10キー押下処理(表示中の画面の前へボタンを操作)
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub KEY_F10_Press()

        Try
            ' MoveData(0) moves to the previous record, and MoveData(1) under F11 moves to the
            ' next.
            If ToolBar8.Visible = True AndAlso ToolBar8.Enabled = True Then
                '前へボタン押下処理
                MoveData(0)
            End If
        Catch ex As Exception
            MsgBox("前へボタン処理にて例外エラー発生" + vbCrLf + ex.Message, MsgBoxStyle.Critical, Text)
            blnDataChange = False
            Me.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' F11キー押下処理(表示中の画面の次へボタンを操作)
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub KEY_F11_Press()

        Try
            If ToolBar9.Visible = True AndAlso ToolBar9.Enabled = True Then
                '次へボタン押下処理
                MoveData(1)
            End If
        Catch ex As Exception
            MsgBox("次へボタン処理にて例外エラー発生" + vbCrLf + ex.Message, MsgBoxStyle.Critical, Text)
            blnDataChange = False
            Me.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' F12キー押下処理
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub KEY_F12_Press()
        ' F12 has no toolbar check and no Try, so exceptions rise to ProcessCmdKey's handler. The
        ' form closes only when DataNextEditCheck returns True, and blnDataChange is cleared
        ' first.
        setHandleOff()
        If DataNextEditCheck() Then
            blnDataChange = False
            Close()
        End If
    End Sub

#End Region

#Region "マウスが乗ったとき"

    ''' <summary>
    ''' 登録ボタンにマウスが乗ったときにTEXTBOXからフォーカスを外す
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub toolbtnRec_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolBar5.MouseEnter
        ' Moving focus off any text box being edited before the save button is clicked means its
        ' leave handling runs before the save.
        grpList.Focus()
    End Sub

#End Region

#Region "日付チェック処理"
    Private Function grpListTextBoxDateCheck() As Boolean
        Try
            ' Only direct children of grpList are checked; controls nested inside child containers
            ' are not visited.
            For Each wkCtl As Control In grpList.Controls
                If TypeOf wkCtl Is IT2EXCtextBox Then
                    Dim tb As IT2EXCtextBox = CType(wkCtl, IT2EXCtextBox)
                    ' Read-only boxes are skipped because the user cannot correct them.
                    If tb.ReadOnly Then Continue For
                    If tb.TextMode = IT2EXCtextBox.InputMode.Date Then
                        If Not CheckDate(tb) Then
                            MsgBox("日付の入力形式が正しくありません。" + vbCrLf + _
                                  "日付フォーマットは、「YYYYMMDD」で入力して下さい。", MsgBoxStyle.Exclamation, Me.Text)
                            ' Stops at the first invalid box, so a single message is shown however
                            ' many boxes are wrong.
                            Return False
                        End If
                    End If
                End If
            Next

            Return True

        Catch ex As Exception
            ' The original exception message is not carried into this one.
            Throw New Exception("日付チェック")
        End Try
    End Function

    Private Function CheckDate(ByVal txt As IT2EXCtextBox) As Boolean

        Try
            Dim strDate As String = txt.Text.Trim()
            Dim strYMD As String
            Dim strM As String
            Dim strD As String

            ' Input is trimmed. An empty box counts as valid, only exactly eight characters go on
            ' to parsing, and any other length, such as 7 or 9, fails.
            Select Case strDate.Length()
                Case 0
                    Return True

                Case 8
                    strYMD = Mid(strDate, 1, 4)
                    strM = Mid(strDate, 5, 2)
                    strD = Mid(strDate, 7, 2)
                Case Else
                    Return False
            End Select

            ' Splits YYYYMMDD into parts and rebuilds them month-first as "#MM/DD/YYYY#" for
            ' IsDate, so an impossible month such as "13" or an impossible day fails. Non-digit
            ' characters are not rejected beforehand; IsDate alone decides.
            Dim dateStr As String = "#" & strM & "/" & strD & "/" & strYMD & "#"
            If IsDate(dateStr) = False Then
                Return False
            End If

            Return True

        Catch ex As Exception
            Throw New Exception("日付チェックエラー" + vbCrLf + ex.Message)
        End Try
    End Function

#End Region

#Region "半角スペースメソッド"
    Private Function HalfSpaceCheck(ByVal strTraget As String) As Boolean
        Try
            ' Empty text returns False. Nothing makes Equals throw, and that error is rewrapped
            ' below.
            If strTraget.Equals(String.Empty) Then Return False

            ' Only the half-width space (U+0020) anywhere in the string counts; a full-width space
            ' is not matched.
            If 0 <= strTraget.IndexOf(" ") Then
                Return True
            End If
            Return False

        Catch ex As Exception
            Throw New Exception("半角スペースチェック処理にて例外エラー発生：" + vbCrLf + ex.Message)
        End Try
    End Function
#End Region

    Private Sub gcMultiRow1_DataError(sender As Object, e As DataErrorEventArgs) Handles GcMultiRow1.DataError
        Try
            ' When the cell being edited raises a data error, its value is replaced with DBNull,
            ' discarding the bad input. Outside edit mode nothing is done, and any exception here
            ' is swallowed.
            If GcMultiRow1.IsCurrentCellInEditMode Then
                GcMultiRow1.SetValue(GcMultiRow1.CurrentCell.RowIndex, _
                                                    GcMultiRow1.CurrentCell.CellIndex, DBNull.Value)
            End If
        Catch ex As Exception
        End Try
    End Sub

End Class
