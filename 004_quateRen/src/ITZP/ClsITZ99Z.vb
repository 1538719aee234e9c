Imports System.IO

Namespace Global.ITZP

    ''' <summary>
    ''' ランチャー共通情報（設定・ＤＢ・メッセージ・履歴と選択中のチェーン／取引先）
    ''' </summary>
    Public Class ClsITZ99Z

        Public p_ITZ09E As ClsITZ09E            '設定ファイル
        Public p_ITZ09D As ClsITZ09D            'データベース
        Public p_ITZ09C As ClsITZ09C            'メッセージ
        Public p_ITZ09F As ClsITZ09F            '操作履歴
        Public p_ITZ09G As ClsITZ09G            'コードリスト

        ''' <summary>
        ''' Read from the SYSENV row of the iTeran settings during construction.
        ''' </summary>
        Public p_strSysEnv As String = String.Empty         '"G":メニュー "T":通信メニュー
        Public p_strChainCD As String = String.Empty
        Public p_strChainNM As String = String.Empty
        Public p_strVenderCD As String = String.Empty
        Public p_strVenderNM As String = String.Empty
        Public p_intChainMod As Integer = 0
        Public p_strVersion As String = String.Empty
        Public p_strVerNo As String = String.Empty
        Public p_strReportPath As String = String.Empty
        Public p_strSchemaPath As String = String.Empty

        Public ReadOnly Property REPORTFLD As String = "rpt"
        Public ReadOnly Property Debag_Flg As String = "9"

        ''' <summary>
        ''' Relative paths given to Combine resolve against this folder, not against the current
        ''' directory.
        ''' </summary>
        Private ReadOnly m_strBinPath As String = AppDomain.CurrentDomain.BaseDirectory

        Private Const c_DENSET As String = "DenSet.xml"

        ''' <summary>
        ''' The order matters: the settings come first, because messages and the value lookups read
        ''' its iTeran table and the database reads its folder. An exception skips the remaining
        ''' steps, sets blnInitError and is logged, and the objects not yet built stay Nothing.
        ''' p_ITZ09G is not created here.
        ''' </summary>
        Public Sub New(ByRef blnInitError As Boolean)
            blnInitError = False
            Try
                p_ITZ09E = New ClsITZ09E(Me, Combine("..\conf", String.Empty))
                p_ITZ09C = New ClsITZ09C(p_ITZ09E)
                p_strSysEnv = GetiTeranValue("SYSENV", String.Empty)
                p_strVerNo = GetiTeranValue("VERINFO", "VERNO")
                p_ITZ09D = New ClsITZ09D(p_ITZ09E.p_strXMLPath)
                p_ITZ09F = New ClsITZ09F(Me)
            Catch ex As Exception
                blnInitError = True
                WriteLog(New String() {"ClsITZ99Z", "New", ex.Message})
            End Try
        End Sub

        ''' <summary>
        ''' With an empty strKey1 only KUBUN is matched. The first row found is used, and a missing
        ''' row or a null VALUE gives an empty string.
        ''' </summary>
        Private Function GetiTeranValue(ByVal strKubun As String, ByVal strKey1 As String) As String
            Dim strWhere As String = "KUBUN = '" & strKubun & "'"
            If strKey1 <> String.Empty Then strWhere &= " AND KEY1 = '" & strKey1 & "'"
            Dim dr() As DataRow = p_ITZ09E.p_dsiTeranConf.Tables(0).Select(strWhere)
            If dr.Length = 0 OrElse IsDBNull(dr(0)("VALUE")) Then Return String.Empty
            Return CStr(dr(0)("VALUE"))
        End Function

        ''' <summary>
        ''' 実行フォルダ（bin）基準のパスを結合する（"..\conf" 等の \ 区切りも可）
        ''' </summary>
        Public Function Combine(ByVal strPath1 As String, ByVal objPath2 As Object) As String
            ' Backslashes become the platform separator, and GetFullPath resolves "..". Example:
            ' bin folder /app/bin/ with "..\conf" gives /app/conf.
            Dim strPath As String = Path.Combine(m_strBinPath, ToLocalPath(strPath1))
            ' Nothing or an empty second part leaves the first path as it is.
            If objPath2 IsNot Nothing AndAlso CStr(objPath2) <> String.Empty Then
                strPath = Path.Combine(strPath, ToLocalPath(CStr(objPath2)))
            End If
            Return Path.GetFullPath(strPath)
        End Function

        Private Function ToLocalPath(ByVal strPath As String) As String
            Return strPath.Replace("\"c, Path.DirectorySeparatorChar)
        End Function

        ''' <summary>
        ''' Appends one tab-separated, time-stamped line to ..\wk\quateRen.log and creates the
        ''' folder when needed. Every error is swallowed, so the catch blocks elsewhere can call
        ''' this without a new exception.
        ''' </summary>
        Public Sub WriteLog(ByVal strMsg() As String)
            Try
                Dim strFile As String = Combine("..\wk", "quateRen.log")
                Directory.CreateDirectory(Path.GetDirectoryName(strFile))
                File.AppendAllText(strFile, Now.ToString("yyyy/MM/dd HH:mm:ss") & vbTab & String.Join(vbTab, strMsg) & vbCrLf)
            Catch
            End Try
        End Sub

