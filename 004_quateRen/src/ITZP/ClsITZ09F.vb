Namespace Global.ITZP

    ''' <summary>
    ''' 操作履歴（表 ITOPHIS）
    ''' </summary>
    Public Class ClsITZ09F

        ''' <summary>
        ''' Supplies both the database object and the log writer.
        ''' </summary>
        Private ReadOnly m_ITZ99Z As ClsITZ99Z

        Public Sub New(ByVal objITZ99Z As ClsITZ99Z)
            m_ITZ99Z = objITZ99Z
        End Sub

        Public Sub WriteOPHistory(ByVal intKbn As Integer, ByVal strChainCD As String, ByVal strChainNM As String, ByVal strVenderCD As String, ByVal strVenderNM As String, ByVal strGamen As String, ByVal strNaiyo As String)
            Try
                ' OPH_DATE is the current local time. The eight values bind in order to @p0
                ' through @p7.
                m_ITZ99Z.p_ITZ09D.ExecuteSQL("INSERT INTO ITOPHIS (OPH_DATE, OPH_KBN, OPH_SYA_CD, OPH_SYA_NM, OPH_TRI_CD, OPH_TRI_NM, OPH_GAMEN, OPH_NAIYO) " &
                                             "VALUES (@p0, @p1, @p2, @p3, @p4, @p5, @p6, @p7)",
                                             Now, intKbn, strChainCD, strChainNM, strVenderCD, strVenderNM, strGamen, strNaiyo)
            Catch ex As Exception
                m_ITZ99Z.WriteLog(New String() {"ClsITZ09F", "WriteOPHistory", strNaiyo, ex.Message})
            End Try
        End Sub

    End Class

End Namespace
