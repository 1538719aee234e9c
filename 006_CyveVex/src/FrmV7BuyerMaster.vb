' Maintains buyer master records in a general-purpose XML file, where each record is stored as
' four items (code, GLN, name, kana) keyed by a buyer code and buyer GLN pair. The screen switches
' between a key panel and a data panel, tracked by PANEL_CTL ("KEY" or "DATA") and FLG_MODE
' ("NEW", "UPDATE", "DELETE" or empty). Toolbar clicks and function keys both go through
' LP_ControlEvent, which validates, reads the record, and on commit writes through gnXml and
' rebuilds both combo lists. OnLoad must run first, because it creates scr and gnXml, which almost
' every other method uses. The combo handlers detach themselves while they set the other combo, so
' their own edits do not retrigger them.
Imports System.IO

Public Class FrmV7BuyerMaster
  Inherits System.Windows.Forms.Form

  '共通クラス
  Private Info As IT2ShareInfo.clsShareInfo
  ''' <summary>
  ''' Screen helper created in OnLoad; it supplies the title, mandatory-input checks and colouring,
  ''' and the extra values that name the row sets read for the combos.
  ''' </summary>
  Private scr As IT2ScreenCtl.clsScreenCtl
  ''' <summary>
  ''' Wrapper over the buyer XML file, created in OnLoad; every read, setNewData, delValue and
  ''' xmlFileMake call goes through this one instance.
  ''' </summary>
  Private gnXml As IT2CommonLib.clsGeneralXml
  ''' <summary>
  ''' While True, each Set*CmbBox call clears its combo text before reloading; if False, the text is
  ''' kept for that one call and the flag is set back to True.
  ''' </summary>
  Private CMB_EMPTY_FLG As Boolean = True
  ''' <summary>
  ''' "KEY" while the key panel is active, and "DATA" after a successful read; it drives
  ''' LP_SetDisplayStatus and decides which fields LP_DataCheckProc validates.
  ''' </summary>
  Private PANEL_CTL As String = String.Empty
  ''' <summary>
  ''' Pending operation chosen from the key panel; the commit branch dispatches on it and then
  ''' resets it to empty.
  ''' </summary>
  Private FLG_MODE As String = String.Empty

  'キーID
  Private Const DISPLAY_ID As String = "DISP_FrmV7BuyerMaster"
  ''' <summary>
  ''' Column names in the DataRows returned by gnXml; in GLN rows, KEY2 is compared with the buyer
  ''' code and VALUE with the GLN.
  ''' </summary>
  Private Const KEY2 As String = "KEY2"
  Private Const KEY3 As String = "KEY3"
  Private Const VALUE As String = "VALUE"
  ''' <summary>
  ''' Item names passed as the first argument to gnXml; together with the code and GLN text they
  ''' address one stored value.
  ''' </summary>
  Private Const BUYER_CD As String = "BUYER_CD"
  Private Const BUYER_GLN As String = "BUYER_GLN"
  Private Const BUYER_NAME As String = "BUYER_NAME"
  Private Const BUYER_KANA As String = "BUYER_KANA"
  ''' <summary>
  ''' Names resolved through scr.getExtraValue to get the keys of the row sets behind the code combo
  ''' and the GLN combo.
  ''' </summary>
  Private Const CD_KEY As String = "CD_KEY"
  Private Const GLN_KEY As String = "GLN_KEY"
  Private Const GN_ID As String = "GN_BuyerManage"

  ''' <summary>
  ''' Replaced with the screen title from scr in OnLoad.
  ''' </summary>
  Private DISPLAY_NAME As String = "FrmV7BuyerMaster"

#Region "メソッド：新規生成メソッド"

  Public Sub New()
    MyBase.New()

    'この呼び出しは、Windows フォーム デザイナで必要です。
    InitializeComponent()
    'InitializeComponent() 呼び出しの後で初期化を追加します。
  End Sub

  ''' <summary>
  ''' Stores the shared info that OnLoad reads for the XML directory, database control, chain code,
  ''' user code and history logging; the parameterless constructor leaves Info unset.
  ''' </summary>
  Public Sub New(ByRef prmInfo As IT2ShareInfo.clsShareInfo)
    MyBase.New()

    'この呼び出しは、Windows フォーム デザイナで必要です。
    InitializeComponent()
    'InitializeComponent() 呼び出しの後で初期化を追加します。
    Info = prmInfo
  End Sub

#End Region

#Region "ツールバーイベント"

  ''' <summary>
  ''' Both toolbars share this handler and are told apart by control name; the position of the
  ''' clicked button is used as the action code, so reordering the buttons changes which action
  ''' runs.
  ''' </summary>
  Private Sub ctlToolBar_ButtonClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles ctlToolBar.ButtonClick, ctlToolBar_Exit.ButtonClick
    Try
      Select Case DirectCast(sender, Control).Name
        Case "ctlToolBar_Exit"
          Me.Close()
        Case "ctlToolBar"
          Call LP_ControlEvent(ctlToolBar.Buttons.IndexOf(e.Button))
      End Select

    Catch oExcept As System.Exception
      MsgBox("画面処理に失敗しました" & ControlChars.CrLf & oExcept.Message & ControlChars.CrLf & oExcept.StackTrace, MsgBoxStyle.Critical, Me.Text)
    End Try
  End Sub

