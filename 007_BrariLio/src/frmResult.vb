' Shows a read-only grid that summarises a communication run, with one row per record in
' DataSet1's first table and data kind names looked up in a system XML definition file. OnLoad
' drives everything. It opens the XML helper, then reads the definition file through readDataID,
' which also sets the OEM flag. It applies OEM branding when that flag is 1, builds the grid
' style, and then fills and binds the RESULT table. setDataGridData sets ErrFlg when any row has a
' non-zero flg, and OnLoad shows or hides lblErr from it.
Imports System.Data.SqlClient
Imports System.Data
Imports System.Data.OleDb
Imports System.IO
Imports IT2CommonLib.clsCommon
Imports IT2Communication
Imports IT2logger.clsLogger

''' <summary>
''' frmResult の概要の説明です。
''' </summary>
Public Class frmResult
    Inherits System.Windows.Forms.Form
    'データグリッドに設定する情報
    Dim myDGDs As DataSet
    Dim resultAryLst As ArrayList
    'データグリッドで処理がエラーとなったデータがあるかのフラグ
    Dim ErrFlg As Boolean = False

    ''' <summary>
    ''' Folder passed to the constructor; the definition file is looked for in its parent folder,
    ''' and the OEM work folder is the wk folder under its grandparent.
    ''' </summary>
    Dim strXmlDir As String
    Dim FileIOxml As IT2InOutCtl.clsInOutXml
    Dim DataIDXml As String = "IT2System.xml"
    Dim xmlDs As DataSet
    Private Const c_SYSTEM_DATA_ID As String = "SYSTEM_DATA_ID"
    Private Const c_DATA_ID As String = "DATA_ID"

    ''' <summary>
    ''' Held as a String but compared with the number 1 in OnLoad; it stays 0 when the definition
    ''' file gives no readable OEM_SYSTEM TYPE, so OEM branding is skipped.
    ''' </summary>
    Dim SystemOemFlg As String = 0
    Dim c_OEM_SYSTEM As String = "OEM_SYSTEM"
    Dim c_TYPE As String = "TYPE"

    Public NoDataFlg As Boolean = False

    ''' <summary>
    ''' デザイナ サポートに必要なコンストラクタです。
    ''' </summary>
    Public Sub New(ByVal paraXmldir As String)
        MyBase.New()
        'この呼び出しは Windows フォーム デザイナで必要です。
        InitializeComponent()
        strXmlDir = paraXmldir
    End Sub

    ''' <summary>
    ''' ツールボタンのクリックイベント
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub ToolBar1_ButtonClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles ToolBar1.ButtonClick
        ' Every toolbar button is handled the same way: the form is disposed, which closes it.
        Me.Dispose()
    End Sub

    ''' <summary>
    ''' 受信結果一覧グリッドのカラム及びスタイル設定
    ''' </summary>
    ''' <remarks></remarks>
    Private Function setDataGridStyle() As Boolean

        Dim DGStyle As DataGridTableStyle
        Dim CDKStyle As DataGridTextBoxColumn
        Dim CCntstyle As DataGridTextBoxColumn
        Dim ICntstyle As DataGridTextBoxColumn
        Dim ADLstyle As DataGridTextBoxColumn
        Dim IDLstyle As DataGridTextBoxColumn
        Dim StStyle As DataGridTextBoxColumn
        Dim Msgstyle As DataGridTextBoxColumn

        Try

            ' The mapping names here must match the table name "RESULT" and the column names
            ' created in setDataGridData, otherwise the grid ignores this style and shows default
            ' columns.
            DGStyle = New DataGridTableStyle
            DGStyle.MappingName = "RESULT"
            DGStyle.AlternatingBackColor = Color.Lavender
            DGStyle.BackColor = Color.White
            DGStyle.GridLineColor = Color.White
            DGStyle.ForeColor = Color.MidnightBlue
            DGStyle.HeaderBackColor = Color.MidnightBlue
            DGStyle.HeaderForeColor = Color.White
            DGStyle.LinkColor = Color.Teal
            DGStyle.SelectionBackColor = Color.CadetBlue
            DGStyle.SelectionForeColor = Color.White
            DGStyle.AllowSorting = False

            CDKStyle = New DataGridTextBoxColumn
            CCntstyle = New DataGridTextBoxColumn
            ICntstyle = New DataGridTextBoxColumn
            IDLstyle = New DataGridTextBoxColumn
            ADLstyle = New DataGridTextBoxColumn
            StStyle = New DataGridTextBoxColumn
            Msgstyle = New DataGridTextBoxColumn

            CDKStyle.MappingName = "DATA_KIND"
            CDKStyle.HeaderText = "データ種"
            CDKStyle.Width = 100

            CCntstyle.MappingName = "COM_CNT"
            CCntstyle.HeaderText = "通信バイト数"
            CCntstyle.Width = 100

            ICntstyle.MappingName = "IN_CNT"
            ICntstyle.HeaderText = "格納伝票件数"
            ICntstyle.Width = 110

            IDLstyle.MappingName = "IN_DETAILS_CNT"
            IDLstyle.HeaderText = "格納明細件数"
            IDLstyle.Width = 110

            ADLstyle.MappingName = "ERR_CNT"
            ADLstyle.HeaderText = "エラー明細件数"
            ADLstyle.Width = 120

            StStyle.MappingName = "STATUS"
            StStyle.HeaderText = "結果"
            StStyle.Width = 100

            Msgstyle.MappingName = "MSG"
            Msgstyle.HeaderText = "詳細"
            Msgstyle.Width = 280

            Dim DGcol As GridColumnStylesCollection
            DGcol = DGStyle.GridColumnStyles
            DGcol.Add(CDKStyle)
            DGcol.Add(CCntstyle)
            DGcol.Add(ICntstyle)
            DGcol.Add(IDLstyle)
            DGcol.Add(ADLstyle)
            DGcol.Add(StStyle)
            DGcol.Add(Msgstyle)

            DataGrid1.TableStyles.Add(DGStyle)

            ' ReadOnly is set after the style is added, on the same object, so it still applies to
            ' the grid.
            DGStyle.ReadOnly = True

        Catch ex As Exception
            Throw ex
        End Try

    End Function


    ''' <summary>
    ''' 受信結果一覧のデータを設定
    ''' </summary>
    ''' <remarks></remarks>
    Private Function setDataGridData() As Boolean

        Dim tempDT As DataTable
        Dim tempDC As DataColumn
        Dim tempDR As DataRow
        Dim resultStr As String

        Dim tempSysRowS() As DataRow
        Dim tempSystemRow As DataRow

        Try

            ' Every column is a String, so counts from the source rows are stored as text and the
            ' byte count can carry a unit suffix.
            tempDT = New DataTable
            myDGDs = New DataSet
            tempDT.TableName = "RESULT"

            ' データ種別名
            tempDC = New DataColumn
            tempDC.DataType = System.Type.GetType("System.String")
            tempDC.ColumnName = "DATA_KIND"
            tempDT.Columns.Add(tempDC)

            ' 通信バイト数
            tempDC = New DataColumn
            tempDC.DataType = System.Type.GetType("System.String")
            tempDC.ColumnName = "COM_CNT"
            tempDT.Columns.Add(tempDC)

            ' 格納伝票件数
            tempDC = New DataColumn
            tempDC.DataType = System.Type.GetType("System.String")
            tempDC.ColumnName = "IN_CNT"
            tempDT.Columns.Add(tempDC)

            ' 格納明細件数
            tempDC = New DataColumn
            tempDC.DataType = System.Type.GetType("System.String")
            tempDC.ColumnName = "IN_DETAILS_CNT"
            tempDT.Columns.Add(tempDC)

            ' エラー明細件数
            tempDC = New DataColumn
            tempDC.DataType = System.Type.GetType("System.String")
            tempDC.ColumnName = "ERR_CNT"
            tempDT.Columns.Add(tempDC)

            ' 受信結果
            tempDC = New DataColumn
            tempDC.DataType = System.Type.GetType("System.String")
            tempDC.ColumnName = "STATUS"
            tempDT.Columns.Add(tempDC)

            ' メッセージ
            tempDC = New DataColumn
            tempDC.DataType = System.Type.GetType("System.String")
            tempDC.ColumnName = "MSG"
            tempDT.Columns.Add(tempDC)

            ' One grid row is made per source row, in source order; an empty source table gives an
            ' empty grid with ErrFlg left False.
            For i As Integer = 0 To DataSet1.Tables(0).Rows.Count - 1 Step 1

                tempSystemRow = DataSet1.Tables(0).Rows(i)

                tempDR = tempDT.NewRow

                '引数に設定された項目名のデフォルト値を設定する。
                Try
                    ' The data kind is looked up by DATA_ID with single quotes doubled so the
                    ' filter expression stays valid, e.g. a kind of A'B becomes DATA_ID='A''B'; a
                    ' missing table makes Select throw, and that is swallowed here.
                    tempSysRowS = xmlDs.Tables(c_SYSTEM_DATA_ID).Select("DATA_ID='" & tempSystemRow.Item("dataKind").ToString().Replace("'", "''") & "'", c_DATA_ID)
                Catch ex As Exception
                    '見つかんないんだよー
                End Try
                If tempSysRowS Is Nothing Then
                    ' With no match the kind code itself is shown, e.g. kind 12 gives 未定義(12).
                    resultStr = "未定義(" & tempSystemRow.Item("dataKind").ToString() & ")"
                Else
                    If tempSysRowS.Length = 0 Then
                        resultStr = "未定義(" & tempSystemRow.Item("dataKind").ToString() & ")"
                    Else
                        ' Matches are sorted by DATA_ID, and the second column of the first match
                        ' is shown as the kind name.
                        resultStr = tempSysRowS(0).Item(1)
                    End If
                End If


                tempDR.Item("DATA_KIND") = resultStr
                ' For example, a comCnt of 2048 is shown as "2048 Byte".
                tempDR.Item("COM_CNT") = tempSystemRow.Item("comCnt") & " Byte"
                tempDR.Item("IN_CNT") = tempSystemRow.Item("InCnt")
                tempDR.Item("IN_DETAILS_CNT") = tempSystemRow.Item("InDetailsCnt")
                tempDR.Item("ERR_CNT") = tempSystemRow.Item("ErrCnt")
                ' Only flg values 0, 1 and 9 get a status text; any other value leaves STATUS
                ' empty while still counting as an error below.
                Select Case (tempSystemRow.Item("flg"))
                    Case 0
                        tempDR.Item("STATUS") = "正常"
                    Case 1
                        tempDR.Item("STATUS") = "一部エラー有"
                    Case 9
                        tempDR.Item("STATUS") = "全件エラー"
                End Select
                ' 処理結果フラグ(0：正常 / 0以外：エラー)
                If tempSystemRow.Item("flg") = 0 Then
                    tempDR.Item("MSG") = "正常"
                Else
                    tempDR.Item("MSG") = tempSystemRow.Item("MSG")
                    ' Nothing here sets it back to False, so one failing row is enough to show
                    ' lblErr after loading.
                    ErrFlg = True ' ひとつでもエラーがあった場合
                End If
                tempDT.Rows.Add(tempDR)
            Next

            '取得したレコードをDataSetに追加する
            myDGDs.Tables.Add(tempDT)

            '取得したデータセットを一覧に設定する
            DataGrid1.SetDataBinding(myDGDs, "RESULT")


        Catch ex As Exception
            Throw ex
        End Try
    End Function

    Protected Overrides Sub OnLoad(ByVal e As System.EventArgs)

        Dim OEM As IT2ScreenCtl.clsScreenCtl

        Try
            'XMLファイル操作クラス生成
            FileIOxml = New IT2InOutCtl.clsInOutXml
            ' A failed initialisation only shows a message box; loading continues.
            If Not FileIOxml.initReadXml(strXmlDir) Then
                MsgBox("あれ？")
            End If

            ' Must run before the OEM check and before setDataGridData, since both rely on the
            ' xmlDs and SystemOemFlg it fills; if it throws, the catch below reports it and the
            ' grid is left unstyled and empty.
            readDataID()

            OEM = New IT2ScreenCtl.clsScreenCtl
            OEM.initOEM(Path.Combine(strXmlDir, "..\..\wk\"))

            If SystemOemFlg = 1 Then
                OEM.setOEMProperty(Me.Icon, Me.BackgroundImage)
                Me.ToolBar1.ImageList = oemImageList
                Me.ToolBarButton1.ImageIndex = 0
            End If

            ' Style first, then data, then the error label, which depends on the ErrFlg set while
            ' filling.
            setDataGridStyle()
            setDataGridData()
            If ErrFlg Then
                lblErr.Visible = True
            Else
                lblErr.Visible = False
            End If
        Catch ex As Exception
            ' Any failure during loading is reported with its message and stack trace, and the
            ' form stays open with whatever was set up so far.
            MsgBox("画面表示処理にて想定外のエラーが発生しました" & vbCrLf & ex.Message & vbCrLf & ex.StackTrace)
        End Try

    End Sub


    Private Sub readDataID()
        xmlDs = New DataSet
        ' 定義ファイルがないEXEは終了
        If Not File.Exists(Path.Combine(strXmlDir, "..\" & DataIDXml)) Then
            ' A missing definition file ends the load; the exception goes up to OnLoad's catch.
            Throw New Exception("基本データＩＤ情報ファイルが存在しません。FILE=" & DataIDXml)
        End If
        xmlDs.ReadXml(Path.Combine(strXmlDir, "..\" & DataIDXml))
        Try
            ' The sorted result is discarded; if the SYSTEM_DATA_ID table is absent this line
            ' throws and the OEM flag below is never read.
            xmlDs.Tables(c_SYSTEM_DATA_ID).Select("", c_DATA_ID)
            ' Only the TYPE of the first OEM_SYSTEM row is used; a missing table or row raises an
            ' error that is swallowed, leaving the flag at 0.
            SystemOemFlg = xmlDs.Tables(c_OEM_SYSTEM).Rows(0).Item(c_TYPE)
        Catch ex As Exception
            ' マスタデータで見つかってないと思う
        End Try
    End Sub
End Class
