' Imports invoice data files through a shared input base class, which does the file input and
' keeps the row counts in InputMain. Two radio buttons set DataID to INVC or INVN, and the button
' starts the base input run. ShowEndMessage then post-processes CREDITSALE_LIST through an engine
' and column names taken from screen extra values. For INVN with no errored detail rows, it stamps
' each fetched row with a clock-based key from getIndexNo and sets missing tax to zero, all in one
' transaction. In both modes it then rewrites negative amounts, and EscapeSql and NumericSql turn
' row values into SQL literals.
Imports IT2DBEngine
Imports IT2CommonLib
Imports IT2InOutCtl
Imports System.Windows.Forms

Public Class FrmInvoiceFixDataInput
    Inherits IT2InOutCtl.frmInputBase
    ''' <summary>
    ''' Last key handed out by getIndexNo, kept per form instance so that consecutive rows in one
    ''' run can be compared against it.
    ''' </summary>
    Dim BeforeIndexNo As String

#Region " クラス初期化メソッド "
    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    Public Sub New(ByRef paraInfo As IT2ShareInfo.clsShareInfo)
        MyBase.New(paraInfo)

        '画面表示成形
        Call InitializeComponent()

        Me.DISPLAY_ID = "DISP_INOUTInvoiceFixDataInput"
        Me.DISPLAY_NAME = "InvoiceFixDataInput"
        ' DataID starts as INVC until a radio button changes it; ShowEndMessage reads it to decide
        ' whether the renumbering step runs.
        Me.DataID = "INVC"

    End Sub