#End Region

#Region "画面制御"

#Region "ボタン制御"
  ''' <summary>
  ''' Action codes: 0 returns to the key panel, 1/2/3 choose new/update/delete and load the record,
  ''' 4 commits; ProcessCmdKey uses the same codes.
  ''' </summary>
  Private Sub LP_ControlEvent(ByVal para As Integer)

    Try
      Dim errmsg As String = String.Empty


      Select Case para
        Case 0
          FLG_MODE = String.Empty
          PANEL_CTL = "KEY"
          Call LP_InitForm()

        Case 1           '新規モード
          'チェック
          If Not LP_DataCheckProc() Then Exit Sub
          ' The mode must be set before the read, because LP_DataReadProc treats NEW differently
          ' (absence is success); on failure the mode is cleared and PANEL_CTL stays "KEY".
          FLG_MODE = "NEW"
          'データの再読込
          If LP_DataReadProc(errmsg) = True Then
            PANEL_CTL = "DATA"
          Else
            FLG_MODE = String.Empty
            'エラーがある場合行く末を終了させない。
            MsgBox(errmsg, MsgBoxStyle.Information, Me.Text)
          End If

        Case 2           '更新モード
          'チェック
          If Not LP_DataCheckProc() Then Exit Sub
          FLG_MODE = "UPDATE"
          'データの再読込
          If LP_DataReadProc(errmsg) Then
            PANEL_CTL = "DATA"
          Else
            FLG_MODE = String.Empty
            'エラーがある場合行く末を終了させない。
            MsgBox(errmsg, MsgBoxStyle.Information, Me.Text)
          End If


        Case 3           '削除モード
          'チェック
          If Not LP_DataCheckProc() Then Exit Sub
          FLG_MODE = "DELETE"
          'データの再読込
          If LP_DataReadProc(errmsg) Then
            PANEL_CTL = "DATA"
          Else
            FLG_MODE = String.Empty
            'エラーがある場合行く末を終了させない。
            MsgBox(errmsg, MsgBoxStyle.Information, Me.Text)
          End If

        Case 4
          'チェック
          If Not LP_DataCheckProc() Then Exit Sub

          ' Commit acts only from the data panel; from the key panel nothing is written, but the
          ' button state is still refreshed below.
          If PANEL_CTL <> "KEY" Then
            ' The write procs return True or throw; a thrown exception leaves this method before
            ' the reset below, and the toolbar or function-key handler shows it in a message box.
            Select Case FLG_MODE
              Case "NEW"
                '追加処理
                If Not LP_InsertProc() Then
                  MsgBox("データの追加に失敗しました", MsgBoxStyle.Exclamation, Me.Text)
                End If
              Case "UPDATE"
                '更新処理
                If Not LP_UpdateProc() Then
                  MsgBox("データ更新に失敗しました", MsgBoxStyle.Exclamation, Me.Text)
                End If
              Case "DELETE"
                '削除処理
                If Not LP_DeleteProc() Then
                  MsgBox("データ削除に失敗しました", MsgBoxStyle.Exclamation, Me.Text)
                End If
            End Select

            PANEL_CTL = "KEY"
            FLG_MODE = String.Empty

            ' Rebuilds both lists from the file so added or deleted codes and GLNs appear, then
            ' clears the inputs for the next key entry.
            Call SetBuyerCdCmbBox()
            Call SetBuyerGLNCmbBox()
            Call LP_InitForm()
          End If
      End Select

      'ボタンコントロール
      Call LP_SetDisplayStatus()

    Catch oExcept As System.Exception
      Throw oExcept
    End Try
  End Sub

