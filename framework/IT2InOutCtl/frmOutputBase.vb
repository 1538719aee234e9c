Imports System.IO

Namespace IT2InOutCtl
    ''' <summary>
    ''' ファイル出力画面の基底：閉じるボタンのツールバー、出力形式（CSV/固定長/XML）、出力ファイル欄と参照、
    ''' 出力条件（grpWhere の5行：見出し lblWhereN、範囲 cboWhereN1～N2 または txtWhereN1～N2）、実行ボタン。
    ''' 条件の列は画面定義の GROUP "grpWhere" の BIND、抽出と並びは出力定義（INOUT_DEFINE.xml, PROC_TYPE 2）による。
    ''' </summary>
    Public Class frmOutputBase
        Inherits Form

        ''' <summary>
        ''' Container handed to the ImageList1 constructor; it holds only that image list.
        ''' </summary>
        Protected components As System.ComponentModel.IContainer
        ''' <summary>
        ''' Set only by the constructor that takes clsShareInfo, and Display, getOutData and
        ''' OutPutProc all read it, so forms built with the parameterless constructor cannot run
        ''' them.
        ''' </summary>
        Protected info As IT2ShareInfo.clsShareInfo
        ''' <summary>
        ''' Screen controller created from info in the parameterized constructor; initScreen in
        ''' Display must run before any of its group or condition calls below.
        ''' </summary>
        Protected scr As IT2ScreenCtl.clsScreenCtl
        ''' <summary>
        ''' Per-user settings file, created in Display; OutPutProc later writes OUT_TYPE and
        ''' OUT_FILE back through this same object.
        ''' </summary>
        Protected GnXml As IT2CommonLib.clsGeneralXml
        ''' <summary>
        ''' Key under which the last format and file are stored in GnXml, and the output definition
        ''' passed to initOutputProc; it must be set before Display and OutPutProc run.
        ''' </summary>
        Protected DataID As String = String.Empty
        ''' <summary>
        ''' Names the screen definition file DISPLAY_ID.xml in info.DIR_CHAIN_XML that Display
        ''' loads.
        ''' </summary>
        Protected DISPLAY_ID As String = String.Empty
        Protected DISPLAY_NAME As String = String.Empty
        ''' <summary>
        ''' Set True at the start of every OutPutProc call, whatever the outcome; it is not reset in
        ''' this class.
        ''' </summary>
        Protected DataOutFlg As Boolean
        ''' <summary>
        ''' 1 for CSV and 2 for fixed length; OutPutProc passes it to initOutputProc and saves it as
        ''' "CSV" or "FIX".
        ''' </summary>
        Protected InputType As Integer = 1
        ''' <summary>
        ''' When False, OutPutProc skips only the completion message with the output count; warnings
        ''' and errors still appear.
        ''' </summary>
        Protected blnResultDisp As Boolean = True
        Protected OverLoopCnt As Boolean = False
        ''' <summary>
        ''' Created anew by each OutPutProc; getOutData reads Out.OutXml, so it can only run after
        ''' initOutputProc has succeeded.
        ''' </summary>
        Protected Out As clsOutputProc
        ''' <summary>
        ''' Replaced on every getOutData; after a successful fetch it holds at least one table,
        ''' which OutPutProc reads as Tables(0).
        ''' </summary>
        Protected OutDs As DataSet
        ''' <summary>
        ''' Hand-off from makeSQLWhere to getOutData; getOutData takes it and resets it to an empty
        ''' table, so conditions never carry over into the next run.
        ''' </summary>
        Private whereHash As New IT2CommonLib.IT2EXHashTable

        Protected WithEvents ToolBar1 As ToolBar
        Protected WithEvents ToolBarButton1 As ToolBarButton
        Protected WithEvents ImageList1 As ImageList
        Protected WithEvents Panel1 As Panel
        Protected WithEvents grp As GroupBox
        Protected WithEvents rdoCsv As RadioButton
        Protected WithEvents rdoFix As RadioButton
        Protected WithEvents rdoXml As RadioButton
        Protected WithEvents lblPath As Label
        Protected WithEvents txtOutPath As TextBox
        Protected WithEvents LinkLabel1 As LinkLabel
        Protected WithEvents Button1 As Button
        Protected WithEvents grpWhere As GroupBox
        Protected WithEvents lblWhere1, lblWhere2, lblWhere3, lblWhere4, lblWhere5 As Label
        Protected WithEvents lblFrom1, lblFrom2, lblFrom3, lblFrom4, lblFrom5 As Label
        ''' <summary>
        ''' Each condition row n has a combo pair and a text-box pair placed at the same spot; the
        ''' screen definition decides which pair is visible, and the digit pair nm gives row then
        ''' from/to.
        ''' </summary>
        Protected WithEvents cboWhere11, cboWhere12, cboWhere21, cboWhere22, cboWhere31, cboWhere32, cboWhere41, cboWhere42, cboWhere51, cboWhere52 As IT2CommonLib.IT2EXCcmbBox
        Protected WithEvents txtWhere11, txtWhere12, txtWhere21, txtWhere22, txtWhere31, txtWhere32, txtWhere41, txtWhere42, txtWhere51, txtWhere52 As IT2CommonLib.IT2EXCtextBox

        ''' <summary>
        ''' Builds the whole layout in code; every condition control starts hidden and only
        ''' setWhereComboBox, driven by the screen definition, shows any of them.
        ''' </summary>
        Public Sub New()
            components = New System.ComponentModel.Container
            ImageList1 = New ImageList(components)
            ToolBarButton1 = New ToolBarButton With {.Text = "閉じる", .Name = "ToolBarButton1"}
            ToolBar1 = New ToolBar With {.Name = "ToolBar1", .Dock = DockStyle.Top, .ImageList = ImageList1, .Appearance = ToolBarAppearance.Flat, .ShowToolTips = True}
            ToolBar1.Buttons.Add(ToolBarButton1)
            Panel1 = New Panel With {.Name = "Panel1", .Dock = DockStyle.Fill}
            grp = New GroupBox With {.Name = "grp", .Text = "出力形式", .Location = New Point(12, 8), .Size = New Size(390, 48)}
            rdoCsv = New RadioButton With {.Name = "rdoCsv", .Text = "CSV", .Location = New Point(16, 18), .AutoSize = True, .Checked = True}
            rdoFix = New RadioButton With {.Name = "rdoFix", .Text = "固定長", .Location = New Point(120, 18), .AutoSize = True}
            ' Kept hidden; OutPutProc still refuses XML with a warning if it is ever checked.
            rdoXml = New RadioButton With {.Name = "rdoXml", .Text = "XML", .Location = New Point(230, 18), .AutoSize = True, .Visible = False}
            grp.Controls.AddRange(New Control() {rdoCsv, rdoFix, rdoXml})
            lblPath = New Label With {.Name = "lblPath", .Text = "出力ファイル", .Location = New Point(12, 64), .AutoSize = True}
            txtOutPath = New TextBox With {.Name = "txtOutPath", .Location = New Point(12, 84), .Size = New Size(340, 19), .MaxLength = 259}
            LinkLabel1 = New LinkLabel With {.Name = "LinkLabel1", .Text = "参照", .Location = New Point(360, 87), .AutoSize = True}
            grpWhere = New GroupBox With {.Name = "grpWhere", .Text = "出力条件", .Location = New Point(12, 112), .Size = New Size(390, 170)}
            Dim lw() As Label = {Nothing, Nothing, Nothing, Nothing, Nothing}
            Dim lf() As Label = {Nothing, Nothing, Nothing, Nothing, Nothing}
            Dim cb(9) As IT2CommonLib.IT2EXCcmbBox, tx(9) As IT2CommonLib.IT2EXCtextBox
            For i As Integer = 0 To 4
                ' Rows are 29 px apart starting at y=20, so row 3 (i=2) sits at y=78; the heading
                ' and the tilde are drawn 3 px lower so they line up with the boxes' text.
                Dim y As Integer = 20 + i * 29
                lw(i) = New Label With {.Name = "lblWhere" & (i + 1), .Location = New Point(8, y + 3), .Size = New Size(90, 20), .Visible = False}   '高さは日本語の行より低いと見出しが描かれない
                lf(i) = New Label With {.Name = "lblFrom" & (i + 1), .Text = "～", .Location = New Point(236, y + 3), .AutoSize = True, .Visible = False}
                For j As Integer = 0 To 1
                    ' For row 2, second box, nm is "22", giving cboWhere22 and txtWhere22, the
                    ' names WhereRow looks up.
                    Dim nm As String = (i + 1).ToString & (j + 1).ToString
                    ' The from box sits at x=100 and the to box at x=256 (100+156), with the tilde
                    ' label at x=236 between them.
                    cb(i * 2 + j) = New IT2CommonLib.IT2EXCcmbBox With {.Name = "cboWhere" & nm, .Location = New Point(100 + j * 156, y), .Size = New Size(132, 20), .Visible = False}
                    tx(i * 2 + j) = New IT2CommonLib.IT2EXCtextBox With {.Name = "txtWhere" & nm, .Location = New Point(100 + j * 156, y), .Size = New Size(132, 19), .Visible = False}
                    grpWhere.Controls.Add(cb(i * 2 + j))
                    grpWhere.Controls.Add(tx(i * 2 + j))
                Next
                grpWhere.Controls.Add(lw(i))
                grpWhere.Controls.Add(lf(i))
            Next
            ' The WithEvents fields are pointed at the same instances that were added to grpWhere,
            ' so code using the fields and WhereRow's lookups by name act on the same controls.
            lblWhere1 = lw(0) : lblWhere2 = lw(1) : lblWhere3 = lw(2) : lblWhere4 = lw(3) : lblWhere5 = lw(4)
            lblFrom1 = lf(0) : lblFrom2 = lf(1) : lblFrom3 = lf(2) : lblFrom4 = lf(3) : lblFrom5 = lf(4)
            cboWhere11 = cb(0) : cboWhere12 = cb(1) : cboWhere21 = cb(2) : cboWhere22 = cb(3) : cboWhere31 = cb(4)
            cboWhere32 = cb(5) : cboWhere41 = cb(6) : cboWhere42 = cb(7) : cboWhere51 = cb(8) : cboWhere52 = cb(9)
            txtWhere11 = tx(0) : txtWhere12 = tx(1) : txtWhere21 = tx(2) : txtWhere22 = tx(3) : txtWhere31 = tx(4)
            txtWhere32 = tx(5) : txtWhere41 = tx(6) : txtWhere42 = tx(7) : txtWhere51 = tx(8) : txtWhere52 = tx(9)
            Button1 = New Button With {.Name = "Button1", .Text = "実行", .Location = New Point(310, 290), .Size = New Size(92, 28)}
            ' The fill panel is added before the top-docked toolbar, so the toolbar is docked
            ' first and takes its strip, and the panel fills only the space below it.
            Panel1.Controls.AddRange(New Control() {grp, lblPath, txtOutPath, LinkLabel1, grpWhere, Button1})
            Controls.Add(Panel1)
            Controls.Add(ToolBar1)
            ClientSize = New Size(420, 380)
            StartPosition = FormStartPosition.CenterScreen
            KeyPreview = True
        End Sub

        ''' <summary>
        ''' The only constructor that sets info and scr, which Display and OutPutProc need.
        ''' </summary>
        Public Sub New(ByVal paraInfo As IT2ShareInfo.clsShareInfo)
            Me.New()
            info = paraInfo
            scr = New IT2ScreenCtl.clsScreenCtl(info.DBECTL, info.CHAIN_CODE, info.USER_CODE)
        End Sub

        ''' <summary>
        ''' Returns one condition row in a fixed order: 0 heading, 1 and 2 from/to combos, 3 and 4
        ''' from/to text boxes, 5 the tilde; callers index into this order, so the order must not
        ''' change.
        ''' </summary>
        Private Function WhereRow(ByVal n As Integer) As Control()
            Dim p As String = n.ToString
            Return New Control() {grpWhere.Controls("lblWhere" & p), grpWhere.Controls("cboWhere" & p & "1"), grpWhere.Controls("cboWhere" & p & "2"),
                                  grpWhere.Controls("txtWhere" & p & "1"), grpWhere.Controls("txtWhere" & p & "2"), grpWhere.Controls("lblFrom" & p)}
        End Function

        ''' <summary>画面定義の読込み、題名、出力条件の設定、前回の出力形式・ファイルの復元</summary>
        Public Sub Display()
            ' The screen definition has to be loaded first, because setWhereComboBox takes the
            ' visibility and the headings from it.
            scr.initScreen(Path.Combine(info.DIR_CHAIN_XML, DISPLAY_ID & ".xml"))
            Dim title As String = scr.getMyTitle()
            If title <> String.Empty Then Me.Text = title
            setWhereComboBox()
            GnXml = New IT2CommonLib.clsGeneralXml(Path.Combine(info.DIR_CHAIN_XML, frmInputBase.GN_FILE))
            ' Opened with initWriteXml rather than a read-only open, because OutPutProc later
            ' calls setEditValue and xmlFileMake on this object.
            GnXml.initWriteXml()
            ' Only "FIX", in any letter case, restores fixed length; any other value, including an
            ' empty one, selects CSV.
            If GnXml.getValue(info.USER_CODE, DataID, "OUT_TYPE").ToUpper = "FIX" Then rdoFix.Checked = True Else rdoCsv.Checked = True
            Dim f As String = GnXml.getValue(info.USER_CODE, DataID, "OUT_FILE")
            ' With no saved file the path box keeps its current text.
            If f <> String.Empty Then txtOutPath.Text = f
        End Sub

        ''' <summary>出力条件の部品に画面定義の表示設定（見出し・表示）を当て、見えるコンボに項目を入れる</summary>
        Public Overridable Sub setWhereComboBox()
            scr.setGroupBoxAllObjectProperty(grpWhere)
            For n As Integer = 1 To 5
                Dim r() As Control = WhereRow(n)
                ' The tilde is shown only when a to box is visible, so a row showing only
                ' cboWhere31 is a single value with no "～".
                r(5).Visible = r(2).Visible OrElse r(4).Visible
                For Each c As Control In New Control() {r(1), r(2)}
                    ' Only visible combos are filled, so hidden combos cost no item lookups.
                    If c.Visible Then scr.setComboBoxItem(c)
                Next
            Next
            ' Skip(1).Take(4) checks indexes 1–4, the combos and text boxes but not the heading or
            ' tilde; when none of the 5 rows shows any, the whole group is hidden and OutPutProc
            ' skips makeSQLWhere.
            grpWhere.Visible = Enumerable.Range(1, 5).Any(Function(n) WhereRow(n).Skip(1).Take(4).Any(Function(c) c.Visible))
        End Sub

        ''' <summary>見えている条件部品から WHERE の条件を作る（2つ目が見えていれば範囲）</summary>
        Public Overridable Sub makeSQLWhere(ByVal hash As IT2CommonLib.IT2EXHashTable)
            ' In each row a visible combo takes precedence over the text boxes; a visible second
            ' box turns the condition into a from-to range, otherwise it is a single value.
            For n As Integer = 1 To 5
                Dim r() As Control = WhereRow(n)
                If r(1).Visible Then
                    If r(2).Visible Then scr.setDBWhereHashWithComboBoxFromTo(r(1), r(2), hash) Else scr.setDBWhereHashWithComboBox(r(1), hash)
                ElseIf r(3).Visible Then
                    If r(4).Visible Then scr.setDBWhereHashWithTextBoxFromTo(r(3), r(4), hash) Else scr.setDBWhereHashWithTextBox(r(3), hash)
                End If
            Next
            ' The caller's table itself is stored, not a copy, so getOutData receives exactly
            ' these conditions.
            whereHash = hash
        End Sub

        ''' <summary>出力定義の抽出元（OUT_DB_ENGINE / OUT_SQL_ID、無ければ OUT_TABLE 全列）から条件に合う行を OutDs に</summary>
        Public Sub getOutData()
            ' Requires Out from OutPutProc after a successful initOutputProc.
            Dim x As clsOutputXml = Out.OutXml
            ' The engine named in the output definition is started if it is not running yet.
            Dim eng As IT2DBEngine.clsBaseEngine = info.DBECTL.getEngine(x.getOutDBEngine)
            If Not eng.engineStatus Then eng.engineStart(True)
            Dim table As String = x.getOutTable
            ' The conditions are taken and the field is cleared before the query, so even a failed
            ' fetch leaves no conditions behind.
            Dim where As IT2CommonLib.IT2EXHashTable = whereHash
            whereHash = New IT2CommonLib.IT2EXHashTable
            ' The chain-code and user-code conditions for the output table are added to the same
            ' hash as the screen conditions.
            scr.setDBWhereHashChainCode(table, where)
            scr.setDBWhereHashUserCode(table, where)
            OutDs = New DataSet
            Dim ok As Boolean
            ' A defined SQL ID takes precedence; otherwise every column of OUT_TABLE is selected
            ' with the WHERE clause built from the hash.
            If x.getOutSQLID <> String.Empty Then
                ok = eng.getDataDataSet(OutDs, x.getOutSQLID, where, New IT2CommonLib.IT2EXHashTable)
            Else
                ok = eng.getDataDataSet(OutDs, table, "SELECT * FROM " & table & " " & New IT2DBEngine.clsSQLEdit().makeSQLWhere(where, ""))
            End If
            ' Raised as IT2InOutException so that OutPutProc shows the engine message without a
            ' stack trace.
            If Not ok Then Throw New IT2InOutException("出力データの取得に失敗しました" & vbCrLf & eng.ERR_MSG)
            ' A query that returns no table still leaves Tables(0), so OutPutProc's row count sees
            ' 0 rather than failing.
            If OutDs.Tables.Count = 0 Then OutDs.Tables.Add(table)
        End Sub

        ''' <summary>
        ''' Creates an empty file at the path, truncating any existing one, and closes it at once;
        ''' the argument must convert to String through CStr.
        ''' </summary>
        Protected Sub createRunFile(ByVal filePath As Object)
            Using fs As FileStream = File.Create(CStr(filePath))
            End Using
        End Sub

        ''' <summary>出力の実行。result は成否（False で失敗）</summary>
        Public Overridable Function OutPutProc(Optional ByRef result As Boolean = True) As Boolean
            ' Kept while the progress display is open, so that Finally can close it if an
            ' exception is thrown between StartFor and EndFor.
            Dim disp As clsThreadDisplay = Nothing
            Try
                DataOutFlg = True
                result = True
                ' XML only shows a warning; the call returns True and result stays True.
                If rdoXml.Checked Then
                    MsgBox("ＸＭＬファイルは出力できません", MsgBoxStyle.Exclamation, Me.Text)
                    Return True
                End If
                InputType = If(rdoFix.Checked, 2, 1)
                Dim outFile As String = txtOutPath.Text.Trim
                ' Checks run in order: empty path, path that is an existing folder, missing parent
                ' folder. A relative name such as "out.csv" is resolved against the current
                ' directory by GetFullPath.
                If outFile = String.Empty Then
                    MsgBox("出力ファイルパスが入力されていません", MsgBoxStyle.Exclamation, Me.Text)
                    result = False : Return False
                ElseIf Directory.Exists(outFile) Then
                    MsgBox("指定したファイル名はディレクトリとして存在します", MsgBoxStyle.Exclamation, Me.Text)
                    result = False : Return False
                ElseIf Not Directory.Exists(Path.GetDirectoryName(Path.GetFullPath(outFile))) Then
                    MsgBox("指定したフォルダは存在しません", MsgBoxStyle.Exclamation, Me.Text)
                    result = False : Return False
                End If
                Out = New clsOutputProc(info.CHAIN_CODE, info.USER_CODE, info.DIR_CHAIN_XML, info.HISTORY_OBJECT)
                ' The selected format goes to the output definition here as InputType; False means
                ' no layout exists for DataID.
                If Not Out.initOutputProc(DataID, 1, InputType) Then
                    MsgBox("出力レイアウトの設定が行われていません", MsgBoxStyle.Exclamation, Me.Text)
                    result = False : Return False
                End If
                Dim ht As New IT2CommonLib.IT2EXHashTable
                ' Without a visible condition group whereHash is reset to an empty table, so only
                ' the chain and user conditions apply.
                If grpWhere.Visible Then makeSQLWhere(ht) Else whereHash = ht
                ' The form stays disabled through the fetch and the write; Finally re-enables it
                ' on every path.
                Me.Enabled = False
                disp = clsThreadDisplay.StartFor(info)
                getOutData()
                ' With no rows the run returns True with result True, no file is written and the
                ' settings are not saved.
                If OutDs.Tables(0).Rows.Count = 0 Then
                    clsThreadDisplay.EndFor(info, disp) : disp = Nothing
                    Me.Activate()
                    MsgBox("該当データはありません", MsgBoxStyle.Information, Me.Text)
                    Return True
                End If
                ' Called for CSV and fixed length alike; the format reached Out through
                ' initOutputProc, and the header flag comes from the output definition.
                Dim ok As Boolean = Out.OutputDS2CSV(OutDs, outFile, Out.OutXml.getHeaderUse)
                clsThreadDisplay.EndFor(info, disp) : disp = Nothing
                Me.Activate()
                If Not ok Then
                    MsgBox("ファイル出力処理にてエラーが発生しました" & vbCrLf & Out.ERR_MSG, MsgBoxStyle.Exclamation, Me.Text)
                    result = False : Return False
                End If
                ' The format and path are saved only after a successful write, so the next Display
                ' restores the last path that worked.
                GnXml.setEditValue(info.USER_CODE, DataID, "OUT_TYPE", If(InputType = 2, "FIX", "CSV"))
                GnXml.setEditValue(info.USER_CODE, DataID, "OUT_FILE", outFile)
                GnXml.xmlFileMake()
                If blnResultDisp Then MsgBox("ファイル出力が完了しました" & vbCrLf & vbCrLf & "出力件数 ： " & Out.OutputCount & " 件", MsgBoxStyle.Information, Me.Text)
                Return True
            Catch ex As IT2InOutException
                MsgBox("ファイル出力処理に失敗しました" & vbCrLf & ex.Message, MsgBoxStyle.Critical, Me.Text)
                result = False : Return False
            Catch ex As Exception
                MsgBox("ファイル出力処理に失敗しました" & vbCrLf & ex.Message & vbCrLf & ex.StackTrace, MsgBoxStyle.Critical, Me.Text)
                result = False : Return False
            Finally
                ' On the normal paths disp is already Nothing but the form is still disabled, so
                ' EndFor is called once more with Nothing; after an exception disp is still set
                ' and the display is closed here.
                If disp IsNot Nothing OrElse Not Me.Enabled Then clsThreadDisplay.EndFor(info, disp)
                Me.Enabled = True
            End Try
        End Function

        Private Sub LinkLabel1_LinkClicked(ByVal sender As Object, ByVal e As LinkLabelLinkClickedEventArgs) Handles LinkLabel1.LinkClicked
            Using dlg As New SaveFileDialog
                ' Fixed length offers only all files; CSV puts the csv filter first. An existing
                ' path is preset as the file name.
                dlg.Filter = If(rdoFix.Checked, "すべてのファイル (*.*)|*.*", "CSVファイル (*.csv)|*.csv|すべてのファイル (*.*)|*.*")
                If txtOutPath.Text <> String.Empty Then dlg.FileName = txtOutPath.Text
                If dlg.ShowDialog(Me) = DialogResult.OK Then txtOutPath.Text = dlg.FileName
            End Using
        End Sub

        Private Sub ToolBar1_ButtonClick(ByVal sender As Object, ByVal e As ToolBarButtonClickEventArgs) Handles ToolBar1.ButtonClick
            ' Only ToolBarButton1 closes the form.
            If e.Button Is ToolBarButton1 Then Me.Close()
        End Sub
    End Class
End Namespace
