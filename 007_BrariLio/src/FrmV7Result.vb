' Shows a read-only grid summarising the results of a data receive run, one row per data kind, and
' closes on the toolbar button or F12. The constructor only stores the XML directory and a chain
' mode; the work happens in OnLoad. OnLoad reads the data ID XML to get kind names and the OEM
' flag, applies OEM images when that flag is 1, then sets the grid style before filling and
' binding the RESULT table. The fill sets ErrFlg, which OnLoad reads right afterwards to show the
' error label, so the fill must run first. Clicking a detail cell of an errored row opens its full
' message.
Option Explicit On 

Imports System.Windows.Forms
Imports System.IO

Public Class FrmV7Result
    Inherits System.Windows.Forms.Form

#Region "メンバー変数"

    ''' <summary>
    ''' Holds the RESULT table built by setDataGridData; DataGrid1 is bound to it.
    ''' </summary>
    Private myDGDs As DataSet           'ヘッダデータセット
    Private resultAryLst As ArrayList
    ''' <summary>
    ''' Set to True by setDataGridData when any source row has a non-zero flg; OnLoad uses it to
    ''' show lblErr.
    ''' </summary>
    Private ErrFlg As Boolean = False

    'Xml操作
    Private strXmlDir As String
    ''' <summary>
    ''' Created in OnLoad and initialised from strXmlDir before anything else is loaded.
    ''' </summary>
    Dim FileIOxml As IT2InOutCtl.clsInOutXml
    ''' <summary>
    ''' Data ID file name, read by readDataID from the parent folder of strXmlDir.
    ''' </summary>
    Dim DataIDXml As String = "IT2System.xml"
    'xmlデータセットオブジェクト
    Dim xmlDs As DataSet
    'システムデータID情報テーブル
    Const c_SYSTEM_DATA_ID As String = "SYSTEM_DATA_ID"
    'キー項目
    Const c_DATA_ID As String = "DATA_ID"

    '基本システムからのOEM依頼を見るためのフラグ
    Dim SystemOemFlg As String = CStr(0)
    ''' <summary>
    ''' Table and column in the data ID XML whose first row's TYPE becomes SystemOemFlg; OEM images
    ''' are applied only when it is 1.
    ''' </summary>
    Dim c_OEM_SYSTEM As String = "OEM_SYSTEM"

    Dim c_TYPE As String = "TYPE"

    ''' <summary>
    ''' Chain mode from the constructor: 22001 shows lblMsg with its existing text, 25001 replaces
    ''' the text before showing it, and other values leave the label as it is.
    ''' </summary>
    Dim CHAIN_MODE As Integer

    Public NoDataFlg As Boolean = False

#End Region

    ''' <summary>
    ''' paraXmldir is the base for every path used here: the XML reader init, the data ID file one
    ''' folder up and the OEM work folder two folders up.
    ''' </summary>
    Public Sub New(ByVal paraXmldir As String, Optional ByVal paraChainMode As Integer = 0)
        MyBase.New()

        'この呼び出しはWindows フォーム デザイナで必要です。
        InitializeComponent()

        strXmlDir = paraXmldir

        '連鎖処理画面モード
        CHAIN_MODE = paraChainMode

    End Sub

    Private Sub ToolBar1_ButtonClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles ToolBar1.ButtonClick
        ' Any toolbar button disposes the form at once rather than going through Close.
        Me.Dispose()
    End Sub

    ''' <summary>
    ''' Builds a table style mapped to the name RESULT, so it only affects the table of that name
    ''' that setDataGridData binds; OnLoad adds it before the data is bound.
    ''' </summary>
    Private Function setDataGridStyle() As Boolean

        Try

            Dim myTableStyle As New DataGridTableStyle
            myTableStyle.MappingName = "RESULT"
            myTableStyle.AlternatingBackColor = Color.Lavender
            myTableStyle.BackColor = Color.White
            myTableStyle.GridLineColor = Color.White
            myTableStyle.ForeColor = Color.MidnightBlue
            myTableStyle.HeaderBackColor = Color.MidnightBlue
            myTableStyle.HeaderForeColor = Color.White
            myTableStyle.LinkColor = Color.Teal
            myTableStyle.SelectionBackColor = Color.CadetBlue
            myTableStyle.SelectionForeColor = Color.White

            ' 列 column のスタイルを設定する
            myTableStyle.AllowSorting = False
            ' Each column style maps by name onto a column created in setDataGridData; the Add
            ' order below is the on-screen column order.
            Dim stDataKind As New DataGridTextBoxColumn
            Dim stCom_Cnt As New DataGridTextBoxColumn
            Dim stInCnt As New DataGridTextBoxColumn
            Dim stInDetailsCnt As New DataGridTextBoxColumn
            Dim stErrCnt As New DataGridTextBoxColumn
            Dim stSts As New DataGridTextBoxColumn
            Dim stMsg As New DataGridTextBoxColumn


            stDataKind.MappingName = "DATA_KIND"
            stDataKind.HeaderText = "データ種"
            stDataKind.Width = 100
            stCom_Cnt.MappingName = "COM_CNT"
            stCom_Cnt.HeaderText = "通信バイト数"
            stCom_Cnt.Width = 100
            stInCnt.MappingName = "IN_CNT"
            stInCnt.HeaderText = "格納伝票件数"
            stInCnt.Width = 110
            stInDetailsCnt.MappingName = "IN_DETAILS_CNT"
            stInDetailsCnt.HeaderText = "格納明細件数"
            stInDetailsCnt.Width = 110

            stErrCnt.MappingName = "ERR_CNT"
            stErrCnt.HeaderText = "エラー明細件数"
            stErrCnt.Width = 120
            stSts.MappingName = "STATUS"
            stSts.HeaderText = "結果"
            stSts.Width = 100
            stMsg.MappingName = "MSG"
            stMsg.HeaderText = "詳細"
            stMsg.Width = 280


            With myTableStyle.GridColumnStyles
                .Add(stDataKind)
                .Add(stCom_Cnt)
                .Add(stInCnt)
                .Add(stInDetailsCnt)
                .Add(stErrCnt)
                .Add(stSts)
                .Add(stMsg)
            End With
            DataGrid1.TableStyles.Add(myTableStyle)
            ' ReadOnly is set after the style is added to the grid, so users cannot edit the
            ' result cells.
            myTableStyle.ReadOnly = True

            Return False
        Catch ex As Exception
            Throw ex
        End Try

    End Function


    ''' <summary>
    ''' Copies each row of DataSet1's first table into a new all-string RESULT table, turning the
    ''' kind code into its name and the flg code into status text, then binds the grid to it.
    ''' </summary>
    Private Function setDataGridData() As Boolean

        Dim myDGT As DataTable = Nothing
        Dim myDTCol As DataColumn = Nothing
        Dim myDTRow As DataRow = Nothing


        Try
            'データテーブルの作成
            myDGT = New DataTable
            myDGDs = New DataSet

            myDGT.TableName = "RESULT"
            '件数を保持するカラムの作成
            myDTCol = New DataColumn

            ' Every column is a string, so counts and the byte suffix are stored as display text.
            myDTCol.DataType = Type.GetType("System.String")
            myDTCol.ColumnName = "DATA_KIND"
            myDGT.Columns.Add(myDTCol)

            myDTCol = New DataColumn
            myDTCol.DataType = Type.GetType("System.String")
            myDTCol.ColumnName = "COM_CNT"
            myDGT.Columns.Add(myDTCol)


            myDTCol = New DataColumn
            myDTCol.DataType = Type.GetType("System.String")
            myDTCol.ColumnName = "IN_CNT"
            myDGT.Columns.Add(myDTCol)
            myDTCol = New DataColumn
            myDTCol.DataType = Type.GetType("System.String")
            myDTCol.ColumnName = "IN_DETAILS_CNT"
            myDGT.Columns.Add(myDTCol)


            myDTCol = New DataColumn
            myDTCol.DataType = Type.GetType("System.String")
            myDTCol.ColumnName = "ERR_CNT"
            myDGT.Columns.Add(myDTCol)
            myDTCol = New DataColumn
            myDTCol.DataType = Type.GetType("System.String")
            myDTCol.ColumnName = "STATUS"
            myDGT.Columns.Add(myDTCol)
            myDTCol = New DataColumn
            myDTCol.DataType = Type.GetType("System.String")
            myDTCol.ColumnName = "MSG"
            myDGT.Columns.Add(myDTCol)

            Dim myRows As DataRow()
            Dim tmpDataKind As String


                    For ii As Integer = 0 To DataSet1.Tables(0).Rows.Count - 1
                        Dim Row As DataRow = DataSet1.Tables(0).Rows(ii)
                        myDTRow = myDGT.NewRow

                        'xmlから、データ種名称をDataKind にて取得

                        Try
                            ' Looks up the kind code in SYSTEM_DATA_ID sorted by DATA_ID; single
                            ' quotes are doubled, so a code such as O'K gives the filter
                            ' DATA_ID='O''K'. Any lookup error is ignored.
                            myRows = xmlDs.Tables(c_SYSTEM_DATA_ID).Select("DATA_ID='" & Row.Item("dataKind").ToString.Replace("'", "''") & "'", c_DATA_ID)
                        Catch ex As Exception

                        End Try

                        ' With no match the raw code is shown, e.g. code 12 becomes 未定義(12);
                        ' otherwise the name is the second column of the first match.
                        If myRows Is Nothing Then
                            tmpDataKind = "未定義(" & Row.Item("dataKind").ToString & ")"
                        Else
                            If myRows.Length = 0 Then
                                tmpDataKind = "未定義(" & Row.Item("dataKind").ToString & ")"
                            Else
                                tmpDataKind = CStr(myRows(0).Item(1))
                            End If
                        End If


                        myDTRow.Item("DATA_KIND") = tmpDataKind
                        ' A comCnt of 2048 is shown as 2048 Byte.
                        myDTRow.Item("COM_CNT") = Row.Item("comCnt") & " Byte"
                        myDTRow.Item("IN_CNT") = Row.Item("InCnt")
                        myDTRow.Item("IN_DETAILS_CNT") = Row.Item("InDetailsCnt")
                        myDTRow.Item("ERR_CNT") = Row.Item("ErrCnt")

                        ' flg 0, 1 and 9 become normal, partial error and all error; any other
                        ' value leaves STATUS empty.
                        Select Case Row.Item("flg")
                            Case 0
                                myDTRow.Item("STATUS") = "正常"
                            Case 1
                                myDTRow.Item("STATUS") = "一部エラー有"
                            Case 9
                                myDTRow.Item("STATUS") = "全件エラー"
                        End Select
                        ' Only flg 0 gets the fixed normal message; every other flg, including
                        ' unknown codes, copies the source MSG and marks the form as having
                        ' errors.
                        If Row.Item("flg") = 0 Then
                            myDTRow.Item("MSG") = "正常"
                        Else
                            myDTRow.Item("MSG") = Row.Item("MSG")
                            Me.ErrFlg = True
                        End If


                        myDGT.Rows.Add(myDTRow)

                    Next
                    myDGDs.Tables.Add(myDGT)

                    ' Binding by the name RESULT is what links this table to the style from
                    ' setDataGridStyle.
                    DataGrid1.SetDataBinding(myDGDs, "RESULT")

        Catch ex As Exception
            Throw ex
        End Try

    End Function

    ''' <summary>
    ''' Order matters: XML init, data ID read, OEM setup, grid style, then data, because the fill
    ''' needs xmlDs and sets the ErrFlg read just after. Any exception, including a missing data ID
    ''' file, skips the remaining steps and is shown in a message box.
    ''' </summary>
    Protected Overrides Sub OnLoad(ByVal e As System.EventArgs)
        MyBase.OnLoad(e)
        Try

            FileIOxml = New IT2InOutCtl.clsInOutXml

            If FileIOxml.initReadXml(strXmlDir) = False Then
                MsgBox("あれ？")

            End If

            'データID情報の読込を行う
            Call readDataID()


            Dim initScreen As New IT2ScreenCtl.clsScreenCtl

            ' OEM settings are read from the wk folder two levels above strXmlDir.
            initScreen.initOEM(System.IO.Path.Combine(strXmlDir, "..\..\wk\"))

            ' SystemOemFlg is a string compared numerically with 1; it stays 0 when readDataID
            ' could not read the OEM table.
            If SystemOemFlg = 1 Then

                initScreen.setOEMProperty(Me.Icon, Me.BackgroundImage)
                Me.ToolBar1.ImageList = Me.oemImageList
                Me.ToolBarButton1.ImageIndex = 0
            End If

            '表示設定処理以降はこちら
            Call setDataGridStyle()

            '結果データの設定
            Call setDataGridData()

            ' エラーの場合、エラーを表示する
            If ErrFlg = True Then
                Me.lblErr.Visible = True
            Else
                Me.lblErr.Visible = False
            End If


            If CHAIN_MODE = 22001 Then
                Me.lblMsg.Visible = True
            End If

            ' For 25001 the label says stored counts may differ from this screen's counts because
            ' corrections overwrite older data.
            If CHAIN_MODE = 25001 Then
                Me.lblMsg.Text = "【注意】" + vbCrLf + "受領データの中には同一伝票データに対する訂正データが含まれていることがあるため、iTERANに保存され" & _
                    "た件数と当データ受信結果画面の格納件数が異なることがあります。" + vbCrLf + "※訂正データは旧データを上書きして保存するため。"

                Me.lblMsg.Visible = True

            End If

        Catch ex As Exception
            MsgBox("画面表示処理にて想定外のエラーが発生しました" & vbCrLf & ex.Message & vbCrLf & ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' Loads the data ID XML into xmlDs, which setDataGridData later queries, and sets
    ''' SystemOemFlg. A missing file throws to OnLoad; a missing OEM table or row only leaves the
    ''' flag at its default of 0.
    ''' </summary>
    Private Sub readDataID()

        xmlDs = New DataSet
        '存在チェック
        If File.Exists(System.IO.Path.Combine(strXmlDir, "..\" & DataIDXml)) = False Then
            Throw New Exception("基本データＩＤ情報ファイルが存在しません。FILE=" & DataIDXml)

        End If
        '読込み
        xmlDs.ReadXml(System.IO.Path.Combine(strXmlDir, "..\" & DataIDXml))

        Try
            Dim rows1() As DataRow
            rows1 = xmlDs.Tables(c_SYSTEM_DATA_ID).Select("", c_DATA_ID)

            SystemOemFlg = xmlDs.Tables(c_OEM_SYSTEM).Rows(0).Item(c_TYPE)

        Catch ex As Exception


        End Try

    End Sub


    ''' <summary>
    ''' Handles keys before the controls do: F4 and F10 are consumed with no action, F12 closes the
    ''' form, and other keys get the default handling.
    ''' </summary>
    Protected Overrides Function ProcessCmdKey(ByRef msg As System.Windows.Forms.Message, ByVal keyData As System.Windows.Forms.Keys) As Boolean
        Try
            ' KeyPreview stays off while a key is handled and is turned back on in Finally on
            ' every path, including the early returns.
            Me.KeyPreview = False '無駄に２回表示を防ぐため（ワークね）
            Select Case keyData


                Case Keys.F4, Keys.F10
                    Return True
                    '終了
                Case Keys.F12
                    ' 閉じる処理 
                    Me.Close()
                    Return True
                Case Else
                    Return MyBase.ProcessCmdKey(msg, keyData)
            End Select

        Catch ex As Exception
            MsgBox("画面処理に失敗しました" & vbNewLine & ex.Message & vbNewLine & ex.StackTrace, MsgBoxStyle.Critical, Me.Text)
        Finally
            Me.KeyPreview = True
        End Try
    End Function

    ''' <summary>
    ''' Opens the full detail text of an errored row when its detail cell is clicked.
    ''' </summary>
    Private Sub DataGrid1_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles DataGrid1.MouseDown

        Try
            Dim hti As DataGrid.HitTestInfo = DataGrid1.HitTest(e.X, e.Y)

            ' The hit column index plus one is used to address DataTable1, so grid column n is
            ' compared as DataTable1 column n+1; only a column named MSG goes further.
            If Me.DataTable1.Columns(hti.Column + 1).ColumnName.ToUpper = "MSG" Then

                Dim strFlg As String '結果フラグ取得

                strFlg = Me.DataTable1.Rows(hti.Row)("flg").ToString

                ' Only rows with flg 1 or 9 open the message; any exception, such as from a click
                ' outside the rows, is ignored.
                If strFlg = CStr(1) OrElse strFlg = CStr(9) Then
                    MsgBox("エラー詳細：" + vbCrLf + Me.DataTable1.Rows(hti.Row).Item(hti.Column + 1).ToString, MsgBoxStyle.Information, "エラー詳細")
                End If
            End If

        Catch ex As Exception

        End Try

    End Sub

End Class