#End Region

#Region "コンボボックスイベント制御"

  ''' <summary>
  ''' Each attach is paired with a detach in the change handlers; attaching twice in a row would
  ''' make each event run the handler twice.
  ''' </summary>
  Public Overridable Sub setComboHandle(ByVal setMode As Boolean)

    Try
      If setMode = True Then
        AddHandler cmbBuyerCd.SelectedIndexChanged, AddressOf LP_CmbChanged
        AddHandler cmbBuyerGLN.SelectedIndexChanged, AddressOf LP_CmbChanged
        AddHandler cmbBuyerCd.KeyDown, AddressOf LP_CmbEnter
        AddHandler cmbBuyerGLN.KeyDown, AddressOf LP_CmbEnter
      Else
        RemoveHandler cmbBuyerCd.SelectedIndexChanged, AddressOf LP_CmbChanged
        RemoveHandler cmbBuyerGLN.SelectedIndexChanged, AddressOf LP_CmbChanged
        RemoveHandler cmbBuyerCd.KeyDown, AddressOf LP_CmbEnter
        RemoveHandler cmbBuyerGLN.KeyDown, AddressOf LP_CmbEnter
      End If

    Catch ex As Exception
      Throw ex
    End Try

  End Sub

#End Region

#Region "画面表示制御"

  ''' <summary>
  ''' The data panel is left disabled in DELETE mode, so the loaded values are read-only there;
  ''' OnClosing reads ctlDataPanel.Enabled as the "editing" signal, so delete mode closes without a
  ''' prompt.
  ''' </summary>
  Private Sub LP_SetDisplayStatus()
    Try
      Select Case PANEL_CTL
        Case "KEY"
          tbbExit.Enabled = True
          tbbHome.Enabled = False
          tbbNew.Enabled = True
          tbbUpdate.Enabled = True
          tbbDelete.Enabled = True
          tbbCommit.Enabled = False
          ctlKeyPanel.Enabled = True
          ctlDataPanel.Enabled = False
        Case "DATA"
          tbbExit.Enabled = True
          tbbHome.Enabled = True
          tbbNew.Enabled = False
          tbbUpdate.Enabled = False
          tbbDelete.Enabled = False
          tbbCommit.Enabled = True
          ctlKeyPanel.Enabled = False
          If FLG_MODE = "DELETE" Then
            ctlDataPanel.Enabled = False
          Else
            ctlDataPanel.Enabled = True
          End If
          If FLG_MODE = "NEW" Or FLG_MODE = "UPDATE" Then
            txtBuyerName.Focus()
          End If
      End Select

    Catch ex As Exception
      Throw ex
    End Try
  End Sub

  ''' <summary>
  ''' Also resets the mandatory-input colouring on both panels through scr.
  ''' </summary>
  Private Sub LP_InitForm()
    Try
      cmbBuyerCd.Text = String.Empty
      cmbBuyerGLN.Text = String.Empty
      txtBuyerName.Text = String.Empty
      txtBuyerKANA.Text = String.Empty
      cmbBuyerGLN.Focus()

      '必須入力色の初期化
      scr.initInputMustBe(ctlKeyPanel.Controls)
      scr.initInputMustBe(ctlDataPanel.Controls)

    Catch ex As Exception
      Throw ex
    End Try
  End Sub

#End Region

#End Region

