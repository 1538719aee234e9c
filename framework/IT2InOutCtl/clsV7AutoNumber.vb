Namespace IT2InOutCtl
    ''' <summary>自動採番マスタ（AUTO_TRADENUMBER, エンジン MASTER）から伝票番号を払い出す。CommitAutoNumber で次番号を書き戻す</summary>
    Public Class clsV7AutoNumber
        Private Const ENGINE_NAME As String = "MASTER"
        Private Const TABLE_NAME As String = "AUTO_TRADENUMBER"
        Private ReadOnly info As IT2ShareInfo.clsShareInfo
        Private userCode As String
        ''' <summary>
        ''' -1 means no number is held. GetNextAutoNumber then reads the master, and
        ''' CommitAutoNumber resets the value to -1.
        ''' </summary>
        Private nextNo As Decimal = -1
        Private minNo, maxNo As Decimal
        Private fmt As String
        Private checkDigit As String

        Public Sub New(ByVal paraInfo As IT2ShareInfo.clsShareInfo)
            info = paraInfo
        End Sub

        Private Function Engine() As IT2DBEngine.clsBaseEngine
            Dim e As IT2DBEngine.clsBaseEngine = info.DBECTL.getEngine(ENGINE_NAME)
            ' Starts the MASTER engine if it is not running yet.
            If Not e.engineStatus Then e.engineStart(True)
            Return e
        End Function

        Private Function WhereHash() As IT2CommonLib.IT2EXHashTable
            Dim h As New IT2CommonLib.IT2EXHashTable
            h.Add("AT_CHAIN_CD", info.CHAIN_CODE)
            h.Add("AT_USER_CD", userCode)
            Return h
        End Function

        ''' <summary>次の番号（書式 AT_FORMAT で0埋め。チェックデジットあり (AT_CHECK_DISIT 1) なら後ろにチェックデジット）。マスタが無ければ空文字</summary>
        Public Function GetNextAutoNumber(ByVal paraUserCode As Object) As String
            ' The master is read only on the first call, after a commit, or when the user code
            ' changes. Later calls just add 1 in memory, so several numbers can be issued before
            ' one commit.
            If nextNo < 0 OrElse userCode <> CStr(paraUserCode) Then
                userCode = CStr(paraUserCode)
                Dim ds As New DataSet
                Dim sql As String = "SELECT * FROM " & TABLE_NAME & " " & New IT2DBEngine.clsSQLEdit().makeSQLWhere(WhereHash(), "")
                ' No master row, or a failed query, gives an empty string.
                If Not Engine().getDataDataSet(ds, TABLE_NAME, sql) OrElse ds.Tables.Count = 0 OrElse ds.Tables(0).Rows.Count = 0 Then Return String.Empty
                Dim r As DataRow = ds.Tables(0).Rows(0)
                ' Val of the text turns DBNull or non-numeric columns into 0.
                minNo = CDec(Val(r("AT_MIN_NUM") & ""))
                maxNo = CDec(Val(r("AT_MAX_NUM") & ""))
                fmt = r("AT_FORMAT") & ""
                checkDigit = r("AT_CHECK_DISIT") & ""
                nextNo = CDec(Val(r("AT_NXT_TRADENUM") & ""))
                If nextNo < minNo Then nextNo = minNo
            Else
                nextNo += 1
            End If
            ' A maxNo of 0 or less means no upper limit; otherwise going past it wraps to minNo.
            If maxNo > 0 AndAlso nextNo > maxNo Then nextNo = minNo
            ' The digit count comes from the length of AT_FORMAT, or of maxNo when the format is
            ' blank. With maxNo 999999, number 42 and the check digit on, the result is 000042
            ' followed by 0, since 42 mod 7 is 0.
            Dim width As Integer = If(fmt = String.Empty, maxNo.ToString.Length, fmt.Length)
            'チェックデジットは自動採番マスタ (FrmV7AutoNumberingMaster.GetNextTradeNumber / CheckDidit_Calculation) と同じく番号を 7 で割った余り
            Return nextNo.ToString("0").PadLeft(width, "0"c) & If(Val(checkDigit) = 1, (nextNo Mod 7).ToString("0"), "")
        End Function

        ''' <summary>払い出した番号の次を AT_NXT_TRADENUM に書き戻す</summary>
        Public Sub CommitAutoNumber()
            If nextNo < 0 Then Return
            ' Stores the number after the last one issued, wrapping the same way as
            ' GetNextAutoNumber.
            Dim n As Decimal = nextNo + 1
            If maxNo > 0 AndAlso n > maxNo Then n = minNo
            Dim setHash As New IT2CommonLib.IT2EXHashTable
            setHash.Add("AT_NXT_TRADENUM", n)
            Dim sql As String = "UPDATE " & TABLE_NAME & " " & New IT2DBEngine.clsSQLEdit().makeSQLUpdateSet(setHash, "") & " " & New IT2DBEngine.clsSQLEdit().makeSQLWhere(WhereHash(), "")
            ' A non-zero result from executeSQL counts as failure and is raised as
            ' IT2InOutException.
            If Engine().executeSQL(sql) <> 0 Then Throw New IT2InOutException("自動採番マスタの更新に失敗しました")
            ' Forces the next GetNextAutoNumber to reread the master.
            nextNo = -1
        End Sub
    End Class
End Namespace
