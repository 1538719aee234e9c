' Keeps one auto-numbering record for the current chain and user code and produces formatted trade
' numbers from it. On load the form builds its screen controller from an XML layout and fills the
' check-digit combo. It then reads the record: no row puts the form in NEW mode, and an existing
' row is bound to the inputs and sets UPDATE mode. Saving validates the range and format, writes
' an INSERT or UPDATE through the MASTER engine, and switches to UPDATE mode. GetNextTradeNumber
' reads the same record without the form being shown, wraps past the maximum to the minimum,
' formats the number and may append a check digit.
Imports System.Windows.Forms
Imports System.ComponentModel
Imports System.Drawing

Imports IT2ScreenCtl
Imports IT2DBEngine
Imports IT2CommonLib
Imports IT2ShareInfo
Imports System.IO


Public Class FrmAutoNumberingMaster
    Inherits System.Windows.Forms.Form

#Region " 定義 "
    Private Info As clsShareInfo
    Private scr As clsScreenCtl
    Private gnrl As clsGeneralXml
    Const DISPLAY_ID As String = "DISP_FrmAutoNumber"
    Const XMLID As String = "GN_AutoNumber"
    Private DISPLAY_NAME As String = "FrmAutoNumber"
    Private lngMin As Long
    Private lngMax As Long
    Private lngNextNum As Long
    Private strFormat As String
    Private strCheckDigit As String
    ''' <summary>
    ''' Holds "NEW" when no record was found and "UPDATE" otherwise. PreserveAutoNumber uses it to
    ''' choose between INSERT and UPDATE.
    ''' </summary>
    Private MODE_FLG As String
    Private intUp_Cnt As Integer = 0

#End Region

#Region " Windows フォーム デザイナで生成されたコード "

    Public Sub New()
        MyBase.New()

        'この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Use this constructor whenever the form loads or GetNextTradeNumber is called, because both
    ''' read connection and chain data from Info.
    ''' </summary>
    Public Sub New(ByRef prmInfo As clsShareInfo)
        MyBase.New()

        'この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()

        Info = prmInfo
    End Sub
#End Region