#Region "データ処理"

  ''' <summary>
  ''' On the key panel, every mandatory control is checked and only the first message is shown; on
  ''' the data panel, name is checked before kana. Returns False once a message has been shown.
  ''' </summary>
  Private Function LP_DataCheckProc() As Boolean
    Dim errList As ArrayList = Nothing
    Try
      Dim nameMsg As String = Nothing
      Dim kanaMsg As String = Nothing
      Dim isData As Boolean = False

      If PANEL_CTL = "KEY" Then
        errList = scr.checkInputMustBe(ctlKeyPanel.Controls)
      Else
        isData = True
        nameMsg = scr.checkInputMustBe(txtBuyerName)
        kanaMsg = scr.checkInputMustBe(txtBuyerKANA)
      End If

      If isData = False Then
        If errList.Count <> 0 Then
          MsgBox(errList(0), MsgBoxStyle.Exclamation, Me.Text)
          Return False
        End If
      Else
        If Not nameMsg Is Nothing Then
          MsgBox(nameMsg, MsgBoxStyle.Exclamation, Me.Text)
          Return False
        End If
        If Not kanaMsg Is Nothing Then
          MsgBox(kanaMsg, MsgBoxStyle.Exclamation, Me.Text)
          Return False
        End If
      End If

      Return True

    Catch ex As Exception
      Throw ex
    End Try
  End Function

  ''' <summary>
  ''' Looks up BUYER_GLN rows for the code and GLN pair. Found in UPDATE/DELETE mode: loads name and
  ''' kana and returns True. Not found in NEW mode: runs duplicate checks. Any other case falls to
  ''' the error text at the end.
  ''' </summary>
  Private Function LP_DataReadProc(ByRef errMsg As String) As Boolean
    Dim rows() As DataRow = Nothing
    Try
      Dim buyerCdVal As String = cmbBuyerCd.Text
      Dim buyerGlnVal As String = cmbBuyerGLN.Text

      gnXml.getDataRowAry(rows, BUYER_GLN, buyerCdVal, buyerGlnVal)
      ' A Nothing result skips every branch and reaches the error message at the end.
      If IsNothing(rows) = False Then
        If rows.Length > 0 Then
          For Each row As DataRow In rows
            If FLG_MODE <> "NEW" Then
              txtBuyerName.Text = gnXml.getValue(BUYER_NAME, buyerCdVal, buyerGlnVal)
              txtBuyerKANA.Text = gnXml.getValue(BUYER_KANA, buyerCdVal, buyerGlnVal)
              Return True
            End If
          Next
        Else
          If FLG_MODE = "NEW" Then
            ' CDbl requires numeric text; a non-numeric entry throws, and the caller's handler
            ' reports it. Example: code "0" with GLN "123" takes the GLN-only branch below.
            If CDbl(buyerCdVal) = 0 AndAlso CDbl(buyerGlnVal) = 0 Then
              Dim glnRows() As DataRow = Nothing
              gnXml.getDataRowAry(glnRows, scr.getExtraValue(GLN_KEY))
              Dim hitCount As Integer = 0
              ' When both values are zero, GLN rows whose KEY2 and VALUE both match are counted;
              ' the first match sets hitCount to 1 and a second match returns the error, so a
              ' single existing (0,0) row still passes.
              For Each glnRow As DataRow In glnRows
                If buyerCdVal = glnRow(KEY2) AndAlso buyerGlnVal = glnRow(VALUE) Then
                  If hitCount = 1 Then
                    errMsg = "発注者コード[" & buyerCdVal & "]・発注者GLN[" & buyerGlnVal & "]は既に登録済みです"
                    Return False
                  End If
                  hitCount = 1
                End If
              Next
              Return True

            ElseIf CDbl(buyerCdVal) = 0 Then
              ' With a zero code, only the GLN is checked against the combo items; those items
              ' come from the last SetBuyerGLNCmbBox rebuild, not from a fresh read.
              For i As Integer = 0 To cmbBuyerGLN.Items.Count - 1
                If buyerGlnVal = cmbBuyerGLN.Items(i) Then
                  errMsg = "発注者GLN[" & buyerGlnVal & "]は既に登録済みです"
                  Return False
                End If
              Next
              Return True

            ElseIf CDbl(buyerGlnVal) = 0 Then
              For i As Integer = 0 To cmbBuyerCd.Items.Count - 1
                If buyerCdVal = cmbBuyerCd.Items(i) Then
                  errMsg = "発注者コード[" & buyerCdVal & "]は既に登録済みです"
                  Return False
                End If
              Next
              Return True

            Else
              ' With both values nonzero, neither the code nor the GLN may already be listed.
              ' Example: code "5" is accepted only if "5" is not an item of cmbBuyerCd, and the
              ' same holds for the GLN.
              For i As Integer = 0 To cmbBuyerCd.Items.Count - 1
                If buyerCdVal = cmbBuyerCd.Items(i) Then
                  errMsg = "発注者コード[" & buyerCdVal & "]は既に登録済みです"
                  Return False
                End If
              Next
              For i As Integer = 0 To cmbBuyerGLN.Items.Count - 1
                If buyerGlnVal = cmbBuyerGLN.Items(i) Then
                  errMsg = "発注者GLN[" & buyerGlnVal & "]は既に登録済みです"
                  Return False
                End If
              Next
              Return True
            End If
          End If
        End If
      End If

      ' Reached when NEW finds an existing row, or when UPDATE/DELETE finds none.
      If FLG_MODE = "NEW" Then
        errMsg = "発注者コード[" & buyerCdVal & "]・発注者GLN[" & buyerGlnVal & "]は既に登録済みです"
      Else
        errMsg = "発注者コード[" & buyerCdVal & "]・発注者GLN[" & buyerGlnVal & "]は登録されていません"
      End If
      Return False

    Catch ex As Exception
      Throw ex
    End Try
  End Function

  ''' <summary>
  ''' Removes the four items for the current code and GLN, then adds them again with the edited name
  ''' and kana; each inner call writes the file, and a final write follows. Code and GLN cannot
  ''' change here because the key panel is disabled in data mode.
  ''' </summary>
  Private Function LP_UpdateProc() As Boolean
    Try
      Call LP_DeleteProc()
      Call LP_InsertProc()
      If gnXml.xmlFileMake() = False Then
        Throw New Exception(gnXml.ERR_MSG)
      End If
      Return True

    Catch ex As Exception
      Throw ex
    End Try
  End Function

  ''' <summary>
  ''' Each of the four items is stored under the code and GLN pair, and the file is written at once;
  ''' a failed write throws with the wrapper's error text.
  ''' </summary>
  Private Function LP_InsertProc() As Boolean
    Try
      Dim buyerCdVal As String = cmbBuyerCd.Text
      Dim buyerGlnVal As String = cmbBuyerGLN.Text

      gnXml.setNewData(BUYER_CD, buyerCdVal, buyerGlnVal, buyerCdVal)
      gnXml.setNewData(BUYER_GLN, buyerCdVal, buyerGlnVal, buyerGlnVal)
      gnXml.setNewData(BUYER_NAME, buyerCdVal, buyerGlnVal, txtBuyerName.Text)
      gnXml.setNewData(BUYER_KANA, buyerCdVal, buyerGlnVal, txtBuyerKANA.Text)

      If gnXml.xmlFileMake() = False Then
        Throw New Exception(gnXml.ERR_MSG)
      End If
      Return True

    Catch ex As Exception
      Throw ex
    End Try
  End Function

  ''' <summary>
  ''' Removes all four items addressed by the current code and GLN, then writes the file; a failed
  ''' write throws with gnXml.ERR_MSG.
  ''' </summary>
  Private Function LP_DeleteProc() As Boolean
    Try
      Dim buyerCdVal As String = cmbBuyerCd.Text
      Dim buyerGlnVal As String = cmbBuyerGLN.Text

      gnXml.delValue(BUYER_CD, buyerCdVal, buyerGlnVal)
      gnXml.delValue(BUYER_GLN, buyerCdVal, buyerGlnVal)
      gnXml.delValue(BUYER_NAME, buyerCdVal, buyerGlnVal)
      gnXml.delValue(BUYER_KANA, buyerCdVal, buyerGlnVal)

      If gnXml.xmlFileMake() = False Then
        Throw New Exception(gnXml.ERR_MSG)
      End If
      Return True

    Catch ex As Exception
      Throw ex
    End Try
  End Function

