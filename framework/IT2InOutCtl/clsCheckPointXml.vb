Imports System.IO

Namespace IT2InOutCtl
    ''' <summary>処理中のチェックポイント（DIR_XML\CHECK_POINT.xml: 表 CHECK_POINT, 列 PROC_NAME, ERR_CODE, START_DATE）</summary>
    Public Class clsCheckPointXml
        Public Const FILE_NAME As String = "CHECK_POINT.xml"
        Private ReadOnly xmlPath As String

        Public Sub New(ByVal dirXml As String)
            ' A Nothing directory becomes an empty string, so the path is then only the file name,
            ' relative to the current directory.
            xmlPath = Path.Combine(If(dirXml, ""), FILE_NAME)
        End Sub

        Public Sub writeXml(ByVal procName As String, ByVal errCode As String)
            Dim ds As New DataSet("CHECK_POINT_INFO")
            Dim dt As DataTable = ds.Tables.Add("CHECK_POINT")
            dt.Columns.Add("PROC_NAME")
            dt.Columns.Add("ERR_CODE")
            dt.Columns.Add("START_DATE")
            ' Each write builds a fresh one-row DataSet and replaces the file, so only the latest
            ' procedure and code are kept.
            dt.Rows.Add(procName, errCode, Now.ToString("yyyy/MM/dd HH:mm:ss"))
            ds.WriteXml(xmlPath)
        End Sub

        Public Sub deleteXml()
            ' The delete is skipped when the file is absent, so a second call does nothing.
            If File.Exists(xmlPath) Then File.Delete(xmlPath)
        End Sub
    End Class
End Namespace
