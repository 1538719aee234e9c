' Writes packing-detail CSV lines for each order line listed in the hash index. For each entry it
' finds the order row in OutDs and the matching packing rows in OutPackingDs, filtered by record
' kind. Each packing row is formatted by SetPackingRecord_YorkMart, passed through removeC,
' written to outf and counted in SendRecordCount. Both datasets must be loaded and the writer open
' before the call.
Imports System.Data.OleDb
Imports System.Windows.Forms
Imports GrapeCity.Win.MultiRow
Imports IT2CommonLib

Imports System.IO
Imports System.Runtime.InteropServices
Imports IT2CommonLib.ClsFuncText
Imports IT2CommonLib.ClsFuncDataSet
Imports IT2InOutCtl.ucEDIConst
Partial Public Class FrmV7ShipTrans
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' 得意先向け
    ''' </summary>
    ''' <param name="RecIndent">出力レコード区分</param>
    ''' <param name="outf">出力対象</param>
    ''' <param name="HashIndex">ハッシュテーブル</param>
    ''' <remarks>【納品(CM)】のCSV作成を行う</remarks>
    Private Sub CreateEFRecord_NorreMex(ByVal RecIndent As String, _
                               ByRef outf As StreamWriter, _
                               ByVal HashIndex As IT2EXHashTable)
        Try

            Dim modFunc As New ClsFuncDataSet

            '出荷予定データをすべて読み込む
            '-----------------------------------------------------
            Dim wPackingList() As DataRow
            Dim OutRecord As String = String.Empty

            Dim SendRecord As String = String.Empty

            Dim ErrMessage As String = String.Empty

            Dim wOutDr1 As DataRow
            For i = 0 To HashIndex.Count - 1

                ' Takes the first row whose OL_INDEX and OD_INDEX_CHILD match the entry; if none
                ' matches, the (0) index throws.
                wOutDr1 = OutDs.Tables(0).Select("OL_INDEX = '" & HashIndex.getItem(i) & _
                    "' AND OD_INDEX_CHILD = '" & HashIndex.getAddInfo(i) & _
                    "'")(0)

                ' Kind "E" keeps rows with an ITF code, "F" keeps rows with a stock-out quantity;
                ' both are sorted by PR_PACKING_SEQ, so lines follow packing order.
                If RecIndent = "E" Then
                    wPackingList = OutPackingDs.Tables(0).Select( _
                                    "PR_OL_INDEX = '" & HashIndex.getItem(i) & _
                                    "' AND PR_OD_INDEX_CHILD = '" & HashIndex.getAddInfo(i) & _
                                    "' AND PI_ITF_CODE IS NOT NULL", "PR_PACKING_SEQ")
                ElseIf RecIndent = "F" Then
                    wPackingList = OutPackingDs.Tables(0).Select( _
                    "PR_OL_INDEX = '" & HashIndex.getItem(i) & _
                    "' AND PR_OD_INDEX_CHILD = '" & HashIndex.getAddInfo(i) & _
                    "' AND PR_STOCKOUT_QUANT IS NOT NULL", "PR_PACKING_SEQ")
                Else
                    ' Any other record kind leaves at the first entry, before any line is written.
                    Exit Sub
                End If
                If wPackingList.Length > 0 Then
                    For Each wwDr As DataRow In wPackingList
                        SendRecord = SetPackingRecord_YorkMart(RecIndent, wOutDr1, wwDr)
                        'データの書き込み
                        outf.WriteLine(removeC(SendRecord))
                        ' SendRecordCount is not reset here, so it keeps adding up across calls.
                        SendRecordCount += 1
                    Next
                End If

                ' Both references are cleared before each forced collection, so the rows can be
                ' reclaimed.
                wOutDr1 = Nothing
                wPackingList = Nothing

                GC.Collect()

            Next

        Catch ex As Exception
            ' The loop stops at the first error; lines already written stay in outf.
            Throw ex
        End Try

    End Sub

End Class