#End Region

#Region "セットコンボボックス処理"

  ''' <summary>
  ''' Puts a blank first item, then each distinct VALUE string from the code row set in first-seen
  ''' order, using prevList to skip duplicates; MySorted is called only when rows were returned.
  ''' </summary>
  Private Sub SetBuyerCdCmbBox()
    Try
      Dim prevList As ArrayList = New ArrayList
      If CMB_EMPTY_FLG = True Then
        cmbBuyerCd.Text = String.Empty
      Else
        CMB_EMPTY_FLG = True
      End If

      cmbBuyerCd.Items.Clear()
      cmbBuyerCd.Items.Add("")

      Dim val As String
      Dim num As Integer
      Dim rows() As DataRow = Nothing
      gnXml.getDataRowAry(rows, scr.getExtraValue(CD_KEY))
      If IsNothing(rows) = False Then

        For Each row As DataRow In rows
          val = CType(row(VALUE), String)
          num = prevList.IndexOf(val)
          If num < 0 Then
            cmbBuyerCd.Items.Add(row(VALUE))
            prevList.Add(val)
          End If
        Next

        cmbBuyerCd.MySorted(0)
      End If
    Catch ex As Exception
      Throw ex
    End Try

  End Sub

  ''' <summary>
  ''' Same rebuild as the code combo, using the GLN row set.
  ''' </summary>
  Private Sub SetBuyerGLNCmbBox()

    Try
      Dim prevList As ArrayList = New ArrayList
      If CMB_EMPTY_FLG = True Then
        cmbBuyerGLN.Text = String.Empty
      Else
        CMB_EMPTY_FLG = True
      End If

      cmbBuyerGLN.Items.Clear()
      cmbBuyerGLN.Items.Add("")

      Dim val As String
      Dim num As Integer


      Dim rows() As DataRow = Nothing
      gnXml.getDataRowAry(rows, scr.getExtraValue(GLN_KEY))
      If IsNothing(rows) = False Then
        For Each row As DataRow In rows
          val = CType(row(VALUE), String)
          num = prevList.IndexOf(val)
          If num < 0 Then
            cmbBuyerGLN.Items.Add(row(VALUE))
            prevList.Add(val)
          End If
        Next

        cmbBuyerGLN.MySorted(0)
      End If

    Catch ex As Exception
      Throw ex
    End Try
  End Sub

  ''' <summary>
  ''' Collects the distinct KEY2 codes of the GLN rows whose VALUE equals the chosen GLN. Example:
  ''' if GLN "100" maps to codes "1" and "2", the count is 2 and the code text is cleared; only a
  ''' single match is filled in.
  ''' </summary>
  Private Sub customBuyerCdCmbBox()
    Try
      Dim prevList As ArrayList = New ArrayList

      'コンボボックスの選択値から発注者コードコンボボックスの値を作成
      Dim BuyerGLNVal As String = cmbBuyerGLN.Text
      Dim BuyerCdVal As String

      Dim rows() As DataRow = Nothing
      gnXml.getDataRowAry(rows, scr.getExtraValue(GLN_KEY))
      If IsNothing(rows) = False Then

        For Each row As DataRow In rows
          If BuyerGLNVal = row(VALUE) Then
            If prevList.Contains(row(KEY2)) = False Then
              prevList.Add(row(KEY2))
            End If
          End If
        Next

        If prevList.Count = 1 Then
          BuyerCdVal = prevList(0).ToString()
          cmbBuyerCd.Text = BuyerCdVal
        Else
          cmbBuyerCd.Text = String.Empty
        End If
      End If
    Catch ex As Exception
      Throw ex
    End Try
  End Sub


  ''' <summary>
  ''' Collects the distinct KEY3 values of the GLN rows whose KEY2 equals the chosen code, and fills
  ''' the GLN text only when exactly one is found.
  ''' </summary>
  Private Sub customBuyerGLNCmbBox()
    Try
      Dim prevList As ArrayList = New ArrayList

      'コンボボックスの選択値から発注者GLNコンボボックスの値を作成
      Dim BuyerCdVal As String = cmbBuyerCd.Text
      Dim BuyerGLNVal As String

      Dim rows() As DataRow = Nothing
      gnXml.getDataRowAry(rows, scr.getExtraValue(GLN_KEY))
      If IsNothing(rows) = False Then

        For Each row As DataRow In rows
          If BuyerCdVal = row(KEY2) Then
            If prevList.Contains(row(KEY3)) = False Then
              prevList.Add(row(KEY3))
            End If
          End If
        Next

        If prevList.Count = 1 Then
          BuyerGLNVal = prevList(0).ToString()
          cmbBuyerGLN.Text = BuyerGLNVal
        Else
          cmbBuyerGLN.Text = String.Empty
        End If
      End If
    Catch ex As Exception
      Throw ex
    End Try
  End Sub


  ''' <summary>
  ''' Returns without acting until OnLoad has created scr, and again after OnClosed clears it; an
  ''' empty code clears the GLN text.
  ''' </summary>
  Private Sub RemakeBuyerGLNCmbBox()

    Try
      If IsNothing(scr) = True Then
        Exit Sub
      End If

      If String.IsNullOrEmpty(cmbBuyerCd.Text) = False Then
        Call customBuyerGLNCmbBox()
      Else
        cmbBuyerGLN.Text = String.Empty
      End If

    Catch ex As Exception
      Throw ex
    End Try

  End Sub

  ''' <summary>
  ''' Mirror of RemakeBuyerGLNCmbBox: a chosen GLN fills the code, and an empty GLN clears the code.
  ''' </summary>
  Private Sub RemakeBuyerCdCmbBox()

    Try
      If IsNothing(scr) = True Then
        Exit Sub
      End If

      If String.IsNullOrEmpty(cmbBuyerGLN.Text) = False Then
        Call customBuyerCdCmbBox()
      Else
        cmbBuyerCd.Text = String.Empty
      End If

    Catch ex As Exception
      Throw ex
    End Try

  End Sub

#End Region

#Region "画面操作イベント"

  ''' <summary>
  ''' Handlers are detached while the other combo's text is set, so that change does not fire this
  ''' handler again; they are attached again afterwards.
  ''' </summary>
  Private Sub LP_CmbChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
    Try
      Call setComboHandle(False)
      'ユーザコード変更時
      Select Case DirectCast(sender, IT2CommonLib.IT2EXCcmbBox).Name
        Case "cmbBuyerCd"
          Call RemakeBuyerGLNCmbBox()
        Case "cmbBuyerGLN"
          Call RemakeBuyerCdCmbBox()
      End Select
      Call setComboHandle(True)
    Catch oExcept As Exception
      MsgBox("画面の処理に失敗しました" & ControlChars.CrLf & oExcept.Message.ToString() & ControlChars.CrLf & oExcept.StackTrace.ToString(), MsgBoxStyle.Critical, Me.Text)
    End Try
  End Sub

  ''' <summary>
  ''' Enter does the same sync as a selection change, so typed values also fill the other combo;
  ''' KeyPreview is turned off while it runs.
  ''' </summary>
  Private Sub LP_CmbEnter(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs)
    Try
      Me.KeyPreview = False
      If e.KeyCode = Keys.Enter Then
        Call setComboHandle(False)
        'ユーザコード変更時
        Select Case DirectCast(sender, IT2CommonLib.IT2EXCcmbBox).Name
          Case "cmbBuyerCd"
            Call RemakeBuyerGLNCmbBox()
          Case "cmbBuyerGLN"
            Call RemakeBuyerCdCmbBox()
        End Select
        Call setComboHandle(True)
      End If
      Me.KeyPreview = True
    Catch oExcept As Exception
      MsgBox("画面の処理に失敗しました" & ControlChars.CrLf & oExcept.Message.ToString() & ControlChars.CrLf & oExcept.StackTrace.ToString(), MsgBoxStyle.Critical, Me.Text)
    End Try
  End Sub

  ''' <summary>
  ''' Each function key acts only while the matching toolbar button is enabled, so the keys follow
  ''' the same state as the buttons. F10 is swallowed, F12 closes, and other keys go to the base
  ''' class; returning True marks the key as handled.
  ''' </summary>
  Protected Overrides Function ProcessCmdKey(ByRef msg As System.Windows.Forms.Message, ByVal keyData As System.Windows.Forms.Keys) As Boolean
    Try
      Me.KeyPreview = False
      Select Case keyData
        Case Keys.F2
          If tbbNew.Enabled Then
            Call LP_ControlEvent(1)
          End If
          Return True
        Case Keys.F3
          If tbbUpdate.Enabled Then
            Call LP_ControlEvent(2)
          End If
          Return True
        Case Keys.F4
          If tbbCommit.Enabled Then
            Call LP_ControlEvent(4)
          End If
          Return True
        Case Keys.F8
          If tbbDelete.Enabled Then
            Call LP_ControlEvent(3)
          End If
          Return True
        Case Keys.F9
          If tbbHome.Enabled Then
            Call LP_ControlEvent(0)
          End If
          Return True
        Case Keys.F10
          Return True
        Case Keys.F12
          Me.Close()
          Return True
        Case Else
          Return MyBase.ProcessCmdKey(msg, keyData)
      End Select

    Catch oExcept As System.Exception
      MsgBox("画面処理に失敗しました" & ControlChars.CrLf & oExcept.Message & ControlChars.CrLf & oExcept.StackTrace, MsgBoxStyle.Critical, Me.Text)
    Finally
      ' Runs on every return path, so KeyPreview is restored even when a Return inside the Select
      ' exits the method.
      Me.KeyPreview = True
    End Try
    ' Reached only after an exception has been caught and reported.
    Return False
  End Function

