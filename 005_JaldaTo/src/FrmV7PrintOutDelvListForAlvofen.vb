' Print-out screen for delivery lists that picks a report layout, builds its typed data set and
' collects the search conditions for the query. The constructor picks the screen definition, and
' setWhereComboBox and the report radio buttons prepare the condition combo boxes. makeSQLWhere
' adds the base conditions, the processed-status filter and the trade-number filter. makeXsdDs
' then picks a builder class by report ID and hands the built data set to the print procedure. For
' the two ALVOFEN_TA2 layouts, getJushoAndTel first reads the address and phone number through a
' database engine.
Imports IT2CommonLib
Imports IT2DBEngine
Imports IT2ScreenCtl
Imports IT2ShareInfo
Imports SelsaRex

Public Class FrmV7PrintOutDelvListForAlvofen
  Inherits FrmV7BasePrintOut
  Public Sub New(ByRef paraInfo As clsShareInfo)
    ' The base constructor runs with the default screen ID, so the 16001 check below can only
    ' replace DISPLAY_ID afterwards, before InitializeComponent.
    MyBase.New(paraInfo, "DISP_RptV7PrintOutDelvList")
    ' 16001 は集計表の 22行伝票 (ALVOFEN_22_LINE) と納品伝票 (ALVOFEN_TA2) を選ぶ画面定義
    If paraInfo.CHAIN_MODE = 16001 Then DISPLAY_ID = "DISP_RptV7PrintOutDelvList16001"

    'この呼び出しは、Windows フォーム デザイナーで必要です。
    InitializeComponent()

  End Sub


  ''' <summary>
  ''' Matching is case-insensitive because the ID is upper-cased before each compare. Only the
  ''' 22-line builder's setXsd result is checked; for the other layouts, success is judged only by
  ''' the absence of an exception. Any exception shows the message and stack trace and returns
  ''' False.
  ''' </summary>
  Public Overrides Function makeXsdDs(ByRef printProc As clsPrintOutProc) As Boolean
    Try
      If SelectReportID.ToUpper = "ORDER_TURNAROUND1" Or _
              SelectReportID.ToUpper = "ORDER_TYPE1" Then
        Dim cXsd As New clsTrunAround1Xsd(printProc.strRptDefFile)
        Dim nds As System.Data.DataSet = Nothing
        cXsd.setXsd(ParentDs, printProc.strXsdFile, nds)
        printProc.setXsdDsFromXsdDs(nds)
        Return True
      ElseIf SelectReportID.ToUpper = "ALVOFEN_TA2" Then '＊＊＊納品書＊＊＊
        Dim cXsd As New clsALVOFEN_TA2makeXsd(printProc.strRptDefFile)
        ' If the lookup failed, getJushoAndTel returns Nothing, and that Nothing is what the
        ' builder receives.
        cXsd.TelandAddress = getJushoAndTel()
        Dim nds As System.Data.DataSet = Nothing
        cXsd.setXsd(ParentDs, printProc.strXsdFile, nds)
        printProc.setXsdDsFromXsdDs(nds)
        Return True
      ElseIf SelectReportID.ToUpper = "ALVOFEN_22_LINE" Then '＊＊＊納品書22LINE＊＊＊
        ' This builder is given Info, not the report definition file.
        Dim cXsd As New clsALVOFEN_22LineXsd(Info)
        Dim nds As System.Data.DataSet = Nothing
        If cXsd.setXsd(ParentDs, printProc.strXsdFile, nds) = False Then
          Return False
        End If
        printProc.setXsdDsFromXsdDs(nds)
        Return True
      ElseIf SelectReportID.ToUpper = "ALVOFEN_TA2_FA" Then '＊＊＊納品書FA＊＊＊
        Dim cXsd As New clsALVOFEN_TA2_FAmakeXsd(printProc.strRptDefFile)
        cXsd.TelandAddress = getJushoAndTel()
        Dim nds As System.Data.DataSet = Nothing
        cXsd.setXsd(ParentDs, printProc.strXsdFile, nds)
        printProc.setXsdDsFromXsdDs(nds)
        Return True
      Else
        ' The base result is returned, so a failure here stops the print.
        Return MyBase.makeXsdDs(printProc)
      End If
    Catch ex As Exception
      MsgBox("帳票出力に失敗しました:データセット作成失敗" & vbCrLf & _
             ex.Message & vbCrLf & ex.StackTrace, MsgBoxStyle.Exclamation, Me.Text)
      Return False
    End Try
  End Function
  ''' <summary>
  ''' 住所、電話を拾うメソッド
  ''' </summary>
  ''' <returns></returns>
  ''' <remarks></remarks>
  Private Function getJushoAndTel() As String()
    Try
      ' ret(2) makes a three-slot array, but only slots 0 (address) and 1 (phone) are filled.
      Dim ret(2) As String
      Dim engineName As String
      Dim sqlid As String
      Dim dbtable As String
      Dim wds As New DataSet

      ' The engine, SQL ID, table and the address and phone column names all come from the screen
      ' definition's extra values.
      engineName = scr.getExtraValue("ENGINE_NAME")
      sqlid = scr.getExtraValue("DATA_OUT_SQL_ID")
      dbtable = scr.getExtraValue("DATA_OUT_TABLE")

      '該当処理を行うエンジンを取得する
      Dim curEng As clsBaseEngine = Info.DBECTL.getEngine(engineName)
      ' The engine is started on demand if it is not already running.
      If curEng.engineStatus = False Then
        curEng.engineStart(True)
      End If

      Dim WHash As New IT2EXHashTable
      Dim SortHash As New IT2EXHashTable

      'SQL 用のハッシュテーブルを作る
      scr.setDBWhereHashChainCode(dbtable, WHash)
      scr.setDBWhereHashUserCode(dbtable, WHash)

      ' SortHash stays empty, so no sort order is passed.
      curEng.getDataDataSet(wds, sqlid, WHash, SortHash)

      ' Only the first row is read; if the query returns no rows, Rows(0) throws and the method
      ' returns Nothing.
      ret(0) = getString(wds.Tables(0).Rows(0).Item(scr.getExtraValue("ADDRESS")))
      ret(1) = getString(wds.Tables(0).Rows(0).Item(scr.getExtraValue("tel")))
      Return ret
    Catch ex As Exception
      Return Nothing
    End Try
  End Function
  ''' <summary>
  ''' dbnullを排除
  ''' </summary>
  ''' <param name="val"></param>
  ''' <returns></returns>
  ''' <remarks></remarks>
  Private Function getString(ByVal val As Object) As String
    ' DBNull becomes an empty string, and so does any value CStr cannot convert.
    Try
      If val Is DBNull.Value Then
        Return String.Empty
      Else
        Return CStr(val)
      End If
    Catch ex As Exception
      Return String.Empty
    End Try

  End Function

  Public Overrides Sub setWhereComboBox(ByVal strRadioName As String)
    MyBase.setWhereComboBox(strRadioName)
    ' lblWhere6 and cboWhere11 are set for the chosen radio in addition to what the base class
    ' sets.
    scr.setSimpleObjectProperty(Me.lblWhere6.Name, strRadioName, Me.lblWhere6)
    scr.setSimpleObjectProperty(Me.cboWhere11.Name, strRadioName, Me.cboWhere11)
    ' Each range pair (1–2, 3–4, 7–8, 9–10) uses the first box's TextMode for both boxes.
    ' DropDownList gets NotConvertSort, and any other style gets ConvertSortOnlyNumber.
    If cboWhere1.TextMode = ComboBoxStyle.DropDownList Then
      cboWhere1.MySorted(IT2ComboBox.ComboBoxSorted.NotConvertSort)
      cboWhere2.MySorted(IT2ComboBox.ComboBoxSorted.NotConvertSort)
    Else
      cboWhere1.MySorted(IT2ComboBox.ComboBoxSorted.ConvertSortOnlyNumber)
      cboWhere2.MySorted(IT2ComboBox.ComboBoxSorted.ConvertSortOnlyNumber)
    End If
    If cboWhere3.TextMode = ComboBoxStyle.DropDownList Then
      cboWhere3.MySorted(IT2ComboBox.ComboBoxSorted.NotConvertSort)
      cboWhere4.MySorted(IT2ComboBox.ComboBoxSorted.NotConvertSort)
    Else
      cboWhere3.MySorted(IT2ComboBox.ComboBoxSorted.ConvertSortOnlyNumber)
      cboWhere4.MySorted(IT2ComboBox.ComboBoxSorted.ConvertSortOnlyNumber)
    End If
    cboWhere5.MySorted(IT2ComboBox.ComboBoxSorted.NotConvertSort)
    cboWhere6.MySorted(IT2ComboBox.ComboBoxSorted.NotConvertSort)
    If cboWhere7.TextMode = ComboBoxStyle.DropDownList Then
      cboWhere7.MySorted(IT2ComboBox.ComboBoxSorted.NotConvertSort)
      cboWhere8.MySorted(IT2ComboBox.ComboBoxSorted.NotConvertSort)
    Else
      cboWhere7.MySorted(IT2ComboBox.ComboBoxSorted.ConvertSortOnlyNumber)
      cboWhere8.MySorted(IT2ComboBox.ComboBoxSorted.ConvertSortOnlyNumber)
    End If
    If cboWhere9.TextMode = ComboBoxStyle.DropDownList Then
      cboWhere9.MySorted(IT2ComboBox.ComboBoxSorted.NotConvertSort)
      cboWhere10.MySorted(IT2ComboBox.ComboBoxSorted.NotConvertSort)
    Else
      cboWhere9.MySorted(IT2ComboBox.ComboBoxSorted.ConvertSortOnlyNumber)
      cboWhere10.MySorted(IT2ComboBox.ComboBoxSorted.ConvertSortOnlyNumber)
    End If
  End Sub

  Private Sub rdoRpt1_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rdoRpt1.CheckedChanged
    Me.cboWhere11.Items.Clear()
    ' Report 1 offers no blank choice and selects "07", so a trade number is always present.
    Me.cboWhere11.Items.AddRange(New Object() {"07", "37", "73"})
    Me.cboWhere11.SelectedIndex = 0

    Dim ctl As System.Windows.Forms.Control
    ' Every visible ComboBox in grpWhere has its text cleared, so conditions from the previous
    ' report do not carry over. CheckedChanged fires for both checking and unchecking.
    For Each ctl In grpWhere.Controls
      If ctl.Visible = True Then
        Dim combo = TryCast(ctl, ComboBox)
        If combo IsNot Nothing Then
          ctl.Text = String.Empty
        End If
      End If
    Next
  End Sub

  Private Sub rdoRpt2_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rdoRpt2.CheckedChanged
    cboWhere11.Items.Clear()
    ' A leading blank item lets the user leave the trade number unset, which makes makeSQLWhere
    ' skip that filter.
    cboWhere11.Items.AddRange(New Object() {"", "03", "07", "20", "33", "37", "73"})
    Dim ctl As System.Windows.Forms.Control
    For Each ctl In grpWhere.Controls
      If ctl.Visible = True Then
        Dim combo = TryCast(ctl, ComboBox)
        If combo IsNot Nothing Then
          ctl.Text = String.Empty
        End If
      End If
    Next
  End Sub

  Private Sub rdoRpt3_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rdoRpt3.CheckedChanged
    cboWhere11.Items.Clear()
    cboWhere11.Items.AddRange(New Object() {"", "03", "07", "20", "33", "37", "73"})
    Dim ctl As System.Windows.Forms.Control
    For Each ctl In grpWhere.Controls
      If ctl.Visible = True Then
        Dim combo = TryCast(ctl, ComboBox)
        If combo IsNot Nothing Then
          ctl.Text = String.Empty
        End If
      End If
    Next
  End Sub

  Protected Overrides Sub OnLoad(ByVal e As System.EventArgs)
    ' cboWhere11 must already hold items when this runs, or SelectedIndex = 0 throws.
    InitDisplay()
    Me.cboWhere11.SelectedIndex = 0
  End Sub
  Public Overrides Function makeSQLWhere(ByRef WHash As IT2EXHashTable) As Boolean

    ' The base conditions are added first; if they fail, nothing more is added.
    If MyBase.makeSQLWhere(WHash) = False Then
      Return False
    End If
    '未出荷かOKど済みかのチェック
    If Me.rdoNew.Checked = True Then
      '未処理
      WHash.Add(SelectReportStatusColumn, DBNull.Value)
    ElseIf Me.rdoRe.Checked = True Then
      '完了（納品書）
      WHash.Add(SelectReportStatusColumn, DBNull.Value, "NOT")
    End If

    ' [v2.3.0]No.28 start
    If Me.cboWhere11.Visible = True Then
      ' If neither rdoNew nor rdoRe is checked, no status condition is added. With the box
      ' visible, a blank value adds no trade-number condition; "07", for example, adds
      ' POL_ADD_TRADE_NUMBER = "07".
      Dim str As String
      str = Me.cboWhere11.Text
      If str <> "" Then
        WHash.Add("POL_ADD_TRADE_NUMBER", Me.cboWhere11.Text)
      End If
    End If
    ' [v2.3.0]No.28 end

    Return True

  End Function
End Class
