' Writes one packing line per matching packing row to the output stream, for each order key pair
' held in HashIndex. Each key pair looks up its order row in OutDs and its packing rows in
' OutPackingDs. SetPackingRecord_YB then builds each line, and removeC processes it before it is
' written. SendRecordCount grows by one per written line.
Imports IT2CommonLib
Imports IT2logger.ClsLogger


Partial Public Class FrmV7ShipTrans
    Inherits System.Windows.Forms.Form

#Region "dataset"

#End Region

#Region "??????????"

#End Region

#Region "CreateEFRecord_YB"
    Private Sub CreateEFRecord_YB(ByVal RecIndent As String, ByRef outf As System.IO.StreamWriter, ByVal HashIndex As IT2CommonLib.IT2EXHashTable)
        Try
            Dim Clsfd As New ClsFuncDataSet
            Dim PackingRow() As DataRow = Nothing
            Dim outstr, Filters As String

            outstr = String.Empty
            Filters = String.Empty
            Dim DataRow As DataRow = Nothing
            For I As Integer = 0 To HashIndex.Count - 1
                ' Takes the first matching order row; if none matches, indexing (0) throws and the
                ' Catch rethrows it.
                DataRow = OutDs.Tables(0).Select("OL_INDEX = '" & HashIndex.getItem(I) & "' AND OD_INDEX_CHILD = '" & HashIndex.getAddInfo(I) & "'")(0)
                ' "E" keeps packing rows with an ITF code, "F" rows with a stock-out quantity,
                ' both sorted by PR_PACKING_SEQ.
                If RecIndent = "E" Then
                    PackingRow = OutPackingDs.Tables(0).Select("PR_OL_INDEX = '" & HashIndex.getItem(I) & "' AND PR_OD_INDEX_CHILD = '" & HashIndex.getAddInfo(I) & "' AND PI_ITF_CODE IS NOT NULL", "PR_PACKING_SEQ")
                ElseIf RecIndent = "F" Then
                    PackingRow = OutPackingDs.Tables(0).Select("PR_OL_INDEX = '" & HashIndex.getItem(I) & "' AND PR_OD_INDEX_CHILD = '" & HashIndex.getAddInfo(I) & "' AND PR_STOCKOUT_QUANT IS NOT NULL", "PR_PACKING_SEQ")
                Else
                    ' Any other record kind stops the whole write at the first key, so nothing is
                    ' written.
                    Exit Sub
                End If

                If PackingRow.Length > 0 Then
                    For Each dtRow As DataRow In PackingRow
                        outstr = SetPackingRecord_YB(RecIndent, DataRow, dtRow)
                        outf.WriteLine(removeC(outstr))

                        SendRecordCount += 1
                    Next
                End If
                DataRow = Nothing
                PackingRow = Nothing
                GC.Collect()
            Next
        Catch ex As Exception
            Throw
        End Try
    End Sub

#End Region

End Class
