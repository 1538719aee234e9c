' 代替: 帳票レイアウトエンジン (.rpt を描く外部の帳票レンダラ)。IT2PrintCtl から呼ばれる簡易版で、
' 印刷データ (DataSet の最初の表) を題名つきの 1 つの表として見せ、System.Drawing.Printing で印刷する。
' レイアウト (.rpt) は描かず、その題名と見せる列 (順・見出し) だけを使う (XML でなければ 1 行目が題名、題名が空ならファイル名を題名にする)。
' どの行にも値のない列は出さない。用紙幅に収まらない列と、列名の末尾の番号 (_1, _2 ...: 店舗・明細の枠) が変わる列は次の段に送り、1 行を何段かで印刷する。
' Mono の印刷 (PostScript) では文字だけが 1/72 インチで描かれるので、文字は縮めて描き、枠に収まるよう切り詰める (矩形指定の DrawString は何も出ない)。
'
' API:
'   New ReportDocument(title As String, data As DataSet, layoutFile As String)
'   ShowPreview(owner As IWin32Window) As Boolean   プレビュー画面 (表、[印刷] [プリンタ設定] [閉じる])。印刷したら True
'   Print(printerName As String, copies As Integer) As Boolean   すぐ印刷 (printerName が空なら PrinterSettings / 既定のプリンタ)。印刷したら True
'   ShowPrinterSettings(owner As IWin32Window) As Boolean   プリンタ選択画面 (今の PrinterSettings から。Mono の Clone は既定の設定を返す)。OK なら PrinterSettings を選んだものにして True
'   PrinterSettings As PrinterSettings   次の印刷に使う設定
'   Printed As Boolean   一度でも印刷したか (呼び出し側の PrintOutFlg)
'   ErrorMessage As String   印刷できなかった理由
'   Shared LastPrint As DataTable   最後にすぐ印刷へ渡した表 (印刷できたかによらず。プリンタの無い所でも、直接印刷の帳票のデータを見られる)
Imports System.Drawing.Printing

