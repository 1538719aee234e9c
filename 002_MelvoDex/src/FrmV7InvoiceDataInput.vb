' Lets the user pick an invoice input kind, either correction ("INVC") or new non-EDI ("INVN"),
' remembers the input format and file path, and then runs the import. The selected kind is held in
' DataID. The radio handlers set it, Button1_Click requires it, and the settings reader uses it as
' a fallback key. After the import, ShowEndMessage rewrites negative amounts for the current chain
' and user. For new input that stored rows, it also fills payer and billing-source columns before
' the base end message is shown.
Option Explicit On 

Imports Microsoft.VisualBasic
Public Class FrmV7InvoiceDataInput
    Inherits IT2InOutCtl.FrmV7InputBase

    ''' <summary>
    ''' Receives the shared info object and passes it to the base form, which exposes it as info.
    ''' The display ID set below selects this screen's definition.
    ''' </summary>
    Public Sub New(ByRef paraInfo As IT2ShareInfo.clsShareInfo)
        MyBase.New(paraInfo)

        'この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()

        ' 初期設定の画面ＩＤ
        MyBase.DISPLAY_ID = "DISP_INOUTInvoiceDataInput"
        'フォーム名
        MyBase.DISPLAY_NAME = "FrmV7InvoiceDataInput"

        ' An empty DataID means no kind has been chosen yet, and Button1_Click refuses to run
        ' while it is empty.
        DataID = ""

    End Sub

    ' OnLoad
    Protected Overrides Sub OnLoad(ByVal e As EventArgs)
        Try
            ' Checking this radio raises its CheckedChanged handler when the state changes, which
            ' gives DataID a default of "INVC".
            rdoEDICorrect.Checked = True

            Call Display()

            ' Only CHAIN_MODE 20001 shows the link, whose click handler explains the
            ' transaction-number format.
            If info.CHAIN_MODE = 20001 Then
                lblAttention.Visible = True
                LinkAttention.Visible = True
            End If
            If info.CHAIN_MODE = 18001 Then
                ' For CHAIN_MODE 18001 the label text is replaced with a two-line red notice. A
                ' height of 40 leaves room for both lines split by the CR LF.
                lblAttention.Text = "請求書番号（ニチリウ区分）には半角数値を設定してください。" & Chr(13) & Chr(10) _
                                   & "※半角数値以外を設定した場合、正常に請求処理が行えない可能性があります。"
                lblAttention.ForeColor = System.Drawing.Color.Red
                lblAttention.Font = New Font("MS UI Gothic", 9, FontStyle.Bold)
                lblAttention.Height = 40
                lblAttention.Visible = True

            End If
        Catch oExcept As System.Exception
            ' Any load error is reported with its stack trace, and the form stays open.
            MsgBox(oExcept.Message & Chr(13) & Chr(10) & oExcept.StackTrace, MsgBoxStyle.Critical, Me.Text)
        End Try
    End Sub
#Region "ボタンイベント"

    ''' <summary>
    ''' 実行ボタンクリック処理
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub Button1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button1.Click
        ' The import runs only after a kind has been chosen. Errors from InputProc land in the
        ' catch below.
        Try
            '入力ファイル種類が選択してください場合
            If String.IsNullOrEmpty(DataID) Then
                MsgBox("入力ファイル種類を選択してください", MsgBoxStyle.Exclamation, Me.Text)
                Exit Sub
            Else
                '任意実行ロジック
                InputProc()
            End If
        Catch oExcept As System.Exception
            MsgBox(oExcept.Message & Chr(13) & Chr(10) & oExcept.StackTrace, MsgBoxStyle.Critical, Me.Text)
        End Try
    End Sub

#End Region

#Region "チェックボックス"

    ''' <summary>
    ''' チェックボックス
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub rdoEDICorrect_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdoEDICorrect.CheckedChanged
        ' CheckedChanged fires on both check and uncheck, and this handler assigns DataID
        ' regardless of the Checked state.
        DataID = "INVC"
    End Sub

    ''' <summary>
    ''' チェックボックス
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub rdoNonEDINew_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdoNonEDINew.CheckedChanged
        DataID = "INVN"
    End Sub