#Region " 画面イベント処理 "
    Protected Overrides Sub OnLoad(ByVal e As System.EventArgs)
        Try
            MyBase.OnLoad(e)

            ' The screen controller must exist before any item setup or data read below, because
            ' every later step goes through scr.
            scr = New clsScreenCtl(Info.DBECTL, Info.CHAIN_CODE, Info.USER_CODE)
            scr.initScreen(Path.Combine(Info.DIR_CHAIN_XML, DISPLAY_ID & ".xml"))

            If Info.SYSTEM_OEM_FLG = 1 Then
                scr.setOEMPropertyS(Me.Icon, Me.BackgroundImage, Me.ctlPanel)
                Me.ctlToolBar_Exit.ImageList = Me.oemImageList
                Me.tbbExit.ImageIndex = 0
            End If

            Me.Text = scr.getMyTitle

            DISPLAY_NAME = Me.Text

            '' 画面項目名の設定
            scr.setSimpleObjectProperty(Me.lblCommnt)
            scr.setSimpleObjectProperty(Me.lblMin)
            scr.setSimpleObjectProperty(Me.lblMax)
            scr.setSimpleObjectProperty(Me.lblNextNum)
            scr.setSimpleObjectProperty(Me.lblFormat)
            scr.setSimpleObjectProperty(Me.lblCheckDigit)

            scr.setSimpleObjectProperty(Me.txtMin)
            scr.setSimpleObjectProperty(Me.txtMax)
            scr.setSimpleObjectProperty(Me.txtNextNum)
            scr.setSimpleObjectProperty(Me.txtFormat)
            scr.setSimpleObjectProperty(Me.cmbCheckDigit)

            scr.setSimpleObjectProperty(Me.txtMin_Sub)
            scr.setSimpleObjectProperty(Me.txtMax_Sub)
            scr.setSimpleObjectProperty(Me.txtNextNum_Sub)

            ' The combo items are filled before the record is read, so bound values and the
            ' default first-item selection have items to match.
            Call SetCombCheckDigit()

            Call GetAutoNumber()

            Info.setProcHistory("自動採番マスタ", "画面開始", 0)

        Catch ex As Exception
            MsgBox("画面の作成に失敗しました" & vbCrLf & ex.Message & vbCrLf & ex.StackTrace, MsgBoxStyle.Exclamation, DISPLAY_NAME)
            Info.setProcHistory("自動採番マスタ", "画面作成エラー", 9)
            ' If any setup step throws, the form is disposed instead of being left half built.
            MyBase.Dispose()
        End Try
    End Sub

    '画面終了
    Protected Overrides Sub OnClosing(ByVal e As System.ComponentModel.CancelEventArgs)
        Info.setProcHistory("自動採番マスタ", "画面終了", 0)
    End Sub

    Protected Overrides Sub OnClosed(ByVal e As System.EventArgs)
        ' Clearing scr here makes GetNextTradeNumber build a new controller if it is called after
        ' the form has closed.
        scr = Nothing
    End Sub

    Protected Sub ctlToolBar_ButtonClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles ctlToolBar_Exit.ButtonClick, ctlToolBar.ButtonClick

        Select Case CType(sender, Control).Name
            Case "ctlToolBar_Exit"
                Me.Close()
            Case "ctlToolBar"
                ' On the main toolbar only button index 0 (save) is handled; it saves only if
                ' validation passes first.
                Dim tb As Integer = ctlToolBar.Buttons.IndexOf(e.Button)
                Select Case tb
                    Case 0
                        '①保存
                        ' 入力項目の状態チェック
                        If LP_DataCheck() = False Then
                            Exit Sub
                        End If
                        ' オートナンバーマスタ更新処理
                        If Me.PreserveAutoNumber = True Then
                            MsgBox("保存しました", MsgBoxStyle.Information, DISPLAY_NAME)
                        Else
                            MsgBox("入力内容の保存に失敗しました", MsgBoxStyle.Critical, DISPLAY_NAME)
                        End If


                End Select
        End Select
    End Sub


#End Region