Namespace ReportViewerStub
    Public Class ReportDocument
        Implements IDisposable

        Friend ReadOnly Property Title As String
        Friend ReadOnly Property Table As DataTable
        Public Property PrinterSettings As New PrinterSettings
        Public ReadOnly Property Printed As Boolean
        Public ReadOnly Property ErrorMessage As String = ""
        Public Shared Property LastPrint As DataTable
        Private _rowPos As Integer
        Private _page As Integer
        Private Shared ReadOnly OnMono As Boolean = Type.GetType("Mono.Runtime") IsNot Nothing

        Public Sub New(title As String, data As DataSet, layoutFile As String)
            If String.IsNullOrEmpty(title) AndAlso Not String.IsNullOrEmpty(layoutFile) Then title = IO.Path.GetFileNameWithoutExtension(layoutFile)
            Me.Title = If(title, "")
            Table = If(data IsNot Nothing AndAlso data.Tables.Count > 0, data.Tables(0), New DataTable)
            ' レイアウト <LAYOUT TITLE=""><COLUMN NAME="" CAPTION="" /></LAYOUT>: 題名と、見せる列 (順・見出し)
            If String.IsNullOrEmpty(layoutFile) OrElse Not IO.File.Exists(layoutFile) Then Return
            Dim lay As XElement
            Try
                lay = XDocument.Load(layoutFile).Root
            Catch ex As Xml.XmlException   ' XML でないレイアウトは 1 行目が題名
                Dim first = IO.File.ReadAllLines(layoutFile).FirstOrDefault(Function(l) l.Trim <> "")
                If first IsNot Nothing Then Me.Title = first.Trim
                Return
            End Try
            If Not String.IsNullOrEmpty(CStr(lay.Attribute("TITLE"))) Then Me.Title = CStr(lay.Attribute("TITLE"))
            Dim cols = lay.Elements("COLUMN").Where(Function(c) Table.Columns.Contains(CStr(c.Attribute("NAME")))).ToList()
            If cols.Count = 0 Then Return
            ' 値のある列だけ (行がなければ全部)
            If Table.Rows.Count > 0 Then cols = cols.Where(Function(c) Table.Rows.Cast(Of DataRow).Any(Function(r) r.RowState <> DataRowState.Deleted AndAlso r(CStr(c.Attribute("NAME"))).ToString() <> "")).ToList()
            Table = Table.DefaultView.ToTable(False, cols.Select(Function(c) CStr(c.Attribute("NAME"))).ToArray())
            For Each c In cols
                Table.Columns(CStr(c.Attribute("NAME"))).Caption = If(CStr(c.Attribute("CAPTION")), CStr(c.Attribute("NAME")))
            Next
        End Sub

        Public Function ShowPrinterSettings(owner As IWin32Window) As Boolean
            Using dlg As New PrintDialog With {.PrinterSettings = PrinterSettings, .UseEXDialog = True, .AllowSomePages = False}
                If dlg.ShowDialog(owner) <> DialogResult.OK Then Return False
                PrinterSettings = dlg.PrinterSettings
                Return True
            End Using
        End Function

        Public Function Print(printerName As String, copies As Integer) As Boolean
            LastPrint = Table
            Dim ps = PrinterSettings.Clone()
            If Not String.IsNullOrEmpty(printerName) Then ps.PrinterName = printerName
            If copies > 0 Then ps.Copies = CShort(copies)
            Return PrintWith(ps)
        End Function

        Private Function PrintWith(ps As PrinterSettings) As Boolean
            Try
                If Not ps.IsValid Then Throw New InvalidPrinterException(ps)
                Using doc = CreateDocument()
                    doc.PrinterSettings = ps
                    doc.Print()
                End Using
                _Printed = True
                Return True
            Catch ex As Exception
                _ErrorMessage = ex.Message
                Return False
            End Try
        End Function

        ' 表を行ごとに描く文書 (列幅は内容の幅の比で用紙幅に収める)
        Friend Function CreateDocument() As PrintDocument
            Dim doc As New PrintDocument With {.DocumentName = Title}
            AddHandler doc.BeginPrint, Sub()
                                           _rowPos = 0 : _page = 0
                                       End Sub
            AddHandler doc.PrintPage, AddressOf PrintPage
            Return doc
        End Function

        Private Sub PrintPage(sender As Object, e As PrintPageEventArgs)
            Dim g = e.Graphics, m = e.MarginBounds
            _page += 1
            Using tf As New Font(Control.DefaultFont.FontFamily, 14, FontStyle.Bold), f As New Font(Control.DefaultFont.FontFamily, 8)
                Dim stamp = Now.ToString("yyyy/MM/dd HH:mm") & "  P." & _page
                Dim sw = g.MeasureString(stamp, f).Width + 4
                DrawText(g, Title, tf, m.Left, m.Top, m.Width - sw, tf.GetHeight(g))
                DrawText(g, stamp, f, m.Right - sw, m.Top, sw, f.GetHeight(g))
                Dim y = m.Top + tf.GetHeight(g) + 8
                Dim lh = If(Table.Columns.Cast(Of DataColumn).Any(Function(c) c.DataType Is GetType(Byte())), 60, f.GetHeight(g) + 4)
                Dim bands = ColumnBands(g, f, m.Width)
                For Each b In bands   ' 見出し
                    For Each c In b
                        g.FillRectangle(Brushes.Gainsboro, m.Left + c.X, y, c.W, f.GetHeight(g) + 4)
                        DrawCell(g, Table.Columns(c.I).Caption, f, m.Left + c.X, y, c.W, f.GetHeight(g) + 4)
                    Next
                    y += f.GetHeight(g) + 4
                Next
                Dim first = _rowPos   ' 1 ページに少なくとも 1 行
                While _rowPos < Table.Rows.Count AndAlso (_rowPos = first OrElse y + lh * bands.Count <= m.Bottom)
                    Dim r = Table.Rows(_rowPos)
                    If bands.Count > 1 Then g.DrawLine(Pens.Black, m.Left, y, m.Right, y)   ' 何段かの行の区切り
                    For Each b In bands
                        For Each c In b
                            Dim img = If(r.RowState = DataRowState.Deleted, Nothing, ToImage(r(c.I)))
                            If img Is Nothing Then DrawCell(g, If(r.RowState = DataRowState.Deleted, "", CellText(r(c.I))), f, m.Left + c.X, y, c.W, lh) Else DrawImage(g, img, m.Left + c.X + 1, y + 1, c.W - 2, lh - 2) : g.DrawRectangle(Pens.Gray, m.Left + c.X, y, c.W, lh)
                        Next
                        y += lh
                    Next
                    _rowPos += 1
                End While
            End Using
            e.HasMorePages = _rowPos < Table.Rows.Count
        End Sub

        ' バイト列の値 (画像ファイルの中身) を画像に。画像でなければ Nothing。左右に幅の 1/10 ずつ白い余白を足し、
        ' バーコードが読み取りに要る余白 (EAN-13 は左 11・右 7 モジュール) を枠の線との間に持つようにする
        Private Shared Function ToImage(v As Object) As Image
            Dim b = TryCast(v, Byte())
            If b Is Nothing OrElse b.Length = 0 Then Return Nothing
            Dim img As Image
            Try
                img = Image.FromStream(New IO.MemoryStream(b))
            Catch ex As ArgumentException
                Return Nothing
            End Try
            Dim pad = img.Width \ 10, bmp As New Bitmap(img.Width + pad * 2, img.Height)
            Using g = Graphics.FromImage(bmp)
                g.Clear(Color.White)
                g.DrawImage(img, pad, 0, img.Width, img.Height)
            End Using
            Return bmp
        End Function

        ' 画像を縦横比を保って枠 (x, y, w, h) の中央に描く (引き伸ばすとバーの幅の比が崩れる)
        Private Shared Sub DrawImage(g As Graphics, img As Image, x As Single, y As Single, w As Single, h As Single)
            Dim k = Math.Min(w / img.Width, h / img.Height)
            g.DrawImage(img, x + (w - img.Width * k) / 2, y + (h - img.Height * k) / 2, img.Width * k, img.Height * k)
        End Sub

        ' 日付だけの値 (時刻 0:00) は日付で
        Private Shared Function CellText(v As Object) As String
            If TypeOf v Is Date AndAlso CDate(v).TimeOfDay = TimeSpan.Zero Then Return CDate(v).ToString("yyyy/MM/dd")
            Return v.ToString()
        End Function

        Private Shared Sub DrawCell(g As Graphics, s As String, f As Font, x As Single, y As Single, w As Single, h As Single)
            g.DrawRectangle(Pens.Gray, x, y, w, h)
            DrawText(g, s, f, x + 2, y + (h - f.GetHeight(g)) / 2, w - 4, h)
        End Sub

        ' 文字を (x, y) から幅 w に収めて描く (はみ出す分は … に)。Mono の印刷では文字が 100/72 倍に出るので縮めて描く
        Private Shared Sub DrawText(g As Graphics, s As String, f As Font, x As Single, y As Single, w As Single, h As Single)
            If g.MeasureString(s, f).Width > w Then
                While s.Length > 0 AndAlso g.MeasureString(s & "…", f).Width > w
                    s = s.Substring(0, s.Length - 1)
                End While
                s &= "…"
            End If
            Dim k = If(OnMono AndAlso g.VisibleClipBounds.IsEmpty, 72.0F / 100.0F, 1.0F)
            Dim st = g.Save()
            g.TranslateTransform(x, y)
            g.ScaleTransform(k, k)
            g.DrawString(s, f, Brushes.Black, 0, 0)
            g.Restore(st)
        End Sub

        Private Structure Cell
            Public I As Integer, X As Single, W As Single
        End Structure

        ' 列を用紙幅 total に収まる段に分け、各段の幅を内容の幅の比で用紙幅にそろえる
        Private Function ColumnBands(g As Graphics, f As Font, total As Single) As List(Of List(Of Cell))
            Dim bands As New List(Of List(Of Cell)), band As New List(Of Cell), used As Single = 0
            For i = 0 To Table.Columns.Count - 1
                Dim w = g.MeasureString(Table.Columns(i).Caption, f).Width
                For Each r As DataRow In Table.Rows.Cast(Of DataRow).Take(50)
                    If r.RowState <> DataRowState.Deleted Then w = Math.Max(w, If(TypeOf r(i) Is Byte(), 200, g.MeasureString(CellText(r(i)), f).Width))
                Next
                w = Math.Min(w + 6, Math.Min(300, total))
                Dim slot = Text.RegularExpressions.Regex.Match(Table.Columns(i).ColumnName, "_\d+$").Value
                If band.Count > 0 AndAlso (used + w > total OrElse slot <> Text.RegularExpressions.Regex.Match(Table.Columns(band.Last.I).ColumnName, "_\d+$").Value) Then bands.Add(band) : band = New List(Of Cell) : used = 0
                band.Add(New Cell With {.I = i, .X = used, .W = w})
                used += w
            Next
            If band.Count > 0 Then bands.Add(band)
            For Each b In bands   ' 段ごとに用紙幅へ
                Dim sum = b.Sum(Function(c) c.W), x As Single = 0
                For n = 0 To b.Count - 1
                    Dim c = b(n)
                    c.X = x : c.W = c.W * total / sum : x += c.W
                    b(n) = c
                Next
            Next
            Return bands
        End Function

        Public Function ShowPreview(owner As IWin32Window) As Boolean
            Using frm As New PreviewForm(Me)
                frm.ShowDialog(owner)
            End Using
            Return Printed
        End Function

        Public Sub Dispose() Implements IDisposable.Dispose
        End Sub

        ' プレビュー画面: 題名、表、[印刷] [プリンタ設定] [閉じる]
        Private Class PreviewForm
            Inherits Form
            Private ReadOnly _doc As ReportDocument

            Public Sub New(doc As ReportDocument)
                _doc = doc
                Text = "印刷プレビュー - " & doc.Title
                Size = New Size(1200, 700)
                StartPosition = FormStartPosition.CenterParent
                Dim bar As New FlowLayoutPanel With {.Dock = DockStyle.Top, .Height = 34}
                Dim btnPrint As New Button With {.Text = "印刷", .Name = "btnPrint"}
                Dim btnSet As New Button With {.Text = "プリンタ設定", .Name = "btnPrinter", .Width = 100}
                Dim btnClose As New Button With {.Text = "閉じる", .Name = "btnClose"}
                bar.Controls.AddRange(New Control() {btnPrint, btnSet, btnClose})
                Dim lbl As New Label With {.Text = doc.Title, .Dock = DockStyle.Top, .Height = 28, .Font = New Font(Font.FontFamily, 12, FontStyle.Bold), .TextAlign = ContentAlignment.MiddleLeft}
                Dim grid As New DataGridView With {.Dock = DockStyle.Fill, .ReadOnly = True, .AllowUserToAddRows = False, .AllowUserToDeleteRows = False,
                    .DataSource = doc.Table, .AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.DisplayedCells, .RowHeadersVisible = False}
                Controls.AddRange(New Control() {grid, lbl, bar})
                AddHandler grid.DataBindingComplete, Sub()
                                                         For Each c As DataGridViewColumn In grid.Columns
                                                             If c.DataPropertyName <> "" Then c.HeaderText = _doc.Table.Columns(c.DataPropertyName).Caption
                                                         Next
                                                         ' 画像 (バイト列) の列: Mono の DataGridView は作らないので画像の列にして入れる。幅は決めておき (バーを 2 画素以上に)、行を画像がその幅に収まる高さに
                                                         For Each dc As DataColumn In _doc.Table.Columns
                                                             If dc.DataType IsNot GetType(Byte()) OrElse grid.Columns.Contains(dc.ColumnName) Then Continue For
                                                             Dim ic = grid.Columns(grid.Columns.Add(New DataGridViewImageColumn With {.Name = dc.ColumnName, .HeaderText = dc.Caption, .ImageLayout = DataGridViewImageCellLayout.Zoom, .AutoSizeMode = DataGridViewAutoSizeColumnMode.None, .Width = 320}))
                                                             For Each r As DataGridViewRow In grid.Rows
                                                                 Dim img = ToImage(_doc.Table.Rows(r.Index)(dc))
                                                                 r.Cells(ic.Index).Value = img
                                                                 r.Height = If(img Is Nothing, 70, Math.Max(r.Height, ic.Width * img.Height \ img.Width))
                                                             Next
                                                         Next
                                                     End Sub
                AddHandler btnClose.Click, Sub() Close()
                AddHandler btnSet.Click, Sub() _doc.ShowPrinterSettings(Me)
                AddHandler btnPrint.Click, Sub()
                                               If _doc.PrintWith(_doc.PrinterSettings) Then
                                                   Close()
                                               Else
                                                   MessageBox.Show(Me, "印刷できませんでした" & vbCrLf & _doc.ErrorMessage, Text, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                                               End If
                                           End Sub
                CancelButton = btnClose
            End Sub
        End Class
    End Class
End Namespace
