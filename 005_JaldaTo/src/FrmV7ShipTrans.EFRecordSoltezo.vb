' Writes shipping detail lines to an already open writer: for each order/child index pair in
' HashIndex it finds the header row in OutDs, picks the matching packing rows from OutPackingDs
' sorted by PR_PACKING_SEQ, formats each row with SetPackingRecord_soltezo and writes it. OutDs
' and OutPackingDs must be filled before the call, and SendRecordCount carries the written line
' total.
Imports System.Data
Imports System.Data.SqlClient
Imports System.IO
Imports System.Linq

Imports GrapeCity.Win.MultiRow
Imports IT2History.ClsInventoryHistory
Imports CyveVex.ClsMasterManage
Imports IT2CommonLib.ClsFuncDataSet
Imports System.Windows.Forms


Partial Public Class FrmV7ShipTrans
    Inherits System.Windows.Forms.Form

    ''' <summary>出荷データファイル作成</summary>
    ''' <param name="RecIndent">E：EOS（パレット）、F：店舗エフ</param>
    ''' <param name="outf">StreamWriter</param>
    ''' <param name="HashIndex">出荷伝票オーダ№をキーに出荷伝票明細№を連番で採番したテーブル</param>
    Private Sub CreateEFRecord_soltezo(RecIndent As String, ByRef outf As System.IO.StreamWriter, ByVal HashIndex As IT2CommonLib.IT2EXHashTable)
        Try

            Dim fs As New IT2CommonLib.ClsFuncDataSet
            Dim arrRecord() As DataRow = Nothing
            Dim TransMsg As String = String.Empty                'CSV/XMLデータ格納変数
            Dim strJyutyuWhere As String = String.Empty          '出荷伝票ヘッダ情報検索条件
            Dim strJyutyuDetailWhere As String = String.Empty    '出荷伝票明細検索条件
            Dim JyutyuDr As DataRow = Nothing                '出荷伝票ヘッダ行データ

            ' An empty HashIndex writes nothing and leaves the writer untouched.
            For inti As Integer = 0 To HashIndex.Count - 1
                '出荷伝票ヘッダ情報取得
                strJyutyuWhere = "OL_INDEX = '" & HashIndex.getItem(inti) & "' AND OD_INDEX_CHILD = '" & HashIndex.getAddInfo(inti) & "'"
                ' Each pair must have a header row, or indexing the empty Select result throws and
                ' the exception goes to the caller.
                JyutyuDr = OutDs.Tables(0).Select(strJyutyuWhere)(0)

                '出荷伝票明細情報取得

                If RecIndent = "E" Then
                    'パレットデータ編集
                    strJyutyuDetailWhere = "PR_OL_INDEX = '" & HashIndex.getItem(inti) & "' AND PR_OD_INDEX_CHILD = '" & HashIndex.getAddInfo(inti) & "' AND PI_ITF_CODE IS NOT NULL"
                    ' Pallet (E) output only takes packing rows that have an ITF code.
                    arrRecord = _
                         OutPackingDs.Tables(0).Select(strJyutyuDetailWhere, "PR_PACKING_SEQ")
                ElseIf RecIndent = "F" Then
                    '店舗エフデータ編集
                    strJyutyuDetailWhere = "PR_OL_INDEX = '" & HashIndex.getItem(inti) & "' AND PR_OD_INDEX_CHILD = '" & HashIndex.getAddInfo(inti) & "' AND PR_STOCKOUT_QUANT IS NOT NULL"
                    ' Store (F) output only takes packing rows with a stock-out quantity set.
                    arrRecord = _
                          OutPackingDs.Tables(0).Select(strJyutyuDetailWhere, "PR_PACKING_SEQ")
                Else
                    ' Any other kind stops at once, so no lines are written and the count is
                    ' unchanged.
                    Exit Sub
                End If
                '出荷伝票明細行データの数だけループ
                If arrRecord.Length > 0 Then
                    For Each RecordDr As DataRow In arrRecord
                        '出荷伝票ファイル行取得
                        TransMsg = SetPackingRecord_soltezo(RecIndent, JyutyuDr, RecordDr)
                        outf.WriteLine(removeC(TransMsg))    'データ取込み
                        ' The count is never reset here, so it adds up over repeated calls.
                        SendRecordCount += 1
                    Next
                End If
                '変数解放
                JyutyuDr = Nothing
                arrRecord = Nothing
                '当方法は回収可能なすべてのメモリを回収
                System.GC.Collect()
            Next

        Catch ex As Exception

            ' Rethrowing keeps the stack trace, and lines already written stay in the writer.
            Throw

        End Try

    End Sub
End Class
