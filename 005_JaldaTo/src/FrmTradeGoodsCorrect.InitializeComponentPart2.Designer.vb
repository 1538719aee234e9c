Partial Public Class FrmTradeGoodsCorrect

    Inherits System.Windows.Forms.Form
    'メモ: 以下のプロシージャは Windows フォーム デザイナーで必要です。
    'Windows フォーム デザイナーを使用して変更できます。  
    'コード エディターを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart2()
        '
        'txtX4
        '
        Me.txtX4.MaxValue = New Decimal(New Integer() {1410065407, 2, 0, 0})
        Me.txtX4.MinValue = New Decimal(New Integer() {1410065407, 2, 0, -2147483648})
        Me.txtX4.MustBe = False
        Me.txtX4.Name = "txtX4"
        Me.txtX4.ObjectJpName = ""
        Me.txtX4.Size = New System.Drawing.Size(90, 19)
        Me.txtX4.TabIndex = 1001
        Me.txtX4.Tag = "txtX"
        Me.txtX4.Text = "20070808"
        Me.txtX4.TextMode = 0
        Me.txtX4.ValueText = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtX4.ZenkakuOnly = False
        '
        'txtW4
        '
        Me.txtW4.AllowLower = False
        Me.txtW4.AllowNumber = False
        Me.txtW4.AllowUpper = False
        Me.txtW4.DecimalPlace = 0
        Me.txtW4.FormatText = "###,###,###.##"
        Me.txtW4.FractionMode = False
        Me.txtW4.FractionType = 1
        Me.txtW4.HankakuOnly = False
        Me.txtW4.HighlightText = True
        Me.txtW4.Location = New System.Drawing.Point(665, 314)
        Me.txtW4.MaxLength = 20
        Me.txtW4.MaxValue = New Decimal(New Integer() {1410065407, 2, 0, 0})
        Me.txtW4.MinValue = New Decimal(New Integer() {1410065407, 2, 0, -2147483648})
        Me.txtW4.MustBe = False
        Me.txtW4.Name = "txtW4"
        Me.txtW4.ObjectJpName = ""
        Me.txtW4.Size = New System.Drawing.Size(90, 19)
        Me.txtW4.TabIndex = 1000
        Me.txtW4.Tag = "txtW"
        Me.txtW4.Text = "20070808"
        Me.txtW4.TextMode = 0
        Me.txtW4.ValueText = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtW4.ZenkakuOnly = False
        '
        'txtV4
        '
        Me.txtV4.AllowLower = False
        Me.txtV4.AllowNumber = False
        Me.txtV4.AllowUpper = False
        Me.txtV4.DecimalPlace = 0
        Me.txtV4.FormatText = "###,###,###.##"
        Me.txtV4.FractionMode = False
        Me.txtV4.FractionType = 1
        Me.txtV4.HankakuOnly = False
        Me.txtV4.HighlightText = True
        Me.txtV4.Location = New System.Drawing.Point(665, 295)
        Me.txtV4.MaxLength = 20
        Me.txtV4.MaxValue = New Decimal(New Integer() {1410065407, 2, 0, 0})
        Me.txtV4.MinValue = New Decimal(New Integer() {1410065407, 2, 0, -2147483648})
        Me.txtV4.MustBe = False
        Me.txtV4.Name = "txtV4"
        Me.txtV4.ObjectJpName = ""
        Me.txtV4.Size = New System.Drawing.Size(90, 19)
        Me.txtV4.TabIndex = 999
        Me.txtV4.Tag = "txtV"
        Me.txtV4.Text = "20070808"
        Me.txtV4.TextMode = 0
        Me.txtV4.ValueText = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtV4.ZenkakuOnly = False
        '
        'txtU4
        '
        Me.txtU4.AllowLower = False
        Me.txtU4.AllowNumber = False
        Me.txtU4.AllowUpper = False
        Me.txtU4.DecimalPlace = 0
        Me.txtU4.FormatText = "###,###,###.##"
        Me.txtU4.FractionMode = False
        Me.txtU4.FractionType = 1
        Me.txtU4.HankakuOnly = False
        Me.txtU4.HighlightText = True
        Me.txtU4.Location = New System.Drawing.Point(665, 276)
        Me.txtU4.MaxLength = 20
        Me.txtU4.MaxValue = New Decimal(New Integer() {1410065407, 2, 0, 0})
        Me.txtU4.MinValue = New Decimal(New Integer() {1410065407, 2, 0, -2147483648})
        Me.txtU4.MustBe = False
        Me.txtU4.Name = "txtU4"
        Me.txtU4.ObjectJpName = ""
        Me.txtU4.Size = New System.Drawing.Size(90, 19)
        Me.txtU4.TabIndex = 998
        Me.txtU4.Tag = "txtU"
        Me.txtU4.Text = "20070808"
        Me.txtU4.TextMode = 0
        Me.txtU4.ValueText = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtU4.ZenkakuOnly = False
        '
        'txtT4
        '
        Me.txtT4.AllowLower = False
        Me.txtT4.AllowNumber = False
        Me.txtT4.AllowUpper = False
        Me.txtT4.DecimalPlace = 0
        Me.txtT4.FormatText = "###,###,###.##"
        Me.txtT4.FractionMode = False
        Me.txtT4.FractionType = 1
        Me.txtT4.HankakuOnly = False
        Me.txtT4.HighlightText = True
        Me.txtT4.Location = New System.Drawing.Point(585, 314)
        Me.txtT4.MaxLength = 20
        Me.txtT4.MaxValue = New Decimal(New Integer() {1410065407, 2, 0, 0})
        Me.txtT4.MinValue = New Decimal(New Integer() {1410065407, 2, 0, -2147483648})
        Me.txtT4.MustBe = False
        Me.txtT4.Name = "txtT4"
        Me.txtT4.ObjectJpName = ""
        Me.txtT4.Size = New System.Drawing.Size(80, 19)
        Me.txtT4.TabIndex = 997
        Me.txtT4.Tag = "txtT"
        Me.txtT4.Text = "20070808"
        Me.txtT4.TextMode = 0
        Me.txtT4.ValueText = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtT4.ZenkakuOnly = False
        '
        'txtS4
        '
        Me.txtS4.AllowLower = False
        Me.txtS4.AllowNumber = False
        Me.txtS4.AllowUpper = False
        Me.txtS4.DecimalPlace = 0
        Me.txtS4.FormatText = "###,###,###.##"
        Me.txtS4.FractionMode = False
        Me.txtS4.FractionType = 1
        Me.txtS4.HankakuOnly = False
        Me.txtS4.HighlightText = True
        Me.txtS4.Location = New System.Drawing.Point(585, 295)
        Me.txtS4.MaxLength = 20
        Me.txtS4.MaxValue = New Decimal(New Integer() {1410065407, 2, 0, 0})
        Me.txtS4.MinValue = New Decimal(New Integer() {1410065407, 2, 0, -2147483648})
        Me.txtS4.MustBe = False
        Me.txtS4.Name = "txtS4"
        Me.txtS4.ObjectJpName = ""
        Me.txtS4.Size = New System.Drawing.Size(80, 19)
        Me.txtS4.TabIndex = 996
        Me.txtS4.Tag = "txtS"
        Me.txtS4.Text = "20070808"
        Me.txtS4.TextMode = 0
        Me.txtS4.ValueText = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtS4.ZenkakuOnly = False
        '
        'txtR4
        '
        Me.txtR4.AllowLower = False
        Me.txtR4.AllowNumber = False
        Me.txtR4.AllowUpper = False
        Me.txtR4.DecimalPlace = 0
        Me.txtR4.FormatText = "###,###,###.##"
        Me.txtR4.FractionMode = False
        Me.txtR4.FractionType = 1
        Me.txtR4.HankakuOnly = False
        Me.txtR4.HighlightText = True
        Me.txtR4.Location = New System.Drawing.Point(585, 276)
        Me.txtR4.MaxLength = 20
        Me.txtR4.MaxValue = New Decimal(New Integer() {1410065407, 2, 0, 0})
        Me.txtR4.MinValue = New Decimal(New Integer() {1410065407, 2, 0, -2147483648})
        Me.txtR4.MustBe = False
        Me.txtR4.Name = "txtR4"
        Me.txtR4.ObjectJpName = ""
        Me.txtR4.Size = New System.Drawing.Size(80, 19)
        Me.txtR4.TabIndex = 995
        Me.txtR4.Tag = "txtR"
        Me.txtR4.Text = "20070808"
        Me.txtR4.TextMode = 0
        Me.txtR4.ValueText = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtR4.ZenkakuOnly = False
        '
        'txtQ4
        '
        Me.txtQ4.AllowLower = False
        Me.txtQ4.AllowNumber = False
        Me.txtQ4.AllowUpper = False
        Me.txtQ4.DecimalPlace = 0
        Me.txtQ4.FormatText = "###,###,###.##"
        Me.txtQ4.FractionMode = False
        Me.txtQ4.FractionType = 1
        Me.txtQ4.HankakuOnly = False
        Me.txtQ4.HighlightText = True
        Me.txtQ4.Location = New System.Drawing.Point(505, 314)
        Me.txtQ4.MaxLength = 20
        Me.txtQ4.MaxValue = New Decimal(New Integer() {1410065407, 2, 0, 0})
        Me.txtQ4.MinValue = New Decimal(New Integer() {1410065407, 2, 0, -2147483648})
        Me.txtQ4.MustBe = False
        Me.txtQ4.Name = "txtQ4"
        Me.txtQ4.ObjectJpName = ""
        Me.txtQ4.Size = New System.Drawing.Size(80, 19)
        Me.txtQ4.TabIndex = 994
        Me.txtQ4.Tag = "txtQ"
        Me.txtQ4.Text = "20070808"
        Me.txtQ4.TextMode = 0
        Me.txtQ4.ValueText = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtQ4.ZenkakuOnly = False
        '
        'txtP4
        '
        Me.txtP4.AllowLower = False
        Me.txtP4.AllowNumber = False
        Me.txtP4.AllowUpper = False
        Me.txtP4.DecimalPlace = 0
        Me.txtP4.FormatText = "###,###,###.##"
        Me.txtP4.FractionMode = False
        Me.txtP4.FractionType = 1
        Me.txtP4.HankakuOnly = False
        Me.txtP4.HighlightText = True
        Me.txtP4.Location = New System.Drawing.Point(505, 295)
        Me.txtP4.MaxLength = 20
        Me.txtP4.MaxValue = New Decimal(New Integer() {1410065407, 2, 0, 0})
        Me.txtP4.MinValue = New Decimal(New Integer() {1410065407, 2, 0, -2147483648})
        Me.txtP4.MustBe = False
        Me.txtP4.Name = "txtP4"
        Me.txtP4.ObjectJpName = ""
        Me.txtP4.Size = New System.Drawing.Size(80, 19)
        Me.txtP4.TabIndex = 993
        Me.txtP4.Tag = "txtP"
        Me.txtP4.Text = "20070808"
        Me.txtP4.TextMode = 0
        Me.txtP4.ValueText = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtP4.ZenkakuOnly = False
        '
        'txtO4
        '
        Me.txtO4.AllowLower = False
        Me.txtO4.AllowNumber = False
        Me.txtO4.AllowUpper = False
        Me.txtO4.DecimalPlace = 0
        Me.txtO4.FormatText = "###,###,###.##"
        Me.txtO4.FractionMode = False
        Me.txtO4.FractionType = 1
        Me.txtO4.HankakuOnly = False
        Me.txtO4.HighlightText = True
        Me.txtO4.Location = New System.Drawing.Point(505, 276)
        Me.txtO4.MaxLength = 20
        Me.txtO4.MaxValue = New Decimal(New Integer() {1410065407, 2, 0, 0})
        Me.txtO4.MinValue = New Decimal(New Integer() {1410065407, 2, 0, -2147483648})
        Me.txtO4.MustBe = False
        Me.txtO4.Name = "txtO4"
        Me.txtO4.ObjectJpName = ""
        Me.txtO4.Size = New System.Drawing.Size(80, 19)
        Me.txtO4.TabIndex = 992
        Me.txtO4.Tag = "txtO"
        Me.txtO4.Text = "20070808"
        Me.txtO4.TextMode = 0
        Me.txtO4.ValueText = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtO4.ZenkakuOnly = False
        '
        'txtN4
        '
        Me.txtN4.AllowLower = False
        Me.txtN4.AllowNumber = False
        Me.txtN4.AllowUpper = False
        Me.txtN4.DecimalPlace = 0
        Me.txtN4.FormatText = "###,###,###.##"
        Me.txtN4.FractionMode = False
        Me.txtN4.FractionType = 1
        Me.txtN4.HankakuOnly = False
        Me.txtN4.HighlightText = True
        Me.txtN4.Location = New System.Drawing.Point(425, 314)
        Me.txtN4.MaxLength = 20
        Me.txtN4.MaxValue = New Decimal(New Integer() {1410065407, 2, 0, 0})
        Me.txtN4.MinValue = New Decimal(New Integer() {1410065407, 2, 0, -2147483648})
        Me.txtN4.MustBe = False
        Me.txtN4.Name = "txtN4"
        Me.txtN4.ObjectJpName = ""
        Me.txtN4.Size = New System.Drawing.Size(80, 19)
        Me.txtN4.TabIndex = 991
        Me.txtN4.Tag = "txtN"
        Me.txtN4.Text = "20070808"
        Me.txtN4.TextMode = 0
        Me.txtN4.ValueText = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtN4.ZenkakuOnly = False
        '
        'txtM4
        '
        Me.txtM4.AllowLower = False
        Me.txtM4.AllowNumber = False
        Me.txtM4.AllowUpper = False
        Me.txtM4.DecimalPlace = 0
        Me.txtM4.FormatText = "###,###,###.##"
        Me.txtM4.FractionMode = False
        Me.txtM4.FractionType = 1
        Me.txtM4.HankakuOnly = False
        Me.txtM4.HighlightText = True
        Me.txtM4.Location = New System.Drawing.Point(425, 295)
        Me.txtM4.MaxLength = 20
        Me.txtM4.MaxValue = New Decimal(New Integer() {1410065407, 2, 0, 0})
        Me.txtM4.MinValue = New Decimal(New Integer() {1410065407, 2, 0, -2147483648})
        Me.txtM4.MustBe = False
        Me.txtM4.Name = "txtM4"
        Me.txtM4.ObjectJpName = ""
        Me.txtM4.Size = New System.Drawing.Size(80, 19)
        Me.txtM4.TabIndex = 990
        Me.txtM4.Tag = "txtM"
        Me.txtM4.Text = "20070808"
        Me.txtM4.TextMode = 0
        Me.txtM4.ValueText = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtM4.ZenkakuOnly = False
        '
        'txtL4
        '
        Me.txtL4.AllowLower = False
        Me.txtL4.AllowNumber = False
        Me.txtL4.AllowUpper = False
        Me.txtL4.DecimalPlace = 0
        Me.txtL4.FormatText = "###,###,###.##"
        Me.txtL4.FractionMode = False
        Me.txtL4.FractionType = 1
        Me.txtL4.HankakuOnly = False
        Me.txtL4.HighlightText = True
        Me.txtL4.Location = New System.Drawing.Point(425, 276)
        Me.txtL4.MaxLength = 20
        Me.txtL4.MaxValue = New Decimal(New Integer() {1410065407, 2, 0, 0})
        Me.txtL4.MinValue = New Decimal(New Integer() {1410065407, 2, 0, -2147483648})
        Me.txtL4.MustBe = False
        Me.txtL4.Name = "txtL4"
        Me.txtL4.ObjectJpName = ""
        Me.txtL4.Size = New System.Drawing.Size(80, 19)
        Me.txtL4.TabIndex = 989
        Me.txtL4.Tag = "txtL"
        Me.txtL4.Text = "20070808"
        Me.txtL4.TextMode = 0
        Me.txtL4.ValueText = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtL4.ZenkakuOnly = False
        '
        'txtK4
        '
        Me.txtK4.AllowLower = False
        Me.txtK4.AllowNumber = False
        Me.txtK4.AllowUpper = False
        Me.txtK4.DecimalPlace = 0
        Me.txtK4.FormatText = "###,###,###.##"
        Me.txtK4.FractionMode = False
        Me.txtK4.FractionType = 1
        Me.txtK4.HankakuOnly = False
        Me.txtK4.HighlightText = True
        Me.txtK4.Location = New System.Drawing.Point(285, 314)
        Me.txtK4.MaxLength = 20
        Me.txtK4.MaxValue = New Decimal(New Integer() {1410065407, 2, 0, 0})
        Me.txtK4.MinValue = New Decimal(New Integer() {1410065407, 2, 0, -2147483648})
        Me.txtK4.MustBe = False
        Me.txtK4.Name = "txtK4"
        Me.txtK4.ObjectJpName = ""
        Me.txtK4.Size = New System.Drawing.Size(140, 19)
        Me.txtK4.TabIndex = 988
        Me.txtK4.Tag = "txtK"
        Me.txtK4.Text = "20070808"
        Me.txtK4.TextMode = 0
        Me.txtK4.ValueText = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtK4.ZenkakuOnly = False
        '
        'txtJ4
        '
        Me.txtJ4.AllowLower = False
        Me.txtJ4.AllowNumber = False
        Me.txtJ4.AllowUpper = False
        Me.txtJ4.DecimalPlace = 0
        Me.txtJ4.FormatText = "###,###,###.##"
        Me.txtJ4.FractionMode = False
        Me.txtJ4.FractionType = 1
        Me.txtJ4.HankakuOnly = False
        Me.txtJ4.HighlightText = True
        Me.txtJ4.Location = New System.Drawing.Point(285, 295)
        Me.txtJ4.MaxLength = 20
        Me.txtJ4.MaxValue = New Decimal(New Integer() {1410065407, 2, 0, 0})
        Me.txtJ4.MinValue = New Decimal(New Integer() {1410065407, 2, 0, -2147483648})
        Me.txtJ4.MustBe = False
        Me.txtJ4.Name = "txtJ4"
        Me.txtJ4.ObjectJpName = ""
        Me.txtJ4.Size = New System.Drawing.Size(140, 19)
        Me.txtJ4.TabIndex = 987
        Me.txtJ4.Tag = "txtJ"
        Me.txtJ4.Text = "20070808"
        Me.txtJ4.TextMode = 0
        Me.txtJ4.ValueText = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtJ4.ZenkakuOnly = False
        '
        'txtI4
        '
        Me.txtI4.AllowLower = False
        Me.txtI4.AllowNumber = False
        Me.txtI4.AllowUpper = False
        Me.txtI4.DecimalPlace = 0
        Me.txtI4.FormatText = "###,###,###.##"
        Me.txtI4.FractionMode = False
        Me.txtI4.FractionType = 1
        Me.txtI4.HankakuOnly = False
        Me.txtI4.HighlightText = True
        Me.txtI4.Location = New System.Drawing.Point(285, 276)
        Me.txtI4.MaxLength = 20
        Me.txtI4.MaxValue = New Decimal(New Integer() {1410065407, 2, 0, 0})
        Me.txtI4.MinValue = New Decimal(New Integer() {1410065407, 2, 0, -2147483648})
        Me.txtI4.MustBe = False
        Me.txtI4.Name = "txtI4"
        Me.txtI4.ObjectJpName = ""
        Me.txtI4.Size = New System.Drawing.Size(140, 19)
        Me.txtI4.TabIndex = 986
        Me.txtI4.Tag = "txtI"
        Me.txtI4.Text = "20070808"
        Me.txtI4.TextMode = 0
        Me.txtI4.ValueText = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtI4.ZenkakuOnly = False
        '
        'txtH4
        '
        Me.txtH4.AllowLower = False
        Me.txtH4.AllowNumber = False
        Me.txtH4.AllowUpper = False
        Me.txtH4.DecimalPlace = 0
        Me.txtH4.FormatText = "###,###,###.##"
        Me.txtH4.FractionMode = False
        Me.txtH4.FractionType = 1
        Me.txtH4.HankakuOnly = False
        Me.txtH4.HighlightText = True
        Me.txtH4.Location = New System.Drawing.Point(215, 314)
        Me.txtH4.MaxLength = 20
        Me.txtH4.MaxValue = New Decimal(New Integer() {1410065407, 2, 0, 0})
        Me.txtH4.MinValue = New Decimal(New Integer() {1410065407, 2, 0, -2147483648})
        Me.txtH4.MustBe = False
        Me.txtH4.Name = "txtH4"
        Me.txtH4.ObjectJpName = ""
        Me.txtH4.Size = New System.Drawing.Size(70, 19)
        Me.txtH4.TabIndex = 985
        Me.txtH4.Tag = "txtH"
        Me.txtH4.Text = "20070808"
        Me.txtH4.TextMode = 0
        Me.txtH4.ValueText = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtH4.ZenkakuOnly = False
        '
        'txtG4
        '
        Me.txtG4.AllowLower = False
        Me.txtG4.AllowNumber = False
        Me.txtG4.AllowUpper = False
        Me.txtG4.DecimalPlace = 0
        Me.txtG4.FormatText = "###,###,###.##"
        Me.txtG4.FractionMode = False
        Me.txtG4.FractionType = 1
        Me.txtG4.HankakuOnly = False
        Me.txtG4.HighlightText = True
        Me.txtG4.Location = New System.Drawing.Point(215, 295)
        Me.txtG4.MaxLength = 20
        Me.txtG4.MaxValue = New Decimal(New Integer() {1410065407, 2, 0, 0})
        Me.txtG4.MinValue = New Decimal(New Integer() {1410065407, 2, 0, -2147483648})
        Me.txtG4.MustBe = False
        Me.txtG4.Name = "txtG4"
        Me.txtG4.ObjectJpName = ""
        Me.txtG4.Size = New System.Drawing.Size(70, 19)
        Me.txtG4.TabIndex = 984
        Me.txtG4.Tag = "txtG"
        Me.txtG4.Text = "20070808"
        Me.txtG4.TextMode = 0
        Me.txtG4.ValueText = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtG4.ZenkakuOnly = False
        '
        'txtF4
        '
        Me.txtF4.AllowLower = False
        Me.txtF4.AllowNumber = False
        Me.txtF4.AllowUpper = False
        Me.txtF4.DecimalPlace = 0
        Me.txtF4.FormatText = "###,###,###.##"
        Me.txtF4.FractionMode = False
        Me.txtF4.FractionType = 1
        Me.txtF4.HankakuOnly = False
        Me.txtF4.HighlightText = True
        Me.txtF4.Location = New System.Drawing.Point(215, 276)
        Me.txtF4.MaxLength = 20
        Me.txtF4.MaxValue = New Decimal(New Integer() {1410065407, 2, 0, 0})
        Me.txtF4.MinValue = New Decimal(New Integer() {1410065407, 2, 0, -2147483648})
        Me.txtF4.MustBe = False
        Me.txtF4.Name = "txtF4"
        Me.txtF4.ObjectJpName = ""
        Me.txtF4.Size = New System.Drawing.Size(70, 19)
        Me.txtF4.TabIndex = 983
        Me.txtF4.Tag = "txtF"
        Me.txtF4.Text = "20070808"
        Me.txtF4.TextMode = 0
        Me.txtF4.ValueText = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtF4.ZenkakuOnly = False
        '
        'txtE4
        '
        Me.txtE4.AllowLower = False
        Me.txtE4.AllowNumber = False
        Me.txtE4.AllowUpper = False
        Me.txtE4.DecimalPlace = 0
        Me.txtE4.FormatText = "###,###,###.##"
        Me.txtE4.FractionMode = False
        Me.txtE4.FractionType = 1
        Me.txtE4.HankakuOnly = False
        Me.txtE4.HighlightText = True
        Me.txtE4.Location = New System.Drawing.Point(115, 314)
        Me.txtE4.MaxLength = 20
        Me.txtE4.MaxValue = New Decimal(New Integer() {1410065407, 2, 0, 0})
        Me.txtE4.MinValue = New Decimal(New Integer() {1410065407, 2, 0, -2147483648})
        Me.txtE4.MustBe = False
        Me.txtE4.Name = "txtE4"
        Me.txtE4.ObjectJpName = ""
        Me.txtE4.Size = New System.Drawing.Size(100, 19)
        Me.txtE4.TabIndex = 982
        Me.txtE4.Tag = "txtE"
        Me.txtE4.Text = "9999999999998"
        Me.txtE4.TextMode = 0
        Me.txtE4.ValueText = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtE4.ZenkakuOnly = False
        '
        'txtD4
        '
        Me.txtD4.AllowLower = False
        Me.txtD4.AllowNumber = False
        Me.txtD4.AllowUpper = False
        Me.txtD4.DecimalPlace = 0
        Me.txtD4.FormatText = "###,###,###.##"
        Me.txtD4.FractionMode = False
        Me.txtD4.FractionType = 1
        Me.txtD4.HankakuOnly = False
        Me.txtD4.HighlightText = True
        Me.txtD4.Location = New System.Drawing.Point(15, 314)
        Me.txtD4.MaxLength = 20
        Me.txtD4.MaxValue = New Decimal(New Integer() {1410065407, 2, 0, 0})
        Me.txtD4.MinValue = New Decimal(New Integer() {1410065407, 2, 0, -2147483648})
        Me.txtD4.MustBe = False
        Me.txtD4.Name = "txtD4"
        Me.txtD4.ObjectJpName = ""
        Me.txtD4.Size = New System.Drawing.Size(100, 19)
        Me.txtD4.TabIndex = 981
        Me.txtD4.Tag = "txtD"
        Me.txtD4.Text = "9999999999998"
        Me.txtD4.TextMode = 0
        Me.txtD4.ValueText = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtD4.ZenkakuOnly = False
        '
        'txtC4
        '
        Me.txtC4.AllowLower = False
        Me.txtC4.AllowNumber = False
        Me.txtC4.AllowUpper = False
        Me.txtC4.DecimalPlace = 0
        Me.txtC4.FormatText = "###,###,###.##"
        Me.txtC4.FractionMode = False
        Me.txtC4.FractionType = 1
        Me.txtC4.HankakuOnly = False
        Me.txtC4.HighlightText = True
        Me.txtC4.Location = New System.Drawing.Point(15, 295)
        Me.txtC4.MaxLength = 20
        Me.txtC4.MaxValue = New Decimal(New Integer() {1410065407, 2, 0, 0})
        Me.txtC4.MinValue = New Decimal(New Integer() {1410065407, 2, 0, -2147483648})
        Me.txtC4.MustBe = False
        Me.txtC4.Name = "txtC4"
        Me.txtC4.ObjectJpName = ""
        Me.txtC4.Size = New System.Drawing.Size(200, 19)
        Me.txtC4.TabIndex = 980
        Me.txtC4.Tag = "txtC"
        Me.txtC4.Text = "9999999999998"
        Me.txtC4.TextMode = 0
        Me.txtC4.ValueText = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtC4.ZenkakuOnly = False
        '
        'txtB4
        '
        Me.txtB4.AllowLower = False
        Me.txtB4.AllowNumber = False
        Me.txtB4.AllowUpper = False
        Me.txtB4.DecimalPlace = 0
        Me.txtB4.FormatText = "###,###,###.##"
        Me.txtB4.FractionMode = False
        Me.txtB4.FractionType = 1
        Me.txtB4.HankakuOnly = False
        Me.txtB4.HighlightText = True
        Me.txtB4.Location = New System.Drawing.Point(115, 276)
        Me.txtB4.MaxLength = 20
        Me.txtB4.MaxValue = New Decimal(New Integer() {1410065407, 2, 0, 0})
        Me.txtB4.MinValue = New Decimal(New Integer() {1410065407, 2, 0, -2147483648})
        Me.txtB4.MustBe = False
        Me.txtB4.Name = "txtB4"
        Me.txtB4.ObjectJpName = ""
        Me.txtB4.Size = New System.Drawing.Size(100, 19)
        Me.txtB4.TabIndex = 979
        Me.txtB4.Tag = "txtB"
        Me.txtB4.Text = "9999999999998"
        Me.txtB4.TextMode = 0
        Me.txtB4.ValueText = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtB4.ZenkakuOnly = False
        '
        'txtA4
        '
        Me.txtA4.AllowLower = False
        Me.txtA4.AllowNumber = False
        Me.txtA4.AllowUpper = False
        Me.txtA4.DecimalPlace = 0
        Me.txtA4.FormatText = "###,###,###.##"
        Me.txtA4.FractionMode = False
        Me.txtA4.FractionType = 1
        Me.txtA4.HankakuOnly = False
        Me.txtA4.HighlightText = True
        Me.txtA4.Location = New System.Drawing.Point(15, 276)
        Me.txtA4.MaxLength = 20
        Me.txtA4.MaxValue = New Decimal(New Integer() {1410065407, 2, 0, 0})
        Me.txtA4.MinValue = New Decimal(New Integer() {1410065407, 2, 0, -2147483648})
        Me.txtA4.MustBe = False
        Me.txtA4.Name = "txtA4"
        Me.txtA4.ObjectJpName = ""
        Me.txtA4.Size = New System.Drawing.Size(100, 19)
        Me.txtA4.TabIndex = 977
        Me.txtA4.Tag = "txtA"
        Me.txtA4.Text = "9999999999998"
        Me.txtA4.TextMode = 0
        Me.txtA4.ValueText = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtA4.ZenkakuOnly = False
        '
        'txt23
        '
        Me.txt23.AllowLower = False
        Me.txt23.AllowNumber = False
        Me.txt23.AllowUpper = False
        Me.txt23.DecimalPlace = 0
        Me.txt23.FormatText = "###,###,###.##"
        Me.txt23.FractionMode = False
        Me.txt23.FractionType = 1
        Me.txt23.HankakuOnly = False
        Me.txt23.HighlightText = True
        Me.txt23.Location = New System.Drawing.Point(845, 230)
        Me.txt23.MaxLength = 20
        Me.txt23.MaxValue = New Decimal(New Integer() {1410065407, 2, 0, 0})
        Me.txt23.MinValue = New Decimal(New Integer() {1410065407, 2, 0, -2147483648})
        Me.txt23.MustBe = False
        Me.txt23.Name = "txt23"
        Me.txt23.ObjectJpName = ""
        Me.txt23.Size = New System.Drawing.Size(100, 19)
        Me.txt23.TabIndex = 946
        Me.txt23.Tag = "txt2"
        Me.txt23.Text = "20070808"
        Me.txt23.TextMode = 0
        Me.txt23.ValueText = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txt23.ZenkakuOnly = False
        '
        'txt13
        '
        Me.txt13.AllowLower = False
        Me.txt13.AllowNumber = False
        Me.txt13.AllowUpper = False
        Me.txt13.DecimalPlace = 0
        Me.txt13.FormatText = "###,###,###.##"
        Me.txt13.FractionMode = False
        Me.txt13.FractionType = 1
        Me.txt13.HankakuOnly = False
        Me.txt13.HighlightText = True
        Me.txt13.Location = New System.Drawing.Point(845, 211)
        Me.txt13.MaxLength = 20
        Me.txt13.MaxValue = New Decimal(New Integer() {1410065407, 2, 0, 0})
        Me.txt13.MinValue = New Decimal(New Integer() {1410065407, 2, 0, -2147483648})
        Me.txt13.MustBe = False
        Me.txt13.Name = "txt13"
        Me.txt13.ObjectJpName = ""
        Me.txt13.Size = New System.Drawing.Size(100, 19)
        Me.txt13.TabIndex = 945
        Me.txt13.Tag = "txt1"
        Me.txt13.Text = "20070808"
        Me.txt13.TextMode = 0
        Me.txt13.ValueText = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txt13.ZenkakuOnly = False
        '
        'txtY3
        '
        Me.txtY3.AllowLower = False
        Me.txtY3.AllowNumber = False
        Me.txtY3.AllowUpper = False
        Me.txtY3.DecimalPlace = 0
        Me.txtY3.FormatText = "###,###,###.##"
        Me.txtY3.FractionMode = False
        Me.txtY3.FractionType = 1
        Me.txtY3.HankakuOnly = False
        Me.txtY3.HighlightText = True
        Me.txtY3.Location = New System.Drawing.Point(755, 230)
        Me.txtY3.MaxLength = 20
        Me.txtY3.MaxValue = New Decimal(New Integer() {1410065407, 2, 0, 0})
        Me.txtY3.MinValue = New Decimal(New Integer() {1410065407, 2, 0, -2147483648})
        Me.txtY3.MustBe = False
        Me.txtY3.Name = "txtY3"
        Me.txtY3.ObjectJpName = ""
        Me.txtY3.Size = New System.Drawing.Size(90, 19)
        Me.txtY3.TabIndex = 943
        Me.txtY3.Tag = "txtY"
        Me.txtY3.Text = "20070808"
        Me.txtY3.TextMode = 0
        Me.txtY3.ValueText = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtY3.ZenkakuOnly = False
        '
        'txtX3
        '
        Me.txtX3.AllowLower = False
        Me.txtX3.AllowNumber = False
        Me.txtX3.AllowUpper = False
        Me.txtX3.DecimalPlace = 0
        Me.txtX3.FormatText = "###,###,###.##"
        Me.txtX3.FractionMode = False
        Me.txtX3.FractionType = 1
        Me.txtX3.HankakuOnly = False
        Me.txtX3.HighlightText = True
        Me.txtX3.Location = New System.Drawing.Point(755, 211)
        Me.txtX3.MaxLength = 20
        Me.txtX3.MaxValue = New Decimal(New Integer() {1410065407, 2, 0, 0})
        Me.txtX3.MinValue = New Decimal(New Integer() {1410065407, 2, 0, -2147483648})
        Me.txtX3.MustBe = False
        Me.txtX3.Name = "txtX3"
        Me.txtX3.ObjectJpName = ""
        Me.txtX3.Size = New System.Drawing.Size(90, 19)
        Me.txtX3.TabIndex = 942
        Me.txtX3.Tag = "txtX"
        Me.txtX3.Text = "20070808"
        Me.txtX3.TextMode = 0
        Me.txtX3.ValueText = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtX3.ZenkakuOnly = False
        '
        'txtW3
        '
        Me.txtW3.AllowLower = False
        Me.txtW3.AllowNumber = False
        Me.txtW3.AllowUpper = False
        Me.txtW3.DecimalPlace = 0
        Me.txtW3.FormatText = "###,###,###.##"
        Me.txtW3.FractionMode = False
        Me.txtW3.FractionType = 1
        Me.txtW3.HankakuOnly = False
        Me.txtW3.HighlightText = True
        Me.txtW3.Location = New System.Drawing.Point(665, 249)
        Me.txtW3.MaxLength = 20
        Me.txtW3.MaxValue = New Decimal(New Integer() {1410065407, 2, 0, 0})
        Me.txtW3.MinValue = New Decimal(New Integer() {1410065407, 2, 0, -2147483648})
        Me.txtW3.MustBe = False
        Me.txtW3.Name = "txtW3"
        Me.txtW3.ObjectJpName = ""
        Me.txtW3.Size = New System.Drawing.Size(90, 19)
        Me.txtW3.TabIndex = 941
        Me.txtW3.Tag = "txtW"
        Me.txtW3.Text = "20070808"
        Me.txtW3.TextMode = 0
        Me.txtW3.ValueText = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtW3.ZenkakuOnly = False
        '
        'txtV3
        '
        Me.txtV3.AllowLower = False
        Me.txtV3.AllowNumber = False
        Me.txtV3.AllowUpper = False
        Me.txtV3.DecimalPlace = 0
        Me.txtV3.FormatText = "###,###,###.##"
        Me.txtV3.FractionMode = False
        Me.txtV3.FractionType = 1
        Me.txtV3.HankakuOnly = False
        Me.txtV3.HighlightText = True
        Me.txtV3.Location = New System.Drawing.Point(665, 230)
        Me.txtV3.MaxLength = 20
        Me.txtV3.MaxValue = New Decimal(New Integer() {1410065407, 2, 0, 0})
        Me.txtV3.MinValue = New Decimal(New Integer() {1410065407, 2, 0, -2147483648})
        Me.txtV3.MustBe = False
        Me.txtV3.Name = "txtV3"
        Me.txtV3.ObjectJpName = ""
        Me.txtV3.Size = New System.Drawing.Size(90, 19)
        Me.txtV3.TabIndex = 940
        Me.txtV3.Tag = "txtV"
        Me.txtV3.Text = "20070808"
        Me.txtV3.TextMode = 0
        Me.txtV3.ValueText = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtV3.ZenkakuOnly = False
        '
        'txtU3
        '
        Me.txtU3.AllowLower = False
        Me.txtU3.AllowNumber = False
        Me.txtU3.AllowUpper = False
        Me.txtU3.DecimalPlace = 0
        Me.txtU3.FormatText = "###,###,###.##"
        Me.txtU3.FractionMode = False
        Me.txtU3.FractionType = 1
        Me.txtU3.HankakuOnly = False
        Me.txtU3.HighlightText = True
        Me.txtU3.Location = New System.Drawing.Point(665, 211)
        Me.txtU3.MaxLength = 20
        Me.txtU3.MaxValue = New Decimal(New Integer() {1410065407, 2, 0, 0})
        Me.txtU3.MinValue = New Decimal(New Integer() {1410065407, 2, 0, -2147483648})
        Me.txtU3.MustBe = False
        Me.txtU3.Name = "txtU3"
        Me.txtU3.ObjectJpName = ""
        Me.txtU3.Size = New System.Drawing.Size(90, 19)
        Me.txtU3.TabIndex = 939
        Me.txtU3.Tag = "txtU"
        Me.txtU3.Text = "20070808"
        Me.txtU3.TextMode = 0
        Me.txtU3.ValueText = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtU3.ZenkakuOnly = False
        '
        'txtT3
        '
        Me.txtT3.AllowLower = False
        Me.txtT3.AllowNumber = False
        Me.txtT3.AllowUpper = False
        Me.txtT3.DecimalPlace = 0
        Me.txtT3.FormatText = "###,###,###.##"
        Me.txtT3.FractionMode = False
        Me.txtT3.FractionType = 1
        Me.txtT3.HankakuOnly = False
        Me.txtT3.HighlightText = True
        Me.txtT3.Location = New System.Drawing.Point(585, 249)
        Me.txtT3.MaxLength = 20
        Me.txtT3.MaxValue = New Decimal(New Integer() {1410065407, 2, 0, 0})
        Me.txtT3.MinValue = New Decimal(New Integer() {1410065407, 2, 0, -2147483648})
        Me.txtT3.MustBe = False
        Me.txtT3.Name = "txtT3"
        Me.txtT3.ObjectJpName = ""
        Me.txtT3.Size = New System.Drawing.Size(80, 19)
        Me.txtT3.TabIndex = 938
        Me.txtT3.Tag = "txtT"
        Me.txtT3.Text = "20070808"
        Me.txtT3.TextMode = 0
        Me.txtT3.ValueText = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtT3.ZenkakuOnly = False
        '
        'txtS3
        '
        Me.txtS3.AllowLower = False
        Me.txtS3.AllowNumber = False
        Me.txtS3.AllowUpper = False
        Me.txtS3.DecimalPlace = 0
        Me.txtS3.FormatText = "###,###,###.##"
        Me.txtS3.FractionMode = False
        Me.txtS3.FractionType = 1
        Me.txtS3.HankakuOnly = False
        Me.txtS3.HighlightText = True
        Me.txtS3.Location = New System.Drawing.Point(585, 230)
        Me.txtS3.MaxLength = 20
        Me.txtS3.MaxValue = New Decimal(New Integer() {1410065407, 2, 0, 0})
        Me.txtS3.MinValue = New Decimal(New Integer() {1410065407, 2, 0, -2147483648})
        Me.txtS3.MustBe = False
        Me.txtS3.Name = "txtS3"
        Me.txtS3.ObjectJpName = ""
        Me.txtS3.Size = New System.Drawing.Size(80, 19)
        Me.txtS3.TabIndex = 937
        Me.txtS3.Tag = "txtS"
        Me.txtS3.Text = "20070808"
        Me.txtS3.TextMode = 0
        Me.txtS3.ValueText = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtS3.ZenkakuOnly = False
        '
        'txtR3
        '
        Me.txtR3.AllowLower = False
        Me.txtR3.AllowNumber = False
        Me.txtR3.AllowUpper = False
        Me.txtR3.DecimalPlace = 0
        Me.txtR3.FormatText = "###,###,###.##"
        Me.txtR3.FractionMode = False
        Me.txtR3.FractionType = 1
        Me.txtR3.HankakuOnly = False
        Me.txtR3.HighlightText = True
        Me.txtR3.Location = New System.Drawing.Point(585, 211)
        Me.txtR3.MaxLength = 20
        Me.txtR3.MaxValue = New Decimal(New Integer() {1410065407, 2, 0, 0})
        Me.txtR3.MinValue = New Decimal(New Integer() {1410065407, 2, 0, -2147483648})
        Me.txtR3.MustBe = False
        Me.txtR3.Name = "txtR3"
        Me.txtR3.ObjectJpName = ""
        Me.txtR3.Size = New System.Drawing.Size(80, 19)
        Me.txtR3.TabIndex = 936
        Me.txtR3.Tag = "txtR"
        Me.txtR3.Text = "20070808"
        Me.txtR3.TextMode = 0
        Me.txtR3.ValueText = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtR3.ZenkakuOnly = False
        '
        'txtQ3
        '
        Me.txtQ3.AllowLower = False
        Me.txtQ3.AllowNumber = False
        Me.txtQ3.AllowUpper = False
        Me.txtQ3.DecimalPlace = 0
        Me.txtQ3.FormatText = "###,###,###.##"
        Me.txtQ3.FractionMode = False
        Me.txtQ3.FractionType = 1
        Me.txtQ3.HankakuOnly = False
        Me.txtQ3.HighlightText = True
        Me.txtQ3.Location = New System.Drawing.Point(505, 249)
        Me.txtQ3.MaxLength = 20
        Me.txtQ3.MaxValue = New Decimal(New Integer() {1410065407, 2, 0, 0})
        Me.txtQ3.MinValue = New Decimal(New Integer() {1410065407, 2, 0, -2147483648})
        Me.txtQ3.MustBe = False
        Me.txtQ3.Name = "txtQ3"
        Me.txtQ3.ObjectJpName = ""
        Me.txtQ3.Size = New System.Drawing.Size(80, 19)
        Me.txtQ3.TabIndex = 935
        Me.txtQ3.Tag = "txtQ"
        Me.txtQ3.Text = "20070808"
        Me.txtQ3.TextMode = 0
        Me.txtQ3.ValueText = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtQ3.ZenkakuOnly = False
        '
        'txtP3
        '
        Me.txtP3.AllowLower = False
        Me.txtP3.AllowNumber = False
        Me.txtP3.AllowUpper = False
        Me.txtP3.DecimalPlace = 0
        Me.txtP3.FormatText = "###,###,###.##"
        Me.txtP3.FractionMode = False
        Me.txtP3.FractionType = 1
        Me.txtP3.HankakuOnly = False
        Me.txtP3.HighlightText = True
        Me.txtP3.Location = New System.Drawing.Point(505, 230)
        Me.txtP3.MaxLength = 20
        Me.txtP3.MaxValue = New Decimal(New Integer() {1410065407, 2, 0, 0})
        Me.txtP3.MinValue = New Decimal(New Integer() {1410065407, 2, 0, -2147483648})
        Me.txtP3.MustBe = False
        Me.txtP3.Name = "txtP3"
        Me.txtP3.ObjectJpName = ""
        Me.txtP3.Size = New System.Drawing.Size(80, 19)
        Me.txtP3.TabIndex = 934
        Me.txtP3.Tag = "txtP"
        Me.txtP3.Text = "20070808"
        Me.txtP3.TextMode = 0
        Me.txtP3.ValueText = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtP3.ZenkakuOnly = False
        '
        'txtO3
        '
        Me.txtO3.AllowLower = False
        Me.txtO3.AllowNumber = False
        Me.txtO3.AllowUpper = False
        Me.txtO3.DecimalPlace = 0
        Me.txtO3.FormatText = "###,###,###.##"
        Me.txtO3.FractionMode = False
        Me.txtO3.FractionType = 1
        Me.txtO3.HankakuOnly = False
        Me.txtO3.HighlightText = True
        Me.txtO3.Location = New System.Drawing.Point(505, 211)
        Me.txtO3.MaxLength = 20
        Me.txtO3.MaxValue = New Decimal(New Integer() {1410065407, 2, 0, 0})
        Me.txtO3.MinValue = New Decimal(New Integer() {1410065407, 2, 0, -2147483648})
        Me.txtO3.MustBe = False
        Me.txtO3.Name = "txtO3"
        Me.txtO3.ObjectJpName = ""
        Me.txtO3.Size = New System.Drawing.Size(80, 19)
        Me.txtO3.TabIndex = 933
        Me.txtO3.Tag = "txtO"
        Me.txtO3.Text = "20070808"
        Me.txtO3.TextMode = 0
        Me.txtO3.ValueText = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtO3.ZenkakuOnly = False
        '
        'txtN3
        '
        Me.txtN3.AllowLower = False
        Me.txtN3.AllowNumber = False
        Me.txtN3.AllowUpper = False
        Me.txtN3.DecimalPlace = 0
        Me.txtN3.FormatText = "###,###,###.##"
        Me.txtN3.FractionMode = False
        Me.txtN3.FractionType = 1
        Me.txtN3.HankakuOnly = False
        Me.txtN3.HighlightText = True
        Me.txtN3.Location = New System.Drawing.Point(425, 249)
        Me.txtN3.MaxLength = 20
        Me.txtN3.MaxValue = New Decimal(New Integer() {1410065407, 2, 0, 0})
        Me.txtN3.MinValue = New Decimal(New Integer() {1410065407, 2, 0, -2147483648})
        Me.txtN3.MustBe = False
        Me.txtN3.Name = "txtN3"
        Me.txtN3.ObjectJpName = ""
        Me.txtN3.Size = New System.Drawing.Size(80, 19)
        Me.txtN3.TabIndex = 932
        Me.txtN3.Tag = "txtN"
        Me.txtN3.Text = "20070808"
        Me.txtN3.TextMode = 0
        Me.txtN3.ValueText = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtN3.ZenkakuOnly = False
        '
        'txtM3
        '
        Me.txtM3.AllowLower = False
        Me.txtM3.AllowNumber = False
        Me.txtM3.AllowUpper = False
        Me.txtM3.DecimalPlace = 0
        Me.txtM3.FormatText = "###,###,###.##"
        Me.txtM3.FractionMode = False
        Me.txtM3.FractionType = 1
        Me.txtM3.HankakuOnly = False
        Me.txtM3.HighlightText = True
        Me.txtM3.Location = New System.Drawing.Point(425, 230)
        Me.txtM3.MaxLength = 20
        Me.txtM3.MaxValue = New Decimal(New Integer() {1410065407, 2, 0, 0})
        Me.txtM3.MinValue = New Decimal(New Integer() {1410065407, 2, 0, -2147483648})
        Me.txtM3.MustBe = False
        Me.txtM3.Name = "txtM3"
        Me.txtM3.ObjectJpName = ""
        Me.txtM3.Size = New System.Drawing.Size(80, 19)
        Me.txtM3.TabIndex = 931
        Me.txtM3.Tag = "txtM"
        Me.txtM3.Text = "20070808"
        Me.txtM3.TextMode = 0
        Me.txtM3.ValueText = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtM3.ZenkakuOnly = False
        '
        'txtL3
        '
        Me.txtL3.AllowLower = False
        Me.txtL3.AllowNumber = False
        Me.txtL3.AllowUpper = False
        Me.txtL3.DecimalPlace = 0
        Me.txtL3.FormatText = "###,###,###.##"
        Me.txtL3.FractionMode = False
        Me.txtL3.FractionType = 1
        Me.txtL3.HankakuOnly = False
        Me.txtL3.HighlightText = True
        Me.txtL3.Location = New System.Drawing.Point(425, 211)
        Me.txtL3.MaxLength = 20
        Me.txtL3.MaxValue = New Decimal(New Integer() {1410065407, 2, 0, 0})
        Me.txtL3.MinValue = New Decimal(New Integer() {1410065407, 2, 0, -2147483648})
        Me.txtL3.MustBe = False
        Me.txtL3.Name = "txtL3"
        Me.txtL3.ObjectJpName = ""
        Me.txtL3.Size = New System.Drawing.Size(80, 19)
        Me.txtL3.TabIndex = 930
        Me.txtL3.Tag = "txtL"
        Me.txtL3.Text = "20070808"
        Me.txtL3.TextMode = 0
        Me.txtL3.ValueText = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtL3.ZenkakuOnly = False
        '
        'txtK3
        '
        Me.txtK3.AllowLower = False
        Me.txtK3.AllowNumber = False
        Me.txtK3.AllowUpper = False
        Me.txtK3.DecimalPlace = 0
        Me.txtK3.FormatText = "###,###,###.##"
        Me.txtK3.FractionMode = False
        Me.txtK3.FractionType = 1
        Me.txtK3.HankakuOnly = False
        Me.txtK3.HighlightText = True
        Me.txtK3.Location = New System.Drawing.Point(285, 249)
        Me.txtK3.MaxLength = 20
        Me.txtK3.MaxValue = New Decimal(New Integer() {1410065407, 2, 0, 0})
        Me.txtK3.MinValue = New Decimal(New Integer() {1410065407, 2, 0, -2147483648})
        Me.txtK3.MustBe = False
        Me.txtK3.Name = "txtK3"
        Me.txtK3.ObjectJpName = ""
        Me.txtK3.Size = New System.Drawing.Size(140, 19)
        Me.txtK3.TabIndex = 929
        Me.txtK3.Tag = "txtK"
        Me.txtK3.Text = "20070808"
        Me.txtK3.TextMode = 0
        Me.txtK3.ValueText = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtK3.ZenkakuOnly = False
        '
        'txtJ3
        '
        Me.txtJ3.AllowLower = False
        Me.txtJ3.AllowNumber = False
        Me.txtJ3.AllowUpper = False
        Me.txtJ3.DecimalPlace = 0
        Me.txtJ3.FormatText = "###,###,###.##"
        Me.txtJ3.FractionMode = False
        Me.txtJ3.FractionType = 1
        Me.txtJ3.HankakuOnly = False
        Me.txtJ3.HighlightText = True
        Me.txtJ3.Location = New System.Drawing.Point(285, 230)
        Me.txtJ3.MaxLength = 20
        Me.txtJ3.MaxValue = New Decimal(New Integer() {1410065407, 2, 0, 0})
        Me.txtJ3.MinValue = New Decimal(New Integer() {1410065407, 2, 0, -2147483648})
        Me.txtJ3.MustBe = False
        Me.txtJ3.Name = "txtJ3"
        Me.txtJ3.ObjectJpName = ""
        Me.txtJ3.Size = New System.Drawing.Size(140, 19)
        Me.txtJ3.TabIndex = 928
        Me.txtJ3.Tag = "txtJ"
        Me.txtJ3.Text = "20070808"
        Me.txtJ3.TextMode = 0
        Me.txtJ3.ValueText = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtJ3.ZenkakuOnly = False
        '
        'txtI3
        '
        Me.txtI3.AllowLower = False
        Me.txtI3.AllowNumber = False
        Me.txtI3.AllowUpper = False
        Me.txtI3.DecimalPlace = 0
        Me.txtI3.FormatText = "###,###,###.##"
        Me.txtI3.FractionMode = False
        Me.txtI3.FractionType = 1
        Me.txtI3.HankakuOnly = False
        Me.txtI3.HighlightText = True
        Me.txtI3.Location = New System.Drawing.Point(285, 211)
        Me.txtI3.MaxLength = 20
        Me.txtI3.MaxValue = New Decimal(New Integer() {1410065407, 2, 0, 0})
        Me.txtI3.MinValue = New Decimal(New Integer() {1410065407, 2, 0, -2147483648})
        Me.txtI3.MustBe = False
        Me.txtI3.Name = "txtI3"
        Me.txtI3.ObjectJpName = ""
        Me.txtI3.Size = New System.Drawing.Size(140, 19)
        Me.txtI3.TabIndex = 927
        Me.txtI3.Tag = "txtI"
        Me.txtI3.Text = "20070808"
        Me.txtI3.TextMode = 0
        Me.txtI3.ValueText = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtI3.ZenkakuOnly = False
        '
        'txtH3
        '
        Me.txtH3.AllowLower = False
        Me.txtH3.AllowNumber = False
        Me.txtH3.AllowUpper = False
        Me.txtH3.DecimalPlace = 0
        Me.txtH3.FormatText = "###,###,###.##"
        Me.txtH3.FractionMode = False
        Me.txtH3.FractionType = 1
        Me.txtH3.HankakuOnly = False
        Me.txtH3.HighlightText = True
        Me.txtH3.Location = New System.Drawing.Point(215, 249)
        Me.txtH3.MaxLength = 20
        Me.txtH3.MaxValue = New Decimal(New Integer() {1410065407, 2, 0, 0})
        Me.txtH3.MinValue = New Decimal(New Integer() {1410065407, 2, 0, -2147483648})
        Me.txtH3.MustBe = False
        Me.txtH3.Name = "txtH3"
        Me.txtH3.ObjectJpName = ""
        Me.txtH3.Size = New System.Drawing.Size(70, 19)
        Me.txtH3.TabIndex = 926
        Me.txtH3.Tag = "txtH"
        Me.txtH3.Text = "20070808"
        Me.txtH3.TextMode = 0
        Me.txtH3.ValueText = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtH3.ZenkakuOnly = False
        '
        'txtG3
        '
        Me.txtG3.AllowLower = False
        Me.txtG3.AllowNumber = False
        Me.txtG3.AllowUpper = False
        Me.txtG3.DecimalPlace = 0
        Me.txtG3.FormatText = "###,###,###.##"
        Me.txtG3.FractionMode = False
        Me.txtG3.FractionType = 1
        Me.txtG3.HankakuOnly = False
        Me.txtG3.HighlightText = True
        Me.txtG3.Location = New System.Drawing.Point(215, 230)
        Me.txtG3.MaxLength = 20
        Me.txtG3.MaxValue = New Decimal(New Integer() {1410065407, 2, 0, 0})
        Me.txtG3.MinValue = New Decimal(New Integer() {1410065407, 2, 0, -2147483648})
        Me.txtG3.MustBe = False
        Me.txtG3.Name = "txtG3"
        Me.txtG3.ObjectJpName = ""
        Me.txtG3.Size = New System.Drawing.Size(70, 19)
        Me.txtG3.TabIndex = 925
        Me.txtG3.Tag = "txtG"
        Me.txtG3.Text = "20070808"
        Me.txtG3.TextMode = 0
        Me.txtG3.ValueText = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtG3.ZenkakuOnly = False
        '
        'txtF3
        '
        Me.txtF3.AllowLower = False
        Me.txtF3.AllowNumber = False
        Me.txtF3.AllowUpper = False
        Me.txtF3.DecimalPlace = 0
        Me.txtF3.FormatText = "###,###,###.##"
        Me.txtF3.FractionMode = False
        Me.txtF3.FractionType = 1
        Me.txtF3.HankakuOnly = False
        Me.txtF3.HighlightText = True
        Me.txtF3.Location = New System.Drawing.Point(215, 211)
        Me.txtF3.MaxLength = 20
        Me.txtF3.MaxValue = New Decimal(New Integer() {1410065407, 2, 0, 0})
        Me.txtF3.MinValue = New Decimal(New Integer() {1410065407, 2, 0, -2147483648})
        Me.txtF3.MustBe = False
        Me.txtF3.Name = "txtF3"
        Me.txtF3.ObjectJpName = ""
        Me.txtF3.Size = New System.Drawing.Size(70, 19)
        Me.txtF3.TabIndex = 924
        Me.txtF3.Tag = "txtF"
        Me.txtF3.Text = "20070808"
        Me.txtF3.TextMode = 0
        Me.txtF3.ValueText = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtF3.ZenkakuOnly = False
        '
        'txtE3
        '
        Me.txtE3.AllowLower = False
        Me.txtE3.AllowNumber = False
        Me.txtE3.AllowUpper = False
        Me.txtE3.DecimalPlace = 0
        Me.txtE3.FormatText = "###,###,###.##"
        Me.txtE3.FractionMode = False
        Me.txtE3.FractionType = 1
        Me.txtE3.HankakuOnly = False
        Me.txtE3.HighlightText = True
        Me.txtE3.Location = New System.Drawing.Point(115, 249)
        Me.txtE3.MaxLength = 20
        Me.txtE3.MaxValue = New Decimal(New Integer() {1410065407, 2, 0, 0})
        Me.txtE3.MinValue = New Decimal(New Integer() {1410065407, 2, 0, -2147483648})
        Me.txtE3.MustBe = False
        Me.txtE3.Name = "txtE3"
        Me.txtE3.ObjectJpName = ""
        Me.txtE3.Size = New System.Drawing.Size(100, 19)
        Me.txtE3.TabIndex = 923
        Me.txtE3.Tag = "txtE"
        Me.txtE3.Text = "9999999999998"
        Me.txtE3.TextMode = 0
        Me.txtE3.ValueText = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtE3.ZenkakuOnly = False
        '
        'txtD3
        '
        Me.txtD3.AllowLower = False
        Me.txtD3.AllowNumber = False
        Me.txtD3.AllowUpper = False
        Me.txtD3.DecimalPlace = 0
        Me.txtD3.FormatText = "###,###,###.##"
        Me.txtD3.FractionMode = False
        Me.txtD3.FractionType = 1
        Me.txtD3.HankakuOnly = False
        Me.txtD3.HighlightText = True
        Me.txtD3.Location = New System.Drawing.Point(15, 249)
        Me.txtD3.MaxLength = 20
        Me.txtD3.MaxValue = New Decimal(New Integer() {1410065407, 2, 0, 0})
        Me.txtD3.MinValue = New Decimal(New Integer() {1410065407, 2, 0, -2147483648})
        Me.txtD3.MustBe = False
        Me.txtD3.Name = "txtD3"
        Me.txtD3.ObjectJpName = ""
        Me.txtD3.Size = New System.Drawing.Size(100, 19)
        Me.txtD3.TabIndex = 922
        Me.txtD3.Tag = "txtD"
        Me.txtD3.Text = "9999999999998"
        Me.txtD3.TextMode = 0
        Me.txtD3.ValueText = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtD3.ZenkakuOnly = False
        '
        'txtC3
        '
        Me.txtC3.AllowLower = False
        Me.txtC3.AllowNumber = False
        Me.txtC3.AllowUpper = False
        Me.txtC3.DecimalPlace = 0
        Me.txtC3.FormatText = "###,###,###.##"
        Me.txtC3.FractionMode = False
        Me.txtC3.FractionType = 1
        Me.txtC3.HankakuOnly = False
        Me.txtC3.HighlightText = True
        Me.txtC3.Location = New System.Drawing.Point(15, 230)
        Me.txtC3.MaxLength = 20
        Me.txtC3.MaxValue = New Decimal(New Integer() {1410065407, 2, 0, 0})
        Me.txtC3.MinValue = New Decimal(New Integer() {1410065407, 2, 0, -2147483648})
        Me.txtC3.MustBe = False
        Me.txtC3.Name = "txtC3"
        Me.txtC3.ObjectJpName = ""
        Me.txtC3.Size = New System.Drawing.Size(200, 19)
        Me.txtC3.TabIndex = 921
        Me.txtC3.Tag = "txtC"
        Me.txtC3.Text = "9999999999998"
        Me.txtC3.TextMode = 0
        Me.txtC3.ValueText = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtC3.ZenkakuOnly = False
        '
        'txtB3
        '
        Me.txtB3.AllowLower = False
        Me.txtB3.AllowNumber = False
        Me.txtB3.AllowUpper = False
        Me.txtB3.DecimalPlace = 0
        Me.txtB3.FormatText = "###,###,###.##"
        Me.txtB3.FractionMode = False
        Me.txtB3.FractionType = 1
        Me.txtB3.HankakuOnly = False
        Me.txtB3.HighlightText = True
        Me.txtB3.Location = New System.Drawing.Point(115, 211)
        Me.txtB3.MaxLength = 20
        Me.txtB3.MaxValue = New Decimal(New Integer() {1410065407, 2, 0, 0})
        Me.txtB3.MinValue = New Decimal(New Integer() {1410065407, 2, 0, -2147483648})
        Me.txtB3.MustBe = False
        Me.txtB3.Name = "txtB3"
        Me.txtB3.ObjectJpName = ""
        Me.txtB3.Size = New System.Drawing.Size(100, 19)
        Me.txtB3.TabIndex = 920
        Me.txtB3.Tag = "txtB"
        Me.txtB3.Text = "9999999999998"
        Me.txtB3.TextMode = 0
        Me.txtB3.ValueText = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtB3.ZenkakuOnly = False
        '
        'txtA3
        '
        Me.txtA3.AllowLower = False
        Me.txtA3.AllowNumber = False
        Me.txtA3.AllowUpper = False
        Me.txtA3.DecimalPlace = 0
        Me.txtA3.FormatText = "###,###,###.##"
        Me.txtA3.FractionMode = False
        Me.txtA3.FractionType = 1
        Me.txtA3.HankakuOnly = False
        Me.txtA3.HighlightText = True
        Me.txtA3.Location = New System.Drawing.Point(15, 211)
        Me.txtA3.MaxLength = 20
        Me.txtA3.MaxValue = New Decimal(New Integer() {1410065407, 2, 0, 0})
        Me.txtA3.MinValue = New Decimal(New Integer() {1410065407, 2, 0, -2147483648})
        Me.txtA3.MustBe = False
        Me.txtA3.Name = "txtA3"
        Me.txtA3.ObjectJpName = ""
        Me.txtA3.Size = New System.Drawing.Size(100, 19)
        Me.txtA3.TabIndex = 918
        Me.txtA3.Tag = "txtA"
        Me.txtA3.Text = "9999999999998"
        Me.txtA3.TextMode = 0
        Me.txtA3.ValueText = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtA3.ZenkakuOnly = False
        '
        'txt22
        '
        Me.txt22.AllowLower = False
        Me.txt22.AllowNumber = False
        Me.txt22.AllowUpper = False
        Me.txt22.DecimalPlace = 0
        Me.txt22.FormatText = "###,###,###.##"
        Me.txt22.FractionMode = False
        Me.txt22.FractionType = 1
        Me.txt22.HankakuOnly = False
        Me.txt22.HighlightText = True
        Me.txt22.Location = New System.Drawing.Point(845, 165)
        Me.txt22.MaxLength = 20
        Me.txt22.MaxValue = New Decimal(New Integer() {1410065407, 2, 0, 0})
        Me.txt22.MinValue = New Decimal(New Integer() {1410065407, 2, 0, -2147483648})
        Me.txt22.MustBe = False
        Me.txt22.Name = "txt22"
        Me.txt22.ObjectJpName = ""
        Me.txt22.Size = New System.Drawing.Size(100, 19)
        Me.txt22.TabIndex = 887
        Me.txt22.Tag = "txt2"
        Me.txt22.Text = "20070808"
        Me.txt22.TextMode = 0
        Me.txt22.ValueText = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txt22.ZenkakuOnly = False
        '
        'txt12
        '
        Me.txt12.AllowLower = False
        Me.txt12.AllowNumber = False
        Me.txt12.AllowUpper = False
        Me.txt12.DecimalPlace = 0
        Me.txt12.FormatText = "###,###,###.##"
        Me.txt12.FractionMode = False
        Me.txt12.FractionType = 1
        Me.txt12.HankakuOnly = False
        Me.txt12.HighlightText = True
        Me.txt12.Location = New System.Drawing.Point(845, 146)
        Me.txt12.MaxLength = 20
        Me.txt12.MaxValue = New Decimal(New Integer() {1410065407, 2, 0, 0})
        Me.txt12.MinValue = New Decimal(New Integer() {1410065407, 2, 0, -2147483648})
        Me.txt12.MustBe = False
        Me.txt12.Name = "txt12"
        Me.txt12.ObjectJpName = ""
        Me.txt12.Size = New System.Drawing.Size(100, 19)
        Me.txt12.TabIndex = 886
        Me.txt12.Tag = "txt1"
        Me.txt12.Text = "20070808"
        Me.txt12.TextMode = 0
        Me.txt12.ValueText = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txt12.ZenkakuOnly = False
        '
        'txtY2
        '
        Me.txtY2.AllowLower = False
        Me.txtY2.AllowNumber = False
        Me.txtY2.AllowUpper = False
        Me.txtY2.DecimalPlace = 0
        Me.txtY2.FormatText = "###,###,###.##"
        Me.txtY2.FractionMode = False
        Me.txtY2.FractionType = 1
        Me.txtY2.HankakuOnly = False
        Me.txtY2.HighlightText = True
        Me.txtY2.Location = New System.Drawing.Point(755, 165)
        Me.txtY2.MaxLength = 20
        Me.txtY2.MaxValue = New Decimal(New Integer() {1410065407, 2, 0, 0})
        Me.txtY2.MinValue = New Decimal(New Integer() {1410065407, 2, 0, -2147483648})
        Me.txtY2.MustBe = False
        Me.txtY2.Name = "txtY2"
        Me.txtY2.ObjectJpName = ""
    End Sub


End Class