#End Region

    ''' <summary>
    ''' 画面Load処理
    ''' </summary>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Protected Overrides Sub OnLoad(ByVal e As System.EventArgs)

        Me.Display()

    End Sub

    Private Sub Button1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button1.Click

        Call Me.InputProc()

    End Sub

    Private Sub rdoEDICorrect_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rdoEDICorrect.CheckedChanged
        DataID = "INVC"
    End Sub

    Private Sub rdoNonEDINew_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rdoNonEDINew.CheckedChanged
        DataID = "INVN"
    End Sub

    Protected Overrides Sub ShowEndMessage()

        Dim engine As clsBaseEngine
        Dim hashCD As New IT2CommonLib.IT2EXHashTable
        Dim hashExtra As New IT2CommonLib.IT2EXHashTable
        Dim dataSet As New DataSet
        Dim sql, indexNo As String

        Try

            ' The engine is started only if it is not already running, and the Finally block stops
            ' it either way.
            engine = info.DBECTL.getEngine(scr.getExtraValue("ENGINE"))
            If engine.engineStatus = False Then engine.engineStart(True)

            ' hashCD collects chain and user code conditions for the configured table; it filters
            ' both the fetch below and the final sign update.
            scr.setDBWhereHashChainCode(scr.getExtraValue("TABLE"), hashCD)
            scr.setDBWhereHashUserCode(scr.getExtraValue("TABLE"), hashCD)

            If DataID = "INVN" And InputMain.errChildCount = 0 Then

                ' hashExtra is passed empty, so only the chain and user conditions apply to the
                ' configured query.
                Call engine.getDataDataSet(dataSet, scr.getExtraValue("SQLID"), hashCD, hashExtra)

                engine.engineTransStart()

                ' Rows are matched on eight configured columns, and each match gets its own key; a
                ' failure on any row rolls back every update made in this loop.
                For Each r As DataRow In dataSet.Tables(0).Rows
                    sql = Nothing
                    indexNo = getIndexNo()

                    sql = "UPDATE CREDITSALE_LIST SET CL_INDEX = '" & indexNo & "' "
                    sql &= "WHERE " & scr.getExtraValue("WHERE1") & " = '" & EscapeSql(r.Item(scr.getExtraValue("WHERE1"))) & "' "
                    sql &= "AND " & scr.getExtraValue("WHERE2") & " = '" & EscapeSql(r.Item(scr.getExtraValue("WHERE2"))) & "' "
                    sql &= "AND " & scr.getExtraValue("WHERE3") & " = '" & EscapeSql(r.Item(scr.getExtraValue("WHERE3"))) & "' "
                    sql &= "AND " & scr.getExtraValue("WHERE4") & " = '" & EscapeSql(r.Item(scr.getExtraValue("WHERE4"))) & "' "
                    sql &= "AND " & scr.getExtraValue("WHERE5") & " = '" & EscapeSql(r.Item(scr.getExtraValue("WHERE5"))) & "' "
                    sql &= "AND " & scr.getExtraValue("WHERE6") & " = '" & EscapeSql(r.Item(scr.getExtraValue("WHERE6"))) & "' "
                    sql &= "AND " & scr.getExtraValue("WHERE7") & " = '" & EscapeSql(r.Item(scr.getExtraValue("WHERE7"))) & "' "
                    ' WHERE8 is compared as a number when it parses, e.g. "1500" gives "= 1500".
                    ' An empty value becomes IS NULL for a database null and = '' otherwise,
                    ' because NumericSql returns empty text for both.
                    Dim where8 As String = NumericSql(r.Item(scr.getExtraValue("WHERE8")))
                    If where8.Length = 0 Then
                        sql &= "AND " & scr.getExtraValue("WHERE8") & If(IsDBNull(r.Item(scr.getExtraValue("WHERE8"))), " IS NULL", " = ''")
                    Else
                        sql &= "AND " & scr.getExtraValue("WHERE8") & " = " & where8
                    End If

                    If engine.executeSQL(sql) <> 0 Then
                        MsgBox("更新処理に失敗しました" & vbCrLf & engine.ERR_MSG, MsgBoxStyle.Critical, Me.Text)
                        engine.engineTransRollBack()
                        Exit Sub
                    End If
                Next

                sql = Nothing
                ' Null tax is zeroed only for the logged-in chain and user, inside the same
                ' transaction as the key updates.
                sql = "UPDATE CREDITSALE_LIST SET " & scr.getExtraValue("TAX") & " = 0 WHERE " & scr.getExtraValue("TAX") & " IS NULL"
                sql &= " AND " & scr.getExtraValue("WHERE1") & " = '" & EscapeSql(info.CHAIN_CODE) & "'"
                sql &= " AND " & scr.getExtraValue("WHERE2") & " = '" & EscapeSql(info.USER_CODE) & "'"

                If engine.executeSQL(sql) <> 0 Then
                    MsgBox("更新処理に失敗しました" & vbCrLf & engine.ERR_MSG, MsgBoxStyle.Critical, Me.Text)
                    engine.engineTransRollBack()
                    Exit Sub
                End If

                engine.engineTransCommit()

            End If

            ' 新規 (INVN)・訂正 (INVC) とも、取り込んだ負の金額は訂正画面と同じく符号 "-" と正の金額・税額にする
            ' (取り込んだチェーン・利用者の行だけ。ほかに負の金額を持つ行は無い)
            sql = "UPDATE CREDITSALE_LIST SET " & scr.getExtraValue("WHERE7") & " = '-', " & scr.getExtraValue("WHERE8") & " = -" & scr.getExtraValue("WHERE8") & ", " & scr.getExtraValue("TAX") & " = ABS(" & scr.getExtraValue("TAX") & ")"
            ' This update runs after the commit and outside any transaction, so on failure only a
            ' message is shown and the committed keys stay.
            If engine.executeSQL(sql, hashCD, scr.getExtraValue("WHERE8") & " < 0") <> 0 Then
                MsgBox("更新処理に失敗しました" & vbCrLf & engine.ERR_MSG, MsgBoxStyle.Critical, Me.Text)
                Exit Sub
            End If

            MsgBox("ファイル入力が完了しました" & vbCrLf & vbCrLf & _
                   "新規件数(伝票) ： " & InputMain.insertParentCount & " 件" & vbCrLf & _
                   "新規件数(明細) ： " & InputMain.insertChildCount & " 件" & vbCrLf & _
                   "更新件数(伝票) ： " & InputMain.updateParentCount & " 件" & vbCrLf & _
                   "更新件数(明細) ： " & InputMain.updateChildCount & " 件" & vbCrLf & _
                   "エラー明細件数  ： " & InputMain.errChildCount & " 件" & vbCrLf & _
                   "入力件数 　　　  ： " & InputMain.insertCSVCount & " 件" & vbCrLf, _
                   MsgBoxStyle.Information, Me.Text)

        Catch ex As Exception
            Throw
        Finally
            Try
                dataSet = Nothing
                ' When the engine was never assigned, the inner Try absorbs the failed stop.
                engine.engineStop()
            Catch ex As Exception
                'エラーにしない
            End Try
        End Try

    End Sub

    ''' <summary>
    ''' SQL文字列リテラル用に値の引用符をエスケープ
    ''' </summary>
    Private Function EscapeSql(ByVal value As Object) As String

        ' Appending an empty string turns a null value into empty text, and doubling quotes keeps
        ' the literal intact: O'Neil becomes O''Neil.
        Return Replace(value & "", "'", "''")

    End Function

    ''' <summary>
    ''' SQL数値リテラル用に値を整形（数値でない場合は文字列リテラル）
    ''' </summary>
    Private Function NumericSql(ByVal value As Object) As String

        ' Parsing uses invariant culture with thousands separators allowed, so "1,234.50" becomes
        ' 1234.50. Text that does not parse, such as "abc", comes back quoted as 'abc'.
        Dim text As String = value & ""
        If text.Length = 0 Then Return text

        Dim number As Decimal
        If Decimal.TryParse(text, System.Globalization.NumberStyles.Number, System.Globalization.CultureInfo.InvariantCulture, number) Then
            Return number.ToString(System.Globalization.CultureInfo.InvariantCulture)
        End If

        Return "'" & EscapeSql(text) & "'"

    End Function

    ''' <summary>
    ''' 請求情報一時保存に用いるキーを設定
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function getIndexNo() As String

        Try
            Dim indexNo As String

            ' The loop reads the clock at most eleven times and exits as soon as the key differs
            ' from the previous one.
            For i As Integer = 0 To 10

                indexNo = Format(Now, "yyMMddHHmmssfff")

                ' Two rows within the same millisecond give the same fifteen-character key;
                ' sleeping 100 ms moves the next read past it.
                If BeforeIndexNo = indexNo Then
                    System.Threading.Thread.Sleep(100)
                Else
                    BeforeIndexNo = indexNo
                    Exit For
                End If

            Next

            ' If all eleven reads matched, the value returned equals BeforeIndexNo.
            Return indexNo

        Catch ex As Exception
            ' Any exception yields a fixed fallback key instead of propagating.
            Return "000000000000000"
        End Try

    End Function

End Class
