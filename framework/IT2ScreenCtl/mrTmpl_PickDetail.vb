Namespace IT2ScreenCtl

    ''' ピッキング明細のテンプレート: 商品情報 Txt_Cell1..15 (参照のみ) と納品先5枠 (枠ごとに 発注・出荷・欠品 の3セル: Txt_Cell16..30)。
    ''' セルの DataField は表示用 DataTable の Column1..30、見出しは HeaderCell1..15 と枠名の HeaderReceiverCell1..5。
    Public Class mrTmpl_PickDetail
        Inherits GrapeCity.Win.MultiRow.Template

        ''' <summary>
        ''' Every cell and header is placed on this 60 by 21 grid, so changing either value moves
        ''' all positions and the template size together.
        ''' </summary>
        Private Const CELL_W As Integer = 60, CELL_H As Integer = 21

        Public Sub New()
            Dim head As New GrapeCity.Win.MultiRow.ColumnHeaderSection
            head.Name = "ColumnHeaderSection1" : head.Height = CELL_H * 2
            For i As Integer = 1 To 30
                Dim c As New GrapeCity.Win.MultiRow.TextBoxCell
                c.Name = "Txt_Cell" & i : c.DataField = "Column" & i
                ' Cells sit in one line from left to right: cell i starts at x = (i - 1) * 60, so
                ' Txt_Cell16, the first receiver cell, starts at 900.
                c.Location = New Point((i - 1) * CELL_W, 0) : c.Size = New Size(CELL_W, CELL_H)
                '出荷数 (枠の2番目) と欠品 (3番目) だけ入力できる
                c.ReadOnly = i <= 15 OrElse (i - 16) Mod 3 = 0
                ' With the ReadOnly rule above, cells 16, 19, 22, 25 and 28 stay read-only, while
                ' 17, 18, 20, 21 and so on take input.
                Row.Cells.Add(c)
            Next
            For i As Integer = 1 To 15
                head.Cells.Add(New GrapeCity.Win.MultiRow.HeaderCell With {.Name = "HeaderCell" & i, .Location = New Point((i - 1) * CELL_W, 0), .Size = New Size(CELL_W, CELL_H * 2)})
            Next
            For i As Integer = 1 To 5
                Dim h As New GrapeCity.Win.MultiRow.HeaderCell
                h.Name = "HeaderReceiverCell" & i
                ' Receiver header i spans the three cells of its slot: header 1 starts at (15 + 0)
                ' * 60 = 900 and is 180 wide over Txt_Cell16..18, and header 5 covers 1620 to
                ' 1800.
                h.Location = New Point((15 + (i - 1) * 3) * CELL_W, 0) : h.Size = New Size(CELL_W * 3, CELL_H * 2)
                head.Cells.Add(h)
            Next
            ColumnHeaders.Add(head)
            ' The template is 30 * 60 = 1800 wide, exactly the row of cells, and one cell high.
            Row.Height = CELL_H : Width = 30 * CELL_W : Height = CELL_H
        End Sub

    End Class

End Namespace
