Imports System.IO

Namespace IT2InOutCtl
    ''' <summary>
    ''' ファイル取込画面の基底：閉じるボタンのツールバー、入力形式（CSV/固定長/XML）、入力ファイル欄と参照、実行ボタン。
    ''' Display で画面定義から題名を取り前回の設定を復元し、InputProc で定義（INOUT_DEFINE.xml, PROC_TYPE 1）に従い取り込む。
    ''' </summary>
    Public Class frmInputBase
        Inherits Form

        ''' <summary>
        ''' Settings file under DIR_CHAIN_XML that holds, per user code and DataID, the last input
        ''' type and file. Display loads it and InputProc saves it.
        ''' </summary>
        Public Const GN_FILE As String = "GN_INOUT_SET.xml"
        Protected components As System.ComponentModel.IContainer
        Protected info As IT2ShareInfo.clsShareInfo
        Protected scr As IT2ScreenCtl.clsScreenCtl
        Protected GnXml As IT2CommonLib.clsGeneralXml
        ''' <summary>
        ''' DataID keys both the saved settings and the in/out definition lookup, and DISPLAY_ID
        ''' names the screen definition file. Both start empty, so they must be set before Display
        ''' and InputProc run.
        ''' </summary>
        Protected DataID As String = String.Empty
        Protected DISPLAY_ID As String = String.Empty
        Protected DISPLAY_NAME As String = String.Empty
        ''' <summary>
        ''' Set to True at the start of every InputProc call.
        ''' </summary>
        Protected DataOutFlg As Boolean
        Protected InputType As Integer = 1
        Protected InputMain As clsInputProcMain

        Protected WithEvents ToolBar1 As ToolBar
        Protected WithEvents ToolBarButton1 As ToolBarButton
        Protected WithEvents ImageList1 As ImageList
        Protected WithEvents Panel1 As Panel
        Protected WithEvents grpForm As GroupBox
        Protected WithEvents RdoCsv As RadioButton
        Protected WithEvents RdoFix As RadioButton
        Protected WithEvents RdoXml As RadioButton
        Protected WithEvents lblPath As Label
        Protected WithEvents txtInFile As TextBox
        Protected WithEvents LinkLabel1 As LinkLabel
        Protected WithEvents Button1 As Button

        Public Sub New()
            components = New System.ComponentModel.Container
            ImageList1 = New ImageList(components)
            ToolBarButton1 = New ToolBarButton With {.Text = "閉じる", .Name = "ToolBarButton1"}
            '閉じるのツールバーは右上（派生画面のデザイナが 357, 0 に置く）、Panel1 はその下：左上の注意書き（lblMsg 12, 9）に重ならない
            ToolBar1 = New ToolBar With {.Name = "ToolBar1", .Dock = DockStyle.None, .Location = New Point(357, 0), .Size = New Size(67, 55), .ButtonSize = New Size(60, 50), .ImageList = ImageList1, .Appearance = ToolBarAppearance.Flat, .ShowToolTips = True}
            ToolBar1.Buttons.Add(ToolBarButton1)
            Panel1 = New Panel With {.Name = "Panel1", .Location = New Point(0, 56), .Size = New Size(424, 164)}
            grpForm = New GroupBox With {.Name = "grpForm", .Text = "入力形式", .Location = New Point(12, 8), .Size = New Size(380, 48)}
            RdoCsv = New RadioButton With {.Name = "RdoCsv", .Text = "CSV", .Location = New Point(16, 18), .AutoSize = True, .Checked = True}
            RdoFix = New RadioButton With {.Name = "RdoFix", .Text = "固定長", .Location = New Point(120, 18), .AutoSize = True}
            ' Hidden, so users choose only CSV or fixed width; InputProc still answers a checked
            ' XML button with a message.
            RdoXml = New RadioButton With {.Name = "RdoXml", .Text = "XML", .Location = New Point(230, 18), .AutoSize = True, .Visible = False}
            grpForm.Controls.AddRange(New Control() {RdoCsv, RdoFix, RdoXml})
            lblPath = New Label With {.Name = "lblPath", .Text = "入力ファイル", .Location = New Point(12, 68), .AutoSize = True}
            txtInFile = New TextBox With {.Name = "txtInFile", .Location = New Point(12, 88), .Size = New Size(330, 19)}
            LinkLabel1 = New LinkLabel With {.Name = "LinkLabel1", .Text = "参照", .Location = New Point(350, 91), .AutoSize = True}
            Button1 = New Button With {.Name = "Button1", .Text = "実行", .Location = New Point(300, 120), .Size = New Size(92, 28)}
            Panel1.Controls.AddRange(New Control() {grpForm, lblPath, txtInFile, LinkLabel1, Button1})
            Controls.Add(Panel1)
            Controls.Add(ToolBar1)
            ClientSize = New Size(424, 220)
            StartPosition = FormStartPosition.CenterScreen
            ' KeyPreview lets the form see key presses before its controls do.
            KeyPreview = True
        End Sub

        ''' <summary>
        ''' Display and InputProc use info and scr, so the form needs this constructor; the
        ''' parameterless one leaves both Nothing.
        ''' </summary>
        Public Sub New(ByVal paraInfo As IT2ShareInfo.clsShareInfo)
            Me.New()
            info = paraInfo
            scr = New IT2ScreenCtl.clsScreenCtl(info.DBECTL, info.CHAIN_CODE, info.USER_CODE)
        End Sub

        ''' <summary>画面定義の読込み、題名、前回の入力形式・ファイルの復元</summary>
        Public Sub Display()
            scr.initScreen(Path.Combine(info.DIR_CHAIN_XML, DISPLAY_ID & ".xml"))
            Dim title As String = scr.getMyTitle()
            If title <> String.Empty Then Me.Text = title
            GnXml = New IT2CommonLib.clsGeneralXml(Path.Combine(info.DIR_CHAIN_XML, GN_FILE))
            ' Opened for writing so that setSetFileInfo can later store the user's choices.
            GnXml.initWriteXml()
            getSetFileInfo()
        End Sub

        Public Overridable Sub getSetFileInfo()
            Dim t As String = GnXml.getValue(info.USER_CODE, DataID, "IN_TYPE")
            ' Anything other than FIX, in any letter case, selects CSV. This includes a blank
            ' value on first use.
            If t.ToUpper = "FIX" Then RdoFix.Checked = True Else RdoCsv.Checked = True
            txtInFile.Text = GnXml.getValue(info.USER_CODE, DataID, "IN_FILE")
        End Sub

        Public Overridable Sub setSetFileInfo()
            GnXml.setEditValue(info.USER_CODE, DataID, "IN_TYPE", If(RdoFix.Checked, "FIX", "CSV"))
            GnXml.setEditValue(info.USER_CODE, DataID, "IN_FILE", txtInFile.Text)
            ' Writes the settings file at once, so the choices survive even if the import then
            ' fails.
            GnXml.xmlFileMake()
        End Sub

        ''' <summary>入力ファイルを検査して取り込む。誤りのある行は退けて件数と理由を示す</summary>
        Public Overridable Function InputProc() As Boolean
            Dim disp As clsThreadDisplay = Nothing
            Try
                DataOutFlg = True
                If RdoCsv.Checked Then
                    InputType = 1
                ElseIf RdoFix.Checked Then
                    InputType = 2
                ElseIf RdoXml.Checked Then
                    MsgBox("ＸＭＬファイルは処理できません", MsgBoxStyle.Exclamation, Me.Text)
                    ' Returns True, not False, after the message.
                    Return True
                End If
                Dim file As String = txtInFile.Text.Trim
                If file = String.Empty Then
                    MsgBox("入力ファイルパスが入力されていません", MsgBoxStyle.Exclamation, Me.Text)
                    Return False
                ElseIf Directory.Exists(file) Then
                    MsgBox("指定したファイル名はディレクトリとして存在します", MsgBoxStyle.Exclamation, Me.Text)
                    Return False
                ElseIf Not System.IO.File.Exists(file) Then
                    MsgBox("指定したファイルは存在しません", MsgBoxStyle.Exclamation, Me.Text)
                    Return False
                ElseIf New FileInfo(file).Length = 0 Then
                    MsgBox("指定されたファイルは０バイトファイルです", MsgBoxStyle.Exclamation, Me.Text)
                    Return False
                End If
                ' Settings are saved only after the path passes every check, and before the
                ' definition lookup.
                setSetFileInfo()
                Dim def As String = DefineFile(InputType)
                If def = String.Empty Then
                    MsgBox("入力定義情報がありませんでした[" & DataID & "]", MsgBoxStyle.Exclamation, Me.Text)
                    Return False
                End If
                ' The form stays disabled until the Finally block. A disabled form there therefore
                ' also signals that the display may be up.
                Me.Enabled = False
                disp = clsThreadDisplay.StartFor(info)
                ' A new clsInputProcMain is built for each run, so the counts shown by
                ' ShowEndMessage belong to this run only.
                InputMain = New clsInputProcMain(info.DBECTL, info.CHAIN_CODE, info.USER_CODE, info.DIR_CHAIN_XML, info.HISTORY_OBJECT) With {.Info = info}
                ' The last argument is True for fixed-width input.
                Dim ok As Boolean = InputMain.DataInput(DataID, def, file, InputType = 2)
                clsThreadDisplay.EndFor(info, disp)
                ' Clearing disp stops the Finally block from closing the window a second time.
                ' Finally still calls EndFor with Nothing, which only removes a leftover RunInOut
                ' marker.
                disp = Nothing
                ' DoEvents handles pending messages after the window closes, then Activate brings
                ' this form back to the front.
                Application.DoEvents()
                Me.Activate()
                If Not ok Then
                    MsgBox("ファイル入力処理に失敗しました" & vbCrLf & InputMain.ErrMsg, MsgBoxStyle.Exclamation, Me.Text)
                    Return False
                End If
                ShowEndMessage()
                Return True
            Catch ex As IT2InOutException
                ' IT2InOutException messages are shown as they are; any other exception adds its
                ' message and stack trace.
                MsgBox(ex.Message, MsgBoxStyle.Exclamation, Me.Text)
                Return False
            Catch ex As Exception
                MsgBox("ファイル入力処理にてエラーが発生しました" & vbCrLf & ex.Message & vbCrLf & ex.StackTrace, MsgBoxStyle.Critical, Me.Text)
                Return False
            Finally
                ' Me.Enabled is False only after the checks have passed. So early returns skip
                ' EndFor, while an exception during the import still closes the window and deletes
                ' the marker.
                If disp IsNot Nothing OrElse Not Me.Enabled Then clsThreadDisplay.EndFor(info, disp)
                Me.Enabled = True
            End Try
        End Function

        ''' <summary>取込定義ファイル（type 1=CSV 2=固定長 の利用者定義。無ければ既定から複写）</summary>
        Protected Function DefineFile(ByVal type As Integer) As String
            ' Same lookup as clsOutputProc.initOutputProc, but with 1 and 1. An unreadable in/out
            ' list, or no row for DataID, gives an empty string, which InputProc reports as a
            ' missing definition.
            Dim io As New clsInOutXml
            If Not io.initReadXml(info.DIR_CHAIN_XML) Then Return String.Empty
            Dim dr As DataRow = Nothing
            io.getInOutDefineDr(dr, DataID, 1, 1)
            If dr Is Nothing Then Return String.Empty
            Dim def As String = Path.Combine(info.DIR_CHAIN_XML, io.getDataDefFile(dr))
            Dim usr As String = If(type = 2, io.getDataUsrFixFile(dr), io.getDataUsrFile(dr))
            If usr = String.Empty Then Return def
            usr = Path.Combine(info.DIR_CHAIN_XML, usr)
            ' The user file is seeded from the default once; the returned path is not checked for
            ' existence.
            If Not System.IO.File.Exists(usr) AndAlso System.IO.File.Exists(def) Then System.IO.File.Copy(def, usr)
            Return usr
        End Function

        Protected Overridable Sub ShowEndMessage()
            Dim msg As String = "ファイル入力が完了しました" & vbCrLf & vbCrLf &
                "新規件数(伝票) ： " & InputMain.insertParentCount & " 件" & vbCrLf &
                "新規件数(明細) ： " & InputMain.insertChildCount & " 件" & vbCrLf &
                "更新件数(伝票) ： " & InputMain.updateParentCount & " 件" & vbCrLf &
                "更新件数(明細) ： " & InputMain.updateChildCount & " 件" & vbCrLf &
                "エラー件数 　　 ： " & InputMain.errParentCount & " 件" & vbCrLf &
                "入力件数 　　　 ： " & InputMain.insertCSVCount & " 件"
            If InputMain.ErrMsg <> String.Empty Then msg &= vbCrLf & vbCrLf & InputMain.ErrMsg
            ' The warning icon appears whenever ErrMsg is set, even when DataInput returned True,
            ' and ErrMsg then follows the counts.
            MsgBox(msg, If(InputMain.ErrMsg = String.Empty, MsgBoxStyle.Information, MsgBoxStyle.Exclamation), Me.Text)
        End Sub

        Private Sub LinkLabel1_LinkClicked(ByVal sender As Object, ByVal e As LinkLabelLinkClickedEventArgs) Handles LinkLabel1.LinkClicked
            Using dlg As New OpenFileDialog
                ' Fixed-width files get no CSV filter.
                dlg.Filter = If(RdoFix.Checked, "すべてのファイル (*.*)|*.*", "CSVファイル (*.csv)|*.csv|すべてのファイル (*.*)|*.*")
                If txtInFile.Text <> String.Empty Then dlg.FileName = txtInFile.Text
                If dlg.ShowDialog(Me) = DialogResult.OK Then txtInFile.Text = dlg.FileName
            End Using
        End Sub

        Private Sub ToolBar1_ButtonClick(ByVal sender As Object, ByVal e As ToolBarButtonClickEventArgs) Handles ToolBar1.ButtonClick
            ' Only ToolBarButton1 closes the form.
            If e.Button Is ToolBarButton1 Then Me.Close()
        End Sub
    End Class
End Namespace
