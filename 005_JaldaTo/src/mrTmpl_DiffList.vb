''' <summary>
''' 集計表差異一覧のマルチ行レイアウト: Txt_Cell1..14 (参照のみ、DataField は Column1..14)。
''' 9-11 発注 数量・重量・単価、12-14 検収 数量・重量・単価 (FrmV7PickDiffOrderShipList が差異を赤で示す)。
''' </summary>
Public Class mrTmpl_DiffList
    Inherits GrapeCity.Win.MultiRow.Template

    ''' <summary>
    ''' Heads and Widths are paired by index and must keep the same length, because the loop counts
    ''' over Heads but reads Widths at the same position.
    ''' </summary>
    Private Shared ReadOnly Heads() As String = {"差異", "納品日", "店舗", "取引番号", "行", "商品コード", "商品名", "規格", "発注数量", "発注重量", "発注単価", "検収数量", "検収重量", "検収単価"}
    Private Shared ReadOnly Widths() As Integer = {90, 70, 110, 90, 30, 100, 150, 70, 60, 60, 60, 60, 60, 60}

    Public Sub New()
        Dim head As New GrapeCity.Win.MultiRow.ColumnHeaderSection
        head.Name = "ColumnHeaderSection1" : head.Height = 21
        ' x accumulates the widths, so header cell i and data cell i share one left edge; for
        ' example, cell 3 starts at 90 + 70 = 160.
        Dim x As Integer = 0
        For i As Integer = 1 To Heads.Length
            Dim h As New GrapeCity.Win.MultiRow.HeaderCell
            h.Name = "HeaderCell" & i : h.Value = Heads(i - 1)
            h.Location = New Point(x, 0) : h.Size = New Size(Widths(i - 1), 21)
            head.Cells.Add(h)
            Dim c As New GrapeCity.Win.MultiRow.TextBoxCell
            c.Name = "Txt_Cell" & i : c.DataField = "Column" & i : c.ReadOnly = True
            c.Location = New Point(x, 0) : c.Size = New Size(Widths(i - 1), 21)
            Row.Cells.Add(c)
            x += Widths(i - 1)
        Next
        ColumnHeaders.Add(head)
        ' The template is as wide as all the columns together, which is 1070 here.
        Row.Height = 21 : Width = x : Height = 21
    End Sub

End Class