#Region "伝票設定（..\conf\<チェーン>\DenSet.xml）"

        ''' <summary>
        ''' Reads ..\conf\&lt;chain code&gt;\DenSet.xml, or ..\conf\DenSet.xml when the chain code
        ''' is empty. When blnDefault is True the file is skipped and the built-in row is returned.
        ''' </summary>
        Private Function DenSetTable(ByVal blnDefault As Boolean) As DataTable
            Dim strFile As String = Combine("..\conf", p_strChainCD & "\" & c_DENSET)
            If Not blnDefault AndAlso File.Exists(strFile) Then
                Dim ds As New DataSet
                ds.ReadXml(strFile)
                Return ds.Tables(0)
            End If
            '既定値：新伝票（06テンプレート）
            Dim dt As New DataTable("DenSetConf")
            For Each strCol As String In New String() {"Mode", "Rpt_ID", "Xsd", "Rpt"}
                dt.Columns.Add(strCol)
            Next
            ' Mode is "False" in the default that is written, but empty in the in-memory fallback.
            ' So DenSet_Val("Mode") returns an empty string until the file exists.
            dt.Rows.Add(If(blnDefault, "False", String.Empty), "RptITA06A", "RptITA06A.xsd", "RptITA06A")
            Return dt
        End Function

        Public Function DenSet_Val(ByVal strKey As String) As String
            Dim dt As DataTable = DenSetTable(False)
            ' An unknown column, an empty table or a null value each give an empty string.
            If Not dt.Columns.Contains(strKey) OrElse dt.Rows.Count = 0 OrElse IsDBNull(dt.Rows(0)(strKey)) Then
                Return String.Empty
            End If
            Return CStr(dt.Rows(0)(strKey))
        End Function

        Public Function DenSet_Make() As Boolean
            Try
                ' Any existing file is overwritten with the default row.
                SaveDenSet(DenSetTable(True))
                Return True
            Catch ex As Exception
                WriteLog(New String() {"ClsITZ99Z", "DenSet_Make", ex.Message})
                Return False
            End Try
        End Function

        ''' <summary>
        ''' Without a file, the default row takes the mode and a new file is written.
        ''' </summary>
        Public Sub DenSet_Save(ByVal intMode As Integer)
            Dim dt As DataTable = DenSetTable(False)
            dt.Rows(0)("Mode") = intMode.ToString
            SaveDenSet(dt)
        End Sub

        Private Sub SaveDenSet(ByVal dt As DataTable)
            Dim strFile As String = Combine("..\conf", p_strChainCD & "\" & c_DENSET)
            Directory.CreateDirectory(Path.GetDirectoryName(strFile))
            Dim ds As New DataSet("DenSetConfiguration")
            ' The table is renamed and copied, so the file always holds DenSetConf under a
            ' DenSetConfiguration root, whatever names the table was read with.
            dt.TableName = "DenSetConf"
            ds.Tables.Add(dt.Copy)
            ds.WriteXml(strFile)
        End Sub

#End Region

    End Class

End Namespace
