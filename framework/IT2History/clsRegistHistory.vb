Imports MySqlConnector

Namespace IT2History

    ' 入出力（送受信・取込・出力）の履歴を表 INOUT_HISTORY に記録する
    Public Class clsRegistHistory

        Private ReadOnly m_dbctl As IT2DBctl.clsdbctl
        Private ReadOnly m_chain As String
        Private ReadOnly m_user As String

        ''' <summary>
        ''' Chain and user codes are fixed per instance and written into every history row.
        ''' </summary>
        Public Sub New(ByVal dbctl As IT2DBctl.clsdbctl, ByVal chainCode As String, ByVal userCode As String)
            m_dbctl = dbctl
            m_chain = chainCode
            m_user = userCode
        End Sub

        ' inOutType：処理の種類、inOutKbn：0 入力 / 1 出力、dataID：データ種別、fileName：ファイル、message：結果、level：0 正常 / 9 エラー
        Public Sub registInOutHistoryNotDBE(ByVal inOutType As Integer, ByVal inOutKbn As Integer, ByVal dataID As String, ByVal recordCount As Long, _
                                            ByVal fileName As String, ByVal message As String, Optional ByVal level As Integer = 0)
            ' The short form records zero for all six insert, update and delete counts.
            registInOutHistoryNotDBE(inOutType, inOutKbn, dataID, recordCount, 0, 0, 0, 0, 0, 0, fileName, message, level)
        End Sub

        Public Sub registInOutHistoryNotDBE(ByVal inOutType As Integer, ByVal inOutKbn As Integer, ByVal dataID As String, ByVal recordCount As Long, _
                                            ByVal insertHeader As Integer, ByVal insertDetail As Integer, ByVal updateHeader As Integer, ByVal updateDetail As Integer, _
                                            ByVal deleteHeader As Integer, ByVal deleteDetail As Integer, ByVal fileName As String, ByVal message As String, _
                                            Optional ByVal level As Integer = 0)
            ' Order matches the column list of the INSERT below: @p0 is the current time, @p15 the
            ' level.
            Dim v() As Object = {Now, m_chain, m_user, inOutType, inOutKbn, dataID, recordCount, insertHeader, insertDetail, _
                                 updateHeader, updateDetail, deleteHeader, deleteDetail, fileName, message, level}
            Dim p As New List(Of MySqlParameter)
            For i As Integer = 0 To v.Length - 1
                ' Nothing values, such as a Nothing fileName or message, are sent as database
                ' NULL.
                p.Add(New MySqlParameter("@p" & i, If(v(i), DBNull.Value)))
            Next
            ' Uses the engine's execute, so the row joins any open transaction, and a rollback
            ' also discards it.
            If m_dbctl.ENGINE.execute("INSERT INTO INOUT_HISTORY (IH_DATE, IH_CHAIN_CD, IH_USER_CD, IH_INOUT_TYPE, IH_INOUT_KBN, IH_DATA_ID, IH_RECORD_COUNT, " & _
                                      "IH_INSERT_HEADER, IH_INSERT_DETAIL, IH_UPDATE_HEADER, IH_UPDATE_DETAIL, IH_DELETE_HEADER, IH_DELETE_DETAIL, IH_FILE_NAME, IH_MESSAGE, IH_LEVEL) " & _
                                      "VALUES (@p0, @p1, @p2, @p3, @p4, @p5, @p6, @p7, @p8, @p9, @p10, @p11, @p12, @p13, @p14, @p15)", p) <> 0 Then
                ' A failure is only logged; the caller is not told and processing continues.
                Call (New IT2logger.clsLogger("clsRegistHistory")).ERR(m_dbctl.ENGINE.ERR_MSG)
            End If
        End Sub

    End Class

End Namespace