#End Region

    ''' <summary>
    ''' 新規 (INVN)・訂正 (INVC) とも、取り込んだ負の金額は請求予定データ作成の登録と同じく符号 "-" と正の金額・税額にしてから終わりを示す
    ''' (取り込んだチェーン・利用者の行だけ。ほかに負の金額を持つ行は無い)。
    ''' 新規 (INVN) の行は請求予定データ作成の行追加 (frmV7InvoiceListGeneral.5) と同じく、支払法人の GLN・カナと (ファイルが空けた) 名称を支払法人マスタ
    ''' (GN_PayerManage.xml の、そのコードの初めの行) から (それらの無い EDI外の行。この入力の行は GLN・カナを空けてから付けるので、別の支払法人コードで取り込み直した行もその支払法人の値)、請求元 (コード・GLN・名称・カナ) を利用会社 (Info) から持つ (まだ請求元の無い EDI外の行)
    ''' </summary>
    Protected Overrides Sub ShowEndMessage()
        ' The engine, table and column names all come from the screen definition's extra values,
        ' so the SQL below is built from those names.
        Dim engine As IT2DBEngine.clsBaseEngine = info.DBECTL.getEngine(scr.getExtraValue("ENGINE"))
        Dim hashCD As New IT2CommonLib.IT2EXHashTable
        Dim price As String = scr.getExtraValue("CLAIM_PRICE"), tax As String = scr.getExtraValue("TOTAL_TAX")
        ' hashCD limits every following update to the logged-in chain and user codes.
        scr.setDBWhereHashChainCode(scr.getExtraValue("TABLE"), hashCD)
        scr.setDBWhereHashUserCode(scr.getExtraValue("TABLE"), hashCD)
        ' Only rows with a negative price are touched. For example, price -1200 and tax -96 become
        ' sign '-', price 1200 and tax 96. Rows already rewritten are positive, so repeating the
        ' statement changes nothing. On failure, the base end message is skipped.
        If engine.executeSQL("UPDATE " & scr.getExtraValue("TABLE") & " SET " & scr.getExtraValue("CLAIM_SIGN") & " = '-', " & price & " = -" & price & ", " & tax & " = ABS(" & tax & ")", hashCD, price & " < 0") <> 0 Then
            MsgBox("更新処理に失敗しました" & vbCrLf & engine.ERR_MSG, MsgBoxStyle.Critical, Me.Text)
            Exit Sub
        End If
        ' The payer and billing fill-in runs only for "INVN" and only when the import inserted or
        ' updated at least one parent row.
        If DataID = "INVN" AndAlso InputMain.insertParentCount + InputMain.updateParentCount > 0 Then
            Dim table As String = scr.getExtraValue("TABLE"), noClaim As String = scr.getExtraValue("CLAIM_CD") & " IS NULL"
            Dim gx As New IT2CommonLib.clsGeneralXml(IO.Path.Combine(info.DIR_CHAIN_XML, "GN_PayerManage.xml"))
            Dim payers() As DataRow = Nothing, failed As Integer = 0, claimSet As New IT2CommonLib.IT2EXHashTable
            gx.initReadXml()
            ' If the master yields no rows, payers stays Nothing, and the loop below then iterates
            ' an empty array.
            gx.getDataRowAry(payers, "PAYER_CD")
            ' From here hashCD also requires SRC_DATA "9", and the billing update at the end
            ' reuses this condition.
            hashCD.Add(scr.getExtraValue("SRC_DATA"), "9")
            ' 行を格納した入力だけ、その行 (取り込みが更新日時に書いた、最新の日時を持つ行) の GLN・カナを空けてから、行ごとにその支払法人の値を付ける
            Dim lastUp As New DataSet, thisInput As New IT2CommonLib.IT2EXHashTable, blank As New IT2CommonLib.IT2EXHashTable
            ' The latest UP_DATE among the matching rows identifies the rows written by this
            ' import. When no row matches, MAX returns DBNull and the blanking step is skipped.
            If engine.getDataDataSet(lastUp, table, "SELECT MAX(" & scr.getExtraValue("UP_DATE") & ") FROM " & table, hashCD) AndAlso Not IsDBNull(lastUp.Tables(0).Rows(0)(0)) Then
                scr.setDBWhereHashChainCode(table, thisInput) : scr.setDBWhereHashUserCode(table, thisInput)
                thisInput.Add(scr.getExtraValue("SRC_DATA"), "9") : thisInput.Add(scr.getExtraValue("UP_DATE"), lastUp.Tables(0).Rows(0)(0))
                blank.Add(scr.getExtraValue("PAYER_GLN"), DBNull.Value) : blank.Add(scr.getExtraValue("PAYER_KANA"), DBNull.Value)
                ' Clearing GLN and kana on these rows lets the loop overwrite them, because the
                ' loop only fills rows whose GLN is NULL. Each update's return value is added into
                ' failed.
                failed += engine.executeUpdate(table, blank, thisInput)
            End If
            For Each r As DataRow In If(payers, New DataRow() {})
                Dim payerCD As New IT2CommonLib.IT2EXHashTable, payerSet As New IT2CommonLib.IT2EXHashTable, nameSet As New IT2CommonLib.IT2EXHashTable
                scr.setDBWhereHashChainCode(table, payerCD) : scr.setDBWhereHashUserCode(table, payerCD)
                ' Rows are matched by the payer code in the master row's VALUE, and the values are
                ' looked up with its KEY2 and KEY3.
                payerCD.Add(scr.getExtraValue("SRC_DATA"), "9") : payerCD.Add(scr.getExtraValue("PAYER_CD"), r("VALUE").ToString)
                payerSet.Add(scr.getExtraValue("PAYER_GLN"), gx.getValue("PAYER_GLN", r("KEY2").ToString, r("KEY3").ToString))
                payerSet.Add(scr.getExtraValue("PAYER_KANA"), gx.getValue("PAYER_KANA", r("KEY2").ToString, r("KEY3").ToString))
                nameSet.Add(scr.getExtraValue("PAYER_NAME"), gx.getValue("PAYER_NAME", r("KEY2").ToString, r("KEY3").ToString))
                ' Kana is written only together with GLN under the GLN IS NULL condition. A row
                ' that already has a GLN keeps its existing kana, even when that kana is NULL.
                failed += engine.executeUpdate(table, payerSet, payerCD, scr.getExtraValue("PAYER_GLN") & " IS NULL")
                ' The name has its own NULL condition, so a name supplied by the file is kept.
                failed += engine.executeUpdate(table, nameSet, payerCD, scr.getExtraValue("PAYER_NAME") & " IS NULL")
            Next
            claimSet.Add(scr.getExtraValue("CLAIM_CD"), info.USER_CLAIM_CD) : claimSet.Add(scr.getExtraValue("CLAIM_GLN"), info.USER_CLAIM_GLN)
            claimSet.Add(scr.getExtraValue("CLAIM_NAME"), info.USER_NAME) : claimSet.Add(scr.getExtraValue("CLAIM_KANA"), info.USER_NAME_KANA)
            ' Billing code, GLN, name and kana come from the logged-in user. They are written only
            ' to rows with no billing code yet. Any non-zero total of failures stops the method
            ' before the base message.
            If failed + engine.executeUpdate(table, claimSet, hashCD, noClaim) <> 0 Then
                MsgBox("更新処理に失敗しました" & vbCrLf & engine.ERR_MSG, MsgBoxStyle.Critical, Me.Text)
                Exit Sub
            End If
        End If
        MyBase.ShowEndMessage()
    End Sub

    ''' <summary>
    ''' Reads settings under the shared "INV" key first and falls back to the DataID key. An empty
    ''' or unrecognised format selects CSV. Exceptions are swallowed, so the controls keep their
    ''' current state.
    ''' </summary>
    Public Overloads Overrides Sub getSetFileInfo()
        '==========================================================================
        '   Module      : Public Overrides Sub getSetFileInfo()
        '   Description : 共通設定ファイル情報取得
        '   Rreturn     : 
        '   Date        : 2008/5/14
        '==========================================================================
        Try
            Dim InType, InFile As String
            Dim KeyName As String = "INV"

            '-------------------------------------------------------------------
            '       入力形式の設定
            '-------------------------------------------------------------------
            InType = GnXml.getValue(info.USER_CODE, KeyName, "IN_TYPE")
            If InType = String.Empty Then
                InType = GnXml.getValue(info.USER_CODE, DataID, "IN_TYPE")
            End If
            If (InType = String.Empty) Then
                'なしの場合、CSV形式
                RdoCsv.Checked = True
            ElseIf (InType.ToUpper = "CSV") Then
                'CSV形式
                RdoCsv.Checked = True
            ElseIf (InType.ToUpper = "FIX") Then
                '固定長形式
                RdoFix.Checked = True
            Else
                'スペースまたはｶﾝﾏ以外の場合、CSV形式にする
                RdoCsv.Checked = True
            End If
            '-------------------------------------------------------------------
            '       入力ファイル名の設定
            '       （フルパス）
            '-------------------------------------------------------------------
            InFile = GnXml.getValue(info.USER_CODE, KeyName, "IN_FILE")
            If (InFile = String.Empty) Then
                InFile = GnXml.getValue(info.USER_CODE, DataID, "IN_FILE")
            End If
            If InFile = String.Empty Then
                txtInFile.Text = ""
            Else
                txtInFile.Text = InFile
            End If
        Catch oExcept As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Saves always go under the "INV" key. Because of this, the per-DataID entries are only ever
    ''' read as a fallback.
    ''' </summary>
    Public Overloads Overrides Sub setSetFileInfo()
        '==========================================================================
        '   Module      : Public Overrides Sub setSetFileInfo()
        '   Description : ファイル情報保存処理
        '   Rreturn     : 
        '   Date        : 2008/5/14
        '==========================================================================
        Try
            Dim KeyName As String = "INV"

            '-------------------------------------------------------------------
            '       入力形式の設定
            '-------------------------------------------------------------------
            If RdoCsv.Checked Then
                'CSV形式
                GnXml.setEditValue(info.USER_CODE, KeyName, "IN_TYPE", "CSV")
            ElseIf RdoFix.Checked Then
                '固定長形式
                GnXml.setEditValue(info.USER_CODE, KeyName, "IN_TYPE", "FIX")
            Else
                'なしの場合、CSV形式
                GnXml.setEditValue(info.USER_CODE, KeyName, "IN_TYPE", "CSV")
            End If
            '-------------------------------------------------------------------
            '       入力ファイル名の設定
            '       （フルパス）
            '-------------------------------------------------------------------
            GnXml.setEditValue(info.USER_CODE, KeyName, "IN_FILE", txtInFile.Text)

            ' Writes the edited settings out. A failure here is swallowed without any message.
            GnXml.xmlFileMake()
        Catch oExcept As Exception
        End Try
    End Sub

#Region "リンクラベルイベント"

    ''' <summary>
    ''' An 8-digit number drops its first and last digit before "00" is prefixed, so "12345678"
    ''' becomes "234567" and then "00234567".
    ''' </summary>
    Private Sub LinkAttention_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkAttention.LinkClicked
        MsgBox("追加する請求データの取引番号が６桁の場合は先頭に'00'をつけた８桁を入力してください。" & vbCrLf & _
               "８桁の場合は先頭１桁、末尾１桁を除いた６桁の先頭に'00'をつけた８桁を入力してください。" & vbCrLf & _
               "例）'123456'の場合は'00123456'を入力。'12345678'の場合は'00234567'を入力。", MsgBoxStyle.Information, "新規ファイル入力時の取引番号に関する注意点")
    End Sub

#End Region

End Class
