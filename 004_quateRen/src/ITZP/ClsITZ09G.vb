Namespace Global.ITZP

    ''' <summary>
    ''' コードリスト（コンボボックス用の "コード:名称" 配列）
    ''' </summary>
    Public Class ClsITZ09G

        Private Const c_strSep As String = ":"
        Private ReadOnly m_ITZ09D As ClsITZ09D
        ''' <summary>
        ''' GetCboString does not read the chain or vendor code.
        ''' </summary>
        Public p_strChainCD As String
        Public p_strVenderCD As String

        Public Sub New(ByVal objITZ09D As ClsITZ09D, ByVal strChainCD As String, ByVal strVenderCD As String)
            m_ITZ09D = objITZ09D
            p_strChainCD = strChainCD
            p_strVenderCD = strVenderCD
        End Sub

        ''' <summary>
        ''' SQLの結果を配列にする。intMode 1:"1列目:2列目"、他:1列目のみ。
        ''' blnNull True で先頭に空要素。結果がなければ空要素１つ。
        ''' </summary>
        Public Sub GetCboString(ByRef objCD() As Object, ByVal intMode As Integer, ByVal strSQL As String, ByVal blnNull As Boolean)
            Dim lst As New List(Of Object)
            If blnNull Then lst.Add(String.Empty)
            ' The SQL runs without parameters. Example: rows (01, A) and (02, B) with intMode 1
            ' and blnNull True give "", "01:A", "02:B". Mode 1 needs at least two result columns.
            For Each dr As DataRow In m_ITZ09D.GetDataTable(strSQL).Rows
                If intMode = 1 Then
                    lst.Add(dr(0).ToString & c_strSep & dr(1).ToString)
                Else
                    lst.Add(dr(0).ToString)
                End If
            Next
            ' An empty result still yields one empty element, so the array is never zero-length.
            ' When blnNull has already added the blank, nothing more is added.
            If lst.Count = 0 Then lst.Add(String.Empty)
            objCD = lst.ToArray
        End Sub

    End Class

End Namespace