#End Region

#Region "Formイベント"

  ''' <summary>
  ''' The order matters: scr must exist before the screen definition and control setup, and gnXml
  ''' before the combos are filled. Handlers are attached last, so the initial fill does not run
  ''' LP_CmbChanged. Any failure shows a message, logs history code 9 and disposes the form.
  ''' </summary>
  Protected Overrides Sub OnLoad(ByVal e As System.EventArgs)
    Try
      ' 画面構築前処理 ===================================================
      Call MyBase.OnLoad(e)
      Me.Refresh()

      ' 初期検索条件設定 =================================================
      PANEL_CTL = "KEY"

      ' 画面スキーマ定義+コントロール配置 ===============================
      ' 画面クラス生成
      scr = New IT2ScreenCtl.clsScreenCtl(Info.DBECTL, Info.CHAIN_CODE, Info.USER_CODE)

      ' コントロール定義生成
      scr.initScreen(Path.Combine(Info.DIR_CHAIN_XML, DISPLAY_ID & ".xml"))

      ' タイトル設定
      Me.Text = scr.getMyTitle()
      ' Copies the title loaded from the screen definition.
      DISPLAY_NAME = Me.Text

      ' 画面項目クラス生成
      scr.setSimpleObjectProperty(cmbBuyerCd)
      scr.setSimpleObjectProperty(cmbBuyerGLN)
      scr.setSimpleObjectProperty(txtBuyerName)
      scr.setSimpleObjectProperty(txtBuyerKANA)

      scr.setSimpleObjectProperty(lblBuyerCd)
      scr.setSimpleObjectProperty(lblBuyerGLN)
      scr.setSimpleObjectProperty(lblBuyerName)
      scr.setSimpleObjectProperty(lblBuyerKANA)

      ' 汎用マスタ情報設定
      gnXml = New IT2CommonLib.clsGeneralXml(Path.Combine(Info.DIR_CHAIN_XML, GN_ID & ".xml"))
      ' If the buyer file cannot be opened for writing, the form cannot save, so loading is
      ' stopped through the catch below.
      If gnXml.initWriteXml() = False Then
        Throw New Exception("発注者情報ファイルの読み込みに失敗しました")
      End If


      ' 最新の状態にアップデート
      Call SetBuyerCdCmbBox()
      Call SetBuyerGLNCmbBox()


      'ボタンコントロール
      Call LP_SetDisplayStatus()

      'コンボボックスイベント付加
      Call setComboHandle(True)

      ' 操作履歴（開始）
      Info.setProcHistory("発注者マスタ", "画面開始", 0)

    Catch oExcept As System.Exception

      ' 例外が発生した時の処理
      MsgBox("画面の作成に失敗しました" & ControlChars.CrLf & oExcept.Message & ControlChars.CrLf & oExcept.StackTrace, _
       MsgBoxStyle.Critical, Me.Text)

      ' 操作履歴（開始エラー）
      Info.setProcHistory("発注者マスタ", "画面作成エラー", 9)

      ' Disposing here closes the form, which was not built completely.
      Me.Dispose()
    End Try
  End Sub

  ''' <summary>
  ''' An enabled data panel means NEW or UPDATE is in progress; answering No cancels the close and
  ''' skips the end-of-screen history entry. A history write failure is only reported, and the close
  ''' continues.
  ''' </summary>
  Protected Overrides Sub OnClosing(ByVal e As System.ComponentModel.CancelEventArgs)
    Try
      ' 画面終了前処理 ===================================================
      If Me.ctlDataPanel.Enabled = True Then
        If MsgBox("編集中です。編集中の情報を破棄してもよろしいですか？", MsgBoxStyle.YesNo + MsgBoxStyle.Question, Me.Text) = MsgBoxResult.No Then
          e.Cancel = True
          Exit Sub
        End If
      End If

      ' 操作履歴（終了）
      Info.setProcHistory("発注者マスタ", "画面終了", 0)

    Catch oExcept As System.Exception

      MsgBox("履歴の書き込みに失敗しました" & ControlChars.CrLf & oExcept.Message & ControlChars.CrLf & oExcept.StackTrace, _
      MsgBoxStyle.Critical, Me.Text)

      ' 履歴の書込みに失敗してもここでは処理を中断しない
    End Try
  End Sub

  Protected Overrides Sub OnClosed(ByVal e As System.EventArgs)
    Try
      ' Clearing scr makes the Remake methods return early if a combo event fires during teardown.
      scr = Nothing
      ' 画面終了後処理 ===================================================

    Catch oExcept As System.Exception
      MsgBox("画面の終了に失敗しました" & ControlChars.CrLf & oExcept.Message & ControlChars.CrLf & oExcept.StackTrace, _
      MsgBoxStyle.Critical, Me.Text)
    End Try
  End Sub

#End Region

End Class
