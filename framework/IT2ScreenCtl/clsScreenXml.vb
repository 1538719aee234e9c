Namespace IT2ScreenCtl

    ''' 画面定義XMLのグリッド定義 (GRID の ENGINE / SQLID) だけを読む
    Public Class clsScreenXml

        ''' <summary>
        ''' Path given to the constructor; the file is only read when readXML runs.
        ''' </summary>
        Private xmlPath As String
        Private root As XElement

        Public Sub New(ByVal path As String)
            xmlPath = path
        End Sub

        ''' <summary>
        ''' Must run before either getter, since gridAttr walks root and root stays Nothing until
        ''' this load succeeds.
        ''' </summary>
        Public Sub readXML()
            If Not System.IO.File.Exists(xmlPath) Then Throw New System.IO.FileNotFoundException("画面定義ファイルが存在しません", xmlPath)
            root = XDocument.Load(xmlPath).Root
        End Sub

        Private Function gridAttr(ByVal grid As String, ByVal attr As String) As String
            For Each g As XElement In root.Elements("GRID")
                ' NAME is matched ignoring case and the first matching GRID wins; a missing
                ' attribute on it yields an empty string, as does no match at all.
                If g.Attribute("NAME") IsNot Nothing AndAlso String.Compare(g.Attribute("NAME").Value, grid, True) = 0 Then
                    Return If(g.Attribute(attr) Is Nothing, String.Empty, g.Attribute(attr).Value)
                End If
            Next
            Return String.Empty
        End Function

        Public Function getGridDBEngineName(ByVal grid As String) As String
            Return gridAttr(grid, "ENGINE")
        End Function

        Public Function getGridDBSQLID(ByVal grid As String) As String
            Return gridAttr(grid, "SQLID")
        End Function

    End Class

End Namespace