#Region " ローカルファンクション "

    ''' <summary>
    ''' Rebuilds the three preview boxes from the current format pattern. With a pattern of 000000
    ''' and a value of 42, the preview shows 000042.
    ''' </summary>
    Private Sub txt_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ctlToolBar.Click, txtFormat.Leave, txtMin.Leave, txtMax.Leave, txtNextNum.Leave
        Me.strFormat = Me.txtFormat.Text.Trim
        txtMin_Sub.Text = Format(txtMin.ValueText, strFormat)
        txtMax_Sub.Text = Format(txtMax.ValueText, strFormat)
        txtNextNum_Sub.Text = Format(txtNextNum.ValueText, strFormat)
    End Sub

    Private Sub txt_Change(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtFormat.TextChanged
        Me.strFormat = Me.txtFormat.Text.Trim
        txtMin_Sub.Text = Format(txtMin.ValueText, strFormat)
        txtMax_Sub.Text = Format(txtMax.ValueText, strFormat)
        txtNextNum_Sub.Text = Format(txtNextNum.ValueText, strFormat)
    End Sub

    ''' <summary>
    ''' オートナンバーマスタの読込。
    ''' </summary>
    Private Function GetAutoNumber() As Boolean

        Try
            ' A negative result from setSingleDBData means the read failed, so nothing is bound
            ' and the mode stays unset.
            If scr.setSingleDBData("GRP1") < 0 Then
                Return False
            End If

            If scr.getSingleDBDataCount("GRP1") = 0 Then
                Me.MODE_FLG = "NEW"
                ' For a new record the check-digit combo defaults to its first item when nothing
                ' is selected yet.
                If cmbCheckDigit.Items.Count > 0 Then
                    If cmbCheckDigit.SelectedIndex = -1 Then
                        cmbCheckDigit.SelectedIndex = 0
                    End If
                End If
            Else
                Me.MODE_FLG = "UPDATE"
                Dim dt As DataRow
                ' Only the first row of GRP1 is used; its columns are bound to the matching inputs
                ' by control name.
                scr.getSingleDBDataRow(dt, "GRP1", 0)

                scr.setSingleObjectDataBind(txtMin.Name, txtMin, dt)
                scr.setSingleObjectDataBind(txtMax.Name, txtMax, dt)
                scr.setSingleObjectDataBind(txtNextNum.Name, txtNextNum, dt)
                scr.setSingleObjectDataBind(txtFormat.Name, txtFormat, dt)
                scr.setSingleObjectDataBind(cmbCheckDigit.Name, cmbCheckDigit, dt)

            End If

            Me.strFormat = txtFormat.Text.Trim

            ' When the stored next number has passed the maximum, numbering wraps to the minimum.
            ' For example, with min 1, max 999999 and next 1000000, next becomes 1.
            If (Long.Parse(Me.txtNextNum.Text)) > (Long.Parse(Me.txtMax.Text)) Then
                Me.txtNextNum.Text = Me.txtMin.Text
            End If

            If (Long.Parse(Me.txtNextNum.Text)) > (Long.Parse(Me.txtMax.Text)) Then
                Me.txtNextNum.Text = Me.txtMin.Text
            End If

            Me.txtMin_Sub.Text = Format(Me.txtMin.ValueText, strFormat)
            Me.txtMax_Sub.Text = Format(Me.txtMax.ValueText, strFormat)
            Me.txtNextNum_Sub.Text = Format(Me.txtNextNum.ValueText, strFormat)


            Return True
        Catch ex As Exception
            MsgBox("自動採番マスタの読込に失敗しました" & vbCrLf & ex.StackTrace, MsgBoxStyle.Critical, DISPLAY_NAME)
            Return False
        End Try

    End Function

    ''' <summary>
    ''' 自動採番チェックデジット設定処理。
    ''' </summary>
    Private Sub SetCombCheckDigit()
        scr.setComboBoxItem(Me.cmbCheckDigit, Nothing)
    End Sub

#End Region

#Region "入力チェック"
    ''' <summary>
    ''' Runs the required-field check on the panel first and shows only the first message. The range
    ''' rules then require min &lt;= next &lt;= max and max &gt;= min.
    ''' </summary>
    Public Function LP_DataCheck() As Boolean
        Dim alErrMsg As System.Collections.ArrayList

        ''-------- 入力項目の必須入力チェック --------
        alErrMsg = scr.checkInputMustBe(Me.ctlPanel.Controls)

        If alErrMsg.Count <> 0 Then
            Call MsgBox(alErrMsg(0))
            Return False
        End If

        If txtNextNum.ValueText < txtMin.ValueText Then
            MsgBox("次回採番番号 >= 最小値で設定して下さい", MsgBoxStyle.Critical, DISPLAY_NAME)
            Return False
        End If
        If txtMax.ValueText < txtMin.ValueText Then
            MsgBox("最小値 < 最大値で設定して下さい", MsgBoxStyle.Critical, DISPLAY_NAME)
            Return False
        End If
        If txtNextNum.ValueText > txtMax.ValueText Then
            MsgBox("次回採番番号 <= 最大値で設定して下さい", MsgBoxStyle.Critical, DISPLAY_NAME)
            Return False
        End If
        ' The format must convert to zero, so a pattern made only of zeros, such as 000000,
        ' passes.
        If CDec(txtFormat.Text.Trim) <> 0 Then
            MsgBox("フォーマットは「0」で設定して下さい", MsgBoxStyle.Critical, DISPLAY_NAME)
            Return False
        End If

        Return True

    End Function

#End Region

#Region "修正処理"
    ''' <summary>
    ''' Builds one SQL statement from the inputs and runs it on the MASTER engine. It returns True
    ''' only when executeSQL returns 0.
    ''' </summary>
    Private Function PreserveAutoNumber() As Boolean
        ' オートナンバーマスタ更新処理
        Dim cls As clsBaseEngine
        Dim chktype As Integer
        ' An empty combo selection stores check type 0, meaning no check digit.
        If Trim(Me.cmbCheckDigit.SelectedItem) = String.Empty Then
            chktype = 0
        Else
            ' In split mode the stored type is the part of the combo text before the split
            ' character. Otherwise the whole trimmed text must parse as an integer.
            If Me.cmbCheckDigit.SplitMode = 1 Then
                chktype = Integer.Parse(cmbCheckDigit.Text.Split(CChar(Me.cmbCheckDigit.SplitChr))(0))
            Else
                chktype = Integer.Parse(cmbCheckDigit.Text.Trim)
            End If
        End If
        Try
            Me.lngMin = Convert.ToInt64(txtMin.ValueText)
            Me.lngMax = Convert.ToInt64(txtMax.ValueText)
            lngNextNum = Convert.ToInt64(txtNextNum.ValueText)
            Dim strFmt As String = txtFormat.Text.Trim

            ' Single quotes are doubled so that text values stay inside their SQL string literals.
            Dim chainCode As String = Replace(Me.Info.CHAIN_CODE, "'", "''")
            Dim userCode As String = Replace(Me.Info.USER_CODE, "'", "''")
            Dim fmtValue As String = Replace(strFmt, "'", "''")

            Dim sqlstr As String
            If Me.MODE_FLG = "NEW" Then
                ' モードがＮＥＷの場合は新規登録
                sqlstr = ""
                sqlstr += " INSERT INTO AUTO_TRADENUMBER " & vbCrLf
                ' The INSERT has no column list, so its values rely on the table's column order:
                ' chain, user, next, min, max, format, check type.
                sqlstr += " VALUES('" & chainCode & "', '" & userCode & "'," & lngNextNum & vbCrLf
                sqlstr += "," & Me.lngMin & "," & Me.lngMax & ",'" & fmtValue & "'," & chktype & ")" & vbCrLf
            Else
                ' ＵＰＤＡＴＥの場合は更新
                sqlstr = ""
                sqlstr += " UPDATE AUTO_TRADENUMBER " & vbCrLf
                sqlstr += " SET AT_NXT_TRADENUM = " & lngNextNum & vbCrLf
                sqlstr += " ,AT_MIN_NUM = " & Me.lngMin & vbCrLf
                sqlstr += " ,AT_MAX_NUM = " & Me.lngMax & vbCrLf
                sqlstr += " ,AT_FORMAT = '" & fmtValue & "'" & vbCrLf
                sqlstr += " ,AT_CHECK_DISIT = " & chktype & vbCrLf
                sqlstr += " WHERE AT_CHAIN_CD = '" & chainCode & "'" & vbCrLf
                sqlstr += " AND AT_CLAIM_CD = '" & userCode & "'" & vbCrLf
            End If

            Dim i As Integer
            Try
                cls = Me.Info.DBECTL.getEngine("MASTER")
            Catch ex As Exception
                Call MsgBox(ex.Message.ToString)

            End Try
            If Not IsNothing(cls) Then
                ' An engine that has not started is started before the statement runs.
                If Not cls.engineStatus Then
                    cls.engineStart(True)
                End If
            End If

            i = cls.executeSQL(sqlstr)
            ' An executeSQL result of 1 fails without a message, while 2 or more shows the
            ' engine's error text.
            If i = 1 Then
                Return False
            ElseIf i >= 2 Then
                MsgBox(cls.ERR_MSG, MsgBoxStyle.Critical, DISPLAY_NAME)
                Return False
            End If

            ' After a successful INSERT the mode becomes UPDATE, so a second save updates the row
            ' instead of inserting it again.
            MODE_FLG = "UPDATE"
            Return True
        Catch ex As Exception
            Call MsgBox(ex.Message.ToString & ex.StackTrace.ToString)

            Return False
        End Try
    End Function

#End Region

#Region "電話受注時の入力処理から呼ぶ"
    ''' <summary>
    ''' オートナンバーマスタの読込。
    ''' </summary>
    Public Function GetNextTradeNumber() As String
        ' Stays Nothing and is returned as such when the read fails or no row is found.
        Dim strm26ac As String
        Dim dt As DataRow
        Dim min As Long
        Dim max As Long
        Dim nextnum As Long
        Dim dgtype As Integer
        Dim wkFormat As String
        Try
            ' This lets the method work on a form that was never loaded or has closed, as long as
            ' it was constructed with share info.
            If IsNothing(Me.scr) Then
                scr = New clsScreenCtl(Info.DBECTL, Info.CHAIN_CODE, Info.USER_CODE)
                scr.initScreen(Path.Combine(Info.DIR_CHAIN_XML, DISPLAY_ID & ".xml"))
            End If
            If scr.setSingleDBData("GRP1") < 0 Then
                Return strm26ac
            End If

            scr.getSingleDBDataRow(dt, "GRP1", 0)
            If IsNothing(dt) Or IsDBNull(dt) Then
                Return strm26ac
            End If

            ' Columns holding DBNull leave their locals at 0 or Nothing.
            If Not IsDBNull(dt("AT_NXT_TRADENUM")) Then
                nextnum = dt("AT_NXT_TRADENUM")
            End If
            If Not IsDBNull(dt("AT_MIN_NUM")) Then
                min = dt("AT_MIN_NUM")
            End If
            If Not IsDBNull(dt("AT_MAX_NUM")) Then
                max = dt("AT_MAX_NUM")
            End If
            If Not IsDBNull(dt("AT_FORMAT")) Then
                wkFormat = dt("AT_FORMAT")
            End If
            If Not IsDBNull(dt("AT_CHECK_DISIT")) Then
                dgtype = dt("AT_CHECK_DISIT")
            End If

            ' The same wraparound as on the form: a next number above max is replaced by min
            ' before formatting. The stored counter is not changed here.
            If nextnum > max Then
                nextnum = min
            End If

            'チェックデジットの計算を行い取引番号を作る
            If dgtype = 0 Then
                strm26ac = Format(nextnum, wkFormat)
                Return strm26ac
            End If
            Dim intChkDigit As Integer = Convert.ToInt32(Me.CheckDidit_Calculation(nextnum, dgtype))
            ' The check digit is appended after the formatted number. For example, 1234 with
            ' pattern 000000 and type 1 gives 001234 followed by 1234 Mod 7 = 2, so 0012342.
            strm26ac = Format(nextnum, wkFormat) & intChkDigit

            Return strm26ac
        Catch ex As Exception
            Call MsgBox(ex.Message.ToString & vbCrLf & ex.StackTrace.ToString)

        End Try
    End Function


    ''' <summary>
    ''' Type 1 takes the number mod 7, giving a single digit from 0 to 6. Type 0 and unknown types
    ''' return 0.
    ''' </summary>
    Public Function CheckDidit_Calculation(ByVal prmnum As Long, ByVal prmdigit As Integer) As Decimal
        Dim result As Decimal
        Try
            Select Case prmdigit
                Case 0 ' チェック無し
                Case 1 ' 法人マスタチェック
                    result = prmnum Mod 7
            End Select
            Return result

        Catch ex As Exception
            Call MsgBox(ex.Message.ToString & vbCrLf & ex.StackTrace.ToString)
        End Try

    End Function

#End Region

End Class
