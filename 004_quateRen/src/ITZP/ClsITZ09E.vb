Imports System.IO

Namespace Global.ITZP

    ''' <summary>
    ''' 設定ファイル（..\conf）：システム設定・iTeran設定・モジュール設定
    ''' 各ファイルの行は KUBUN / KEY1 / KEY2 / VALUE
    ''' </summary>
    Public Class ClsITZ09E

        ''' <summary>
        ''' The chain folder name under p_strXMLPath. When it is empty, the files at the top of the
        ''' folder are used.
        ''' </summary>
        Public p_strChainID As String = String.Empty
        Public p_strXMLPath As String                   '設定フォルダ（チェーン別はその下の<チェーンコード>）
        Public p_dsSysConf As DataSet                   'システム設定（チェーン別があればそちら）
        Public p_dsiTeranConf As DataSet                'iTeran設定（画面・ラベル・メッセージ等）
        ''' <summary>
        ''' Each table is named by its conf ID, so any one ID holds at most one table.
        ''' </summary>
        Public p_dsModConf As New DataSet               'モジュール設定（GetConfFile(,,ID)で読込んだ表）

        Private Const c_SYSCONF As String = "SystemConf.xml"
        Private Const c_ITERANCONF As String = "iTeranConf.xml"
        Private ReadOnly m_ITZ99Z As ClsITZ99Z

        ''' <summary>
        ''' The iTeran file must exist, or the constructor throws. The system settings are not read
        ''' here, so p_dsSysConf stays Nothing until GetConfFile runs without an ID.
        ''' </summary>
        Public Sub New(ByVal objITZ99Z As ClsITZ99Z, ByVal strXMLPath As String)
            m_ITZ99Z = objITZ99Z
            p_strXMLPath = strXMLPath
            p_dsiTeranConf = ReadConf(Path.Combine(p_strXMLPath, c_ITERANCONF))
            If p_dsiTeranConf Is Nothing Then
                Throw New FileNotFoundException("設定ファイルがありません", Path.Combine(p_strXMLPath, c_ITERANCONF))
            End If
        End Sub

        ''' <summary>
        ''' Returns Nothing for a missing file. Otherwise table 0 always exists and has KUBUN, KEY1,
        ''' KEY2 and VALUE columns, so filters on them work even for an empty or partial file.
        ''' </summary>
        Private Function ReadConf(ByVal strFile As String) As DataSet
            If Not File.Exists(strFile) Then Return Nothing
            Dim ds As New DataSet
            ds.ReadXml(strFile)
            If ds.Tables.Count = 0 Then ds.Tables.Add()
            For Each strCol As String In New String() {"KUBUN", "KEY1", "KEY2", "VALUE"}
                If Not ds.Tables(0).Columns.Contains(strCol) Then ds.Tables(0).Columns.Add(strCol)
            Next
            Return ds
        End Function

        ''' <summary>
        ''' 引数なし：iTeran設定とチェーン（p_strChainID）のシステム設定を読込む
        ''' 引数あり：..\conf\<チェーン>\<ID>.xml を p_dsModConf の表 ID として読込む
        ''' </summary>
        Public Function GetConfFile(Optional ByVal strModID As String = "", Optional ByVal strSubID As String = "", Optional ByVal strConfID As String = "") As Boolean
            Try
                If strConfID = String.Empty Then
                    Dim dsiTeran As DataSet = ReadConf(Path.Combine(p_strXMLPath, c_ITERANCONF))
                    ' If the iTeran file is missing on reload, the loaded settings are kept.
                    If dsiTeran IsNot Nothing Then p_dsiTeranConf = dsiTeran
                    Dim strFile As String = Path.Combine(Path.Combine(p_strXMLPath, p_strChainID), c_SYSCONF)
                    ' Example: for chain folder C with C\SystemConf.xml present, that file is
                    ' used. With no chain, or with no such file, the top-level SystemConf.xml is
                    ' used.
                    If p_strChainID = String.Empty OrElse Not File.Exists(strFile) Then
                        strFile = Path.Combine(p_strXMLPath, c_SYSCONF)
                    End If
                    Dim dsSys As DataSet = ReadConf(strFile)
                    ' If neither file exists, False is returned and the previous p_dsSysConf
                    ' stays.
                    If dsSys Is Nothing Then Return False
                    p_dsSysConf = dsSys
                    Return True
                End If

                ' Module files are looked up only in the chain folder, with no fallback. With an
                ' empty chain ID this is the top folder.
                Dim strModFile As String = Path.Combine(Path.Combine(p_strXMLPath, p_strChainID), strConfID & ".xml")
                If Not File.Exists(strModFile) Then Return False
                Dim ds As New DataSet
                ds.ReadXml(strModFile)
                If ds.Tables.Count = 0 Then Return False
                ' A table can belong to only one DataSet, so it is copied before it is renamed and
                ' added.
                Dim dt As DataTable = ds.Tables(0).Copy
                dt.TableName = strConfID
                ' Any table already loaded under this ID is removed first. This lets Tables.Add
                ' succeed, and a reload replaces the old data.
                DropConfData(strModID, strSubID, strConfID)
                p_dsModConf.Tables.Add(dt)
                Return True
            Catch ex As Exception
                m_ITZ99Z.WriteLog(New String() {"ClsITZ09E", "GetConfFile", strConfID, ex.Message})
                Return False
            End Try
        End Function

        ''' <summary>
        ''' Only strConfID is used. Removing an ID that is not loaded does nothing.
        ''' </summary>
        Public Sub DropConfData(ByVal strModID As String, ByVal strSubID As String, ByVal strConfID As String)
            If p_dsModConf.Tables.Contains(strConfID) Then p_dsModConf.Tables.Remove(strConfID)
        End Sub

        ''' <summary>
        ''' KUBUN = strKey の行を返す（なければFalse）
        ''' </summary>
        Public Function GetConfInfo(ByVal strKey As String, ByVal dtConf As DataTable, ByRef drRows() As DataRow) As Boolean
            ' Single quotes are doubled so they match literally. drRows is always assigned, and is
            ' empty when nothing matches.
            drRows = dtConf.Select("KUBUN = '" & strKey.Replace("'", "''") & "'")
            Return drRows.Length > 0
        End Function

        ''' <summary>
        ''' 画面の行（KUBUN = 画面名）を適用する：KEY1 = "FORM" はフォーム、それ以外は同名コントロール
        ''' </summary>
        Public Sub SetFrmProp(ByVal strFormName As String, ByVal frm As Form, ByVal dtConf As DataTable)
            ' Rows are applied in table order, so a later row for the same control and property
            ' wins.
            For Each dr As DataRow In dtConf.Select("KUBUN = '" & strFormName & "'")
                Dim strKey1 As String = dr("KEY1").ToString
                If strKey1.ToUpper = "FORM" Then
                    SetProp(frm, dr)
                Else
                    ' Passing True searches nested containers too, and every control with that
                    ' name is set.
                    For Each ctl As Control In frm.Controls.Find(strKey1, True)
                        SetProp(ctl, dr)
                    Next
                End If
            Next
        End Sub

        ''' <summary>
        ''' コントロールの行（KUBUN = 画面名, KEY1 = コントロール名）を適用する
        ''' </summary>
        Public Sub SetCtlProp(ByVal strFormName As String, ByVal ctl As Control, ByVal dtConf As DataTable)
            For Each dr As DataRow In dtConf.Select("KUBUN = '" & strFormName & "' AND KEY1 = '" & ctl.Name & "'")
                SetProp(ctl, dr)
            Next
        End Sub

        '可変ラベル：%CHAIN_NM% / %VENDER_NM% を選択中の名称に置換える
        Private Sub SetProp(ByVal ctl As Control, ByVal dr As DataRow)
            Dim strValue As String = dr("VALUE").ToString
            ' Other property names are ignored. VISIBLE and ENABLED become True only for "true" in
            ' any case, and any other value turns them off.
            Select Case dr("KEY2").ToString.ToUpper
                Case "TEXT"
                    ctl.Text = strValue.Replace("%CHAIN_NM%", m_ITZ99Z.p_strChainNM).Replace("%VENDER_NM%", m_ITZ99Z.p_strVenderNM).Replace("\n", vbCrLf)
                Case "VISIBLE"
                    ctl.Visible = (strValue.ToUpper = "TRUE")
                Case "ENABLED"
                    ctl.Enabled = (strValue.ToUpper = "TRUE")
            End Select
        End Sub

    End Class

End Namespace
