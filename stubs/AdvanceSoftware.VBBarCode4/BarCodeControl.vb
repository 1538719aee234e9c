' 代替: 外部製品 AdvanceSoftware VBBarCode4 の BarCodeControl。値からバーを描いた画像を作る (EAN-13 と CODE39)。
' 寸法: BarWidth x BarHeight (単位 mm) を DpiX/DpiY の画素にし、モジュール幅はその幅に収まる整数画素。
' EAN-13 のチェックデジットは GS1 の方式 (右端から重み 3,1,3,...、10 の補数)。12 桁なら付け、13 桁はそのまま描く。
' CODE39 は CheckCharMode のときモジュラス 43 のチェックキャラクタを付ける。
Namespace AdvanceSoftware.VBBarCode4
    Public Class BarCodeControl
        Public Property Type As BarCodeType
        Public Property Unit As Unit
        Public Property Rotate As Rotate
        Public Property DpiX As Integer = 100
        Public Property DpiY As Integer = 100
        Public Property Zoom As Single
        Public Property Element As Single = 1
        Public Property BarHeight As Single = 10
        Public Property BarWidth As Single = 40
        Public Property CharSize As Single
        Public Property ShowMessage As Boolean = True
        Public Property ShowBearer As Boolean
        Public Property FlatHeight As Boolean = True
        Public Property CheckCharMode As Boolean
        Public Property BlackRatio As Integer = 100
        Public Property BarRatio As Single = 2
        Public Property CharGap As Single
        Public Property Quiet As Single
        Public Property RePaint As Boolean = True
        Private _value As String = ""

        ' 描けない値は例外にして、前の値を残す
        Public Property Value As String
            Get
                Return _value
            End Get
            Set(v As String)
                Encode(If(v, ""), Nothing, Nothing)
                _value = If(v, "")
            End Set
        End Property

        Private Const Code39Chars As String = "0123456789ABCDEFGHIJKLMNOPQRSTUVWXYZ-. $/+%"
        ' CODE39 の各文字: バー/スペース 9 本の太(w)細(n)。'*' は開始/終了
        Private Shared ReadOnly Code39 As New Dictionary(Of Char, String) From {
            {"0"c, "nnnwwnwnn"}, {"1"c, "wnnwnnnnw"}, {"2"c, "nnwwnnnnw"}, {"3"c, "wnwwnnnnn"}, {"4"c, "nnnwwnnnw"},
            {"5"c, "wnnwwnnnn"}, {"6"c, "nnwwwnnnn"}, {"7"c, "nnnwnnwnw"}, {"8"c, "wnnwnnwnn"}, {"9"c, "nnwwnnwnn"},
            {"A"c, "wnnnnwnnw"}, {"B"c, "nnwnnwnnw"}, {"C"c, "wnwnnwnnn"}, {"D"c, "nnnnwwnnw"}, {"E"c, "wnnnwwnnn"},
            {"F"c, "nnwnwwnnn"}, {"G"c, "nnnnnwwnw"}, {"H"c, "wnnnnwwnn"}, {"I"c, "nnwnnwwnn"}, {"J"c, "nnnnwwwnn"},
            {"K"c, "wnnnnnnww"}, {"L"c, "nnwnnnnww"}, {"M"c, "wnwnnnnwn"}, {"N"c, "nnnnwnnww"}, {"O"c, "wnnnwnnwn"},
            {"P"c, "nnwnwnnwn"}, {"Q"c, "nnnnnnwww"}, {"R"c, "wnnnnnwwn"}, {"S"c, "nnwnnnwwn"}, {"T"c, "nnnnwnwwn"},
            {"U"c, "wwnnnnnnw"}, {"V"c, "nwwnnnnnw"}, {"W"c, "wwwnnnnnn"}, {"X"c, "nwnnwnnnw"}, {"Y"c, "wwnnwnnnn"},
            {"Z"c, "nwwnwnnnn"}, {"-"c, "nwnnnnwnw"}, {"."c, "wwnnnnwnn"}, {" "c, "nwwnnnwnn"}, {"$"c, "nwnwnwnnn"},
            {"/"c, "nwnwnnnwn"}, {"+"c, "nwnnnwnwn"}, {"%"c, "nnnwnwnwn"}, {"*"c, "nwnnwnwnn"}}
        ' EAN: 左側 L 符号 (奇数パリティ)。R は L の反転、G は R の逆順
        Private Shared ReadOnly EanL As String() = {"0001101", "0011001", "0010011", "0111101", "0100011", "0110001", "0101111", "0111011", "0110111", "0001011"}
        ' 先頭桁で決まる左 6 桁の L/G の並び
        Private Shared ReadOnly EanParity As String() = {"LLLLLL", "LLGLGG", "LLGGLG", "LLGGGL", "LGLLGG", "LGGLLG", "LGGGLL", "LGLGLG", "LGLGGL", "LGGLGL"}

        ' GS1 のチェックデジット (数字列の右端から重み 3,1,3,...)
        Public Shared Function Gs1CheckDigit(digits As String) As Integer
            Dim sum = 0
            For i = 0 To digits.Length - 1
                Dim d = AscW(digits(digits.Length - 1 - i)) - 48
                sum += If(i Mod 2 = 0, d * 3, d)
            Next
            Return (10 - sum Mod 10) Mod 10
        End Function

        Public Function GetBarCodeImage(format As Imaging.ImageFormat) As Image
            Dim elems As New List(Of KeyValuePair(Of Boolean, Single))
            Dim guards As New HashSet(Of Integer)
            Dim text = If(_value = "", "", Encode(_value, elems, guards))
            Return Draw(elems, guards, text)
        End Function

        ' 値を要素 (黒/白, 幅: 細いモジュール = 1) の並びにし、下に出す文字を返す
        Private Function Encode(value As String, elems As List(Of KeyValuePair(Of Boolean, Single)), guards As HashSet(Of Integer)) As String
            If elems Is Nothing Then elems = New List(Of KeyValuePair(Of Boolean, Single))
            If guards Is Nothing Then guards = New HashSet(Of Integer)
            Dim v = value.Trim()
            Dim text As String = v
            If Type = BarCodeType.BARCODE_CODE39 Then
                v = v.ToUpperInvariant()
                For Each ch In v
                    If Code39Chars.IndexOf(ch) < 0 Then Throw New ArgumentException("CODE39 に使えない文字です: " & ch)
                Next
                If CheckCharMode Then v &= Code39Chars(v.Sum(Function(ch) Code39Chars.IndexOf(ch)) Mod 43)
                text = "*" & v & "*"
                Dim wide = If(BarRatio > 1, BarRatio, 2)
                For Each ch In text
                    Dim p = Code39(ch)
                    For k = 0 To 8
                        elems.Add(New KeyValuePair(Of Boolean, Single)(k Mod 2 = 0, If(p(k) = "w"c, wide, 1)))
                    Next
                    elems.Add(New KeyValuePair(Of Boolean, Single)(False, If(CharGap > 0, CharGap, 1)))
                Next
                elems.RemoveAt(elems.Count - 1)
            Else
                If v.Length < 12 OrElse v.Length > 13 OrElse Not v.All(Function(ch) Char.IsDigit(ch)) Then Throw New ArgumentException("EAN-13 は 12 桁または 13 桁の数字です: " & v)
                If v.Length = 12 Then v &= Gs1CheckDigit(v).ToString()
                text = v
                Dim bits As New Text.StringBuilder("101")
                Dim par = EanParity(AscW(v(0)) - 48)
                For i = 1 To 6
                    Dim l = EanL(AscW(v(i)) - 48)
                    bits.Append(If(par(i - 1) = "L"c, l, StrReverse(Invert(l))))
                Next
                bits.Append("01010")
                For i = 7 To 12
                    bits.Append(Invert(EanL(AscW(v(i)) - 48)))
                Next
                bits.Append("101")
                For Each m In {0, 1, 2, 45, 46, 47, 48, 49, 92, 93, 94}
                    guards.Add(m)
                Next
                For i = 0 To bits.Length - 1
                    elems.Add(New KeyValuePair(Of Boolean, Single)(bits(i) = "1"c, 1))
                Next
            End If
            Return text
        End Function

        Private Shared Function Invert(s As String) As String
            Return New String(s.Select(Function(c) If(c = "0"c, "1"c, "0"c)).ToArray())
        End Function

        Private Function Draw(elems As List(Of KeyValuePair(Of Boolean, Single)), guards As HashSet(Of Integer), text As String) As Image
            ' Sizes are always taken as millimetres here because Unit is never read, unlike the
            ' library, where Unit chooses the measurement unit.
            Dim wPx = Math.Max(1, CInt(BarWidth * DpiX / 25.4F))
            Dim hPx = Math.Max(1, CInt(BarHeight * DpiY / 25.4F))
            Dim quietPx = CInt(Quiet * DpiX / 25.4F)
            Dim modules = elems.Sum(Function(e) e.Value)
            ' モジュール幅: Zoom 指定が無ければ幅に収まる整数画素
            Dim m As Single = If(Zoom > 0, Zoom * Element, CSng(Math.Max(1, Math.Floor((wPx - quietPx) / modules))))
            wPx = Math.Max(wPx, quietPx + CInt(Math.Ceiling(modules * m)))
            Dim fontPx = If(CharSize > 0, CharSize * DpiY / 25.4F, Math.Max(8, hPx / 6.0F))
            Dim textH = If(ShowMessage, CInt(fontPx * 1.3F), 0)
            Dim barH = Math.Max(1, hPx - textH)
            Dim bmp As New Bitmap(wPx, hPx)
            bmp.SetResolution(DpiX, DpiY)
            Using g = Graphics.FromImage(bmp)
                g.Clear(Color.White)
                Dim x As Single = quietPx + (wPx - quietPx - modules * m) / 2
                Dim left = x
                Dim idx = 0
                For Each e In elems
                    Dim w = e.Value * m
                    If e.Key Then
                        Dim bw = w * BlackRatio / 100.0F
                        Dim h = If(Not FlatHeight AndAlso ShowMessage AndAlso guards.Contains(idx), hPx - textH \ 2, barH)
                        g.FillRectangle(Brushes.Black, x + (w - bw) / 2, 0, bw, h)
                    End If
                    x += w
                    idx += 1
                Next
                If ShowBearer Then
                    g.FillRectangle(Brushes.Black, left, 0, x - left, m * 2)
                    g.FillRectangle(Brushes.Black, left, barH - m * 2, x - left, m * 2)
                End If
                If ShowMessage Then
                    Using f As New Font(FontFamily.GenericMonospace, fontPx, GraphicsUnit.Pixel)
                        Dim sf As New StringFormat With {.Alignment = StringAlignment.Center}
                        g.DrawString(text, f, Brushes.Black, New RectangleF(0, barH, wPx, textH), sf)
                    End Using
                End If
            End Using
            Return bmp
        End Function
    End Class
End Namespace
