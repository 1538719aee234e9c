Partial Public Class FrmTradeGoodsCorrect
    Inherits System.Windows.Forms.Form

    '''<summary>
    '''デザイナーのサポートに必要なメソッドです。
    '''</summary>
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart3()
        '
        'txtY2
        '
        Me.txtY2.Size = New System.Drawing.Size(90, 19)
        Me.txtY2.TabIndex = 884
        Me.txtY2.Tag = "txtY"
        Me.txtY2.Text = "20070808"
        Me.txtY2.TextMode = r_framework.dll.TextBoxEx.InputMode.NumberOnly
        Me.txtY2.ValueText = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtY2.ZenkakuOnly = False
        '
        'txtX2
        '
        Me.txtX2.AllowLower = False
        Me.txtX2.AllowNumber = False
        Me.txtX2.AllowUpper = False
        Me.txtX2.DecimalPlace = 0
        Me.txtX2.FormatText = "###,###,###.##"
        Me.txtX2.FractionMode = False
        Me.txtX2.FractionType = r_framework.dll.FractionTextBox.FRACTION_DIGIT_TYPE.FRACTION_2DIGIT
        Me.txtX2.HankakuOnly = False
        Me.txtX2.HighlightText = True
        Me.txtX2.Location = New System.Drawing.Point(755, 146)
        Me.txtX2.MaxLength = 20
        Me.txtX2.MaxValue = New Decimal(New Integer() {1410065407, 2, 0, 0})
        Me.txtX2.MinValue = New Decimal(New Integer() {1410065407, 2, 0, -2147483648})
        Me.txtX2.MustBe = False
        Me.txtX2.Name = "txtX2"
        Me.txtX2.ObjectJpName = ""
        Me.txtX2.Size = New System.Drawing.Size(90, 19)
        Me.txtX2.TabIndex = 883
        Me.txtX2.Tag = "txtX"
        Me.txtX2.Text = "20070808"
        Me.txtX2.TextMode = r_framework.dll.TextBoxEx.InputMode.NumberOnly
        Me.txtX2.ValueText = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtX2.ZenkakuOnly = False
        '
        'txtW2
        '
        Me.txtW2.AllowLower = False
        Me.txtW2.AllowNumber = False
        Me.txtW2.AllowUpper = False
        Me.txtW2.DecimalPlace = 0
        Me.txtW2.FormatText = "###,###,###.##"
        Me.txtW2.FractionMode = False
        Me.txtW2.FractionType = r_framework.dll.FractionTextBox.FRACTION_DIGIT_TYPE.FRACTION_2DIGIT
        Me.txtW2.HankakuOnly = False
        Me.txtW2.HighlightText = True
        Me.txtW2.Location = New System.Drawing.Point(665, 184)
        Me.txtW2.MaxLength = 20
        Me.txtW2.MaxValue = New Decimal(New Integer() {1410065407, 2, 0, 0})
        Me.txtW2.MinValue = New Decimal(New Integer() {1410065407, 2, 0, -2147483648})
        Me.txtW2.MustBe = False
        Me.txtW2.Name = "txtW2"
        Me.txtW2.ObjectJpName = ""
        Me.txtW2.Size = New System.Drawing.Size(90, 19)
        Me.txtW2.TabIndex = 882
        Me.txtW2.Tag = "txtW"
        Me.txtW2.Text = "20070808"
        Me.txtW2.TextMode = r_framework.dll.TextBoxEx.InputMode.NumberOnly
        Me.txtW2.ValueText = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtW2.ZenkakuOnly = False
        '
        'txtV2
        '
        Me.txtV2.AllowLower = False
        Me.txtV2.AllowNumber = False
        Me.txtV2.AllowUpper = False
        Me.txtV2.DecimalPlace = 0
        Me.txtV2.FormatText = "###,###,###.##"
        Me.txtV2.FractionMode = False
        Me.txtV2.FractionType = r_framework.dll.FractionTextBox.FRACTION_DIGIT_TYPE.FRACTION_2DIGIT
        Me.txtV2.HankakuOnly = False
        Me.txtV2.HighlightText = True
        Me.txtV2.Location = New System.Drawing.Point(665, 165)
        Me.txtV2.MaxLength = 20
        Me.txtV2.MaxValue = New Decimal(New Integer() {1410065407, 2, 0, 0})
        Me.txtV2.MinValue = New Decimal(New Integer() {1410065407, 2, 0, -2147483648})
        Me.txtV2.MustBe = False
        Me.txtV2.Name = "txtV2"
        Me.txtV2.ObjectJpName = ""
        Me.txtV2.Size = New System.Drawing.Size(90, 19)
        Me.txtV2.TabIndex = 881
        Me.txtV2.Tag = "txtV"
        Me.txtV2.Text = "20070808"
        Me.txtV2.TextMode = r_framework.dll.TextBoxEx.InputMode.NumberOnly
        Me.txtV2.ValueText = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtV2.ZenkakuOnly = False
        '
        'txtU2
        '
        Me.txtU2.AllowLower = False
        Me.txtU2.AllowNumber = False
        Me.txtU2.AllowUpper = False
        Me.txtU2.DecimalPlace = 0
        Me.txtU2.FormatText = "###,###,###.##"
        Me.txtU2.FractionMode = False
        Me.txtU2.FractionType = r_framework.dll.FractionTextBox.FRACTION_DIGIT_TYPE.FRACTION_2DIGIT
        Me.txtU2.HankakuOnly = False
        Me.txtU2.HighlightText = True
        Me.txtU2.Location = New System.Drawing.Point(665, 146)
        Me.txtU2.MaxLength = 20
        Me.txtU2.MaxValue = New Decimal(New Integer() {1410065407, 2, 0, 0})
        Me.txtU2.MinValue = New Decimal(New Integer() {1410065407, 2, 0, -2147483648})
        Me.txtU2.MustBe = False
        Me.txtU2.Name = "txtU2"
        Me.txtU2.ObjectJpName = ""
        Me.txtU2.Size = New System.Drawing.Size(90, 19)
        Me.txtU2.TabIndex = 880
        Me.txtU2.Tag = "txtU"
        Me.txtU2.Text = "20070808"
        Me.txtU2.TextMode = r_framework.dll.TextBoxEx.InputMode.NumberOnly
        Me.txtU2.ValueText = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtU2.ZenkakuOnly = False
        '
        'txtT2
        '
        Me.txtT2.AllowLower = False
        Me.txtT2.AllowNumber = False
        Me.txtT2.AllowUpper = False
        Me.txtT2.DecimalPlace = 0
        Me.txtT2.FormatText = "###,###,###.##"
        Me.txtT2.FractionMode = False
        Me.txtT2.FractionType = r_framework.dll.FractionTextBox.FRACTION_DIGIT_TYPE.FRACTION_2DIGIT
        Me.txtT2.HankakuOnly = False
        Me.txtT2.HighlightText = True
        Me.txtT2.Location = New System.Drawing.Point(585, 184)
        Me.txtT2.MaxLength = 20
        Me.txtT2.MaxValue = New Decimal(New Integer() {1410065407, 2, 0, 0})
        Me.txtT2.MinValue = New Decimal(New Integer() {1410065407, 2, 0, -2147483648})
        Me.txtT2.MustBe = False
        Me.txtT2.Name = "txtT2"
        Me.txtT2.ObjectJpName = ""
        Me.txtT2.Size = New System.Drawing.Size(80, 19)
        Me.txtT2.TabIndex = 879
        Me.txtT2.Tag = "txtT"
        Me.txtT2.Text = "20070808"
        Me.txtT2.TextMode = r_framework.dll.TextBoxEx.InputMode.NumberOnly
        Me.txtT2.ValueText = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtT2.ZenkakuOnly = False
        '
        'txtS2
        '
        Me.txtS2.AllowLower = False
        Me.txtS2.AllowNumber = False
        Me.txtS2.AllowUpper = False
        Me.txtS2.DecimalPlace = 0
        Me.txtS2.FormatText = "###,###,###.##"
        Me.txtS2.FractionMode = False
        Me.txtS2.FractionType = r_framework.dll.FractionTextBox.FRACTION_DIGIT_TYPE.FRACTION_2DIGIT
        Me.txtS2.HankakuOnly = False
        Me.txtS2.HighlightText = True
        Me.txtS2.Location = New System.Drawing.Point(585, 165)
        Me.txtS2.MaxLength = 20
        Me.txtS2.MaxValue = New Decimal(New Integer() {1410065407, 2, 0, 0})
        Me.txtS2.MinValue = New Decimal(New Integer() {1410065407, 2, 0, -2147483648})
        Me.txtS2.MustBe = False
        Me.txtS2.Name = "txtS2"
        Me.txtS2.ObjectJpName = ""
        Me.txtS2.Size = New System.Drawing.Size(80, 19)
        Me.txtS2.TabIndex = 878
        Me.txtS2.Tag = "txtS"
        Me.txtS2.Text = "20070808"
        Me.txtS2.TextMode = r_framework.dll.TextBoxEx.InputMode.NumberOnly
        Me.txtS2.ValueText = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtS2.ZenkakuOnly = False
        '
        'txtR2
        '
        Me.txtR2.AllowLower = False
        Me.txtR2.AllowNumber = False
        Me.txtR2.AllowUpper = False
        Me.txtR2.DecimalPlace = 0
        Me.txtR2.FormatText = "###,###,###.##"
        Me.txtR2.FractionMode = False
        Me.txtR2.FractionType = r_framework.dll.FractionTextBox.FRACTION_DIGIT_TYPE.FRACTION_2DIGIT
        Me.txtR2.HankakuOnly = False
        Me.txtR2.HighlightText = True
        Me.txtR2.Location = New System.Drawing.Point(585, 146)
        Me.txtR2.MaxLength = 20
        Me.txtR2.MaxValue = New Decimal(New Integer() {1410065407, 2, 0, 0})
        Me.txtR2.MinValue = New Decimal(New Integer() {1410065407, 2, 0, -2147483648})
        Me.txtR2.MustBe = False
        Me.txtR2.Name = "txtR2"
        Me.txtR2.ObjectJpName = ""
        Me.txtR2.Size = New System.Drawing.Size(80, 19)
        Me.txtR2.TabIndex = 877
        Me.txtR2.Tag = "txtR"
        Me.txtR2.Text = "20070808"
        Me.txtR2.TextMode = r_framework.dll.TextBoxEx.InputMode.NumberOnly
        Me.txtR2.ValueText = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtR2.ZenkakuOnly = False
        '
        'txtQ2
        '
        Me.txtQ2.AllowLower = False
        Me.txtQ2.AllowNumber = False
        Me.txtQ2.AllowUpper = False
        Me.txtQ2.DecimalPlace = 0
        Me.txtQ2.FormatText = "###,###,###.##"
        Me.txtQ2.FractionMode = False
        Me.txtQ2.FractionType = r_framework.dll.FractionTextBox.FRACTION_DIGIT_TYPE.FRACTION_2DIGIT
        Me.txtQ2.HankakuOnly = False
        Me.txtQ2.HighlightText = True
        Me.txtQ2.Location = New System.Drawing.Point(505, 184)
        Me.txtQ2.MaxLength = 20
        Me.txtQ2.MaxValue = New Decimal(New Integer() {1410065407, 2, 0, 0})
        Me.txtQ2.MinValue = New Decimal(New Integer() {1410065407, 2, 0, -2147483648})
        Me.txtQ2.MustBe = False
        Me.txtQ2.Name = "txtQ2"
        Me.txtQ2.ObjectJpName = ""
        Me.txtQ2.Size = New System.Drawing.Size(80, 19)
        Me.txtQ2.TabIndex = 876
        Me.txtQ2.Tag = "txtQ"
        Me.txtQ2.Text = "20070808"
        Me.txtQ2.TextMode = r_framework.dll.TextBoxEx.InputMode.NumberOnly
        Me.txtQ2.ValueText = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtQ2.ZenkakuOnly = False
        '
        'txtP2
        '
        Me.txtP2.AllowLower = False
        Me.txtP2.AllowNumber = False
        Me.txtP2.AllowUpper = False
        Me.txtP2.DecimalPlace = 0
        Me.txtP2.FormatText = "###,###,###.##"
        Me.txtP2.FractionMode = False
        Me.txtP2.FractionType = r_framework.dll.FractionTextBox.FRACTION_DIGIT_TYPE.FRACTION_2DIGIT
        Me.txtP2.HankakuOnly = False
        Me.txtP2.HighlightText = True
        Me.txtP2.Location = New System.Drawing.Point(505, 165)
        Me.txtP2.MaxLength = 20
        Me.txtP2.MaxValue = New Decimal(New Integer() {1410065407, 2, 0, 0})
        Me.txtP2.MinValue = New Decimal(New Integer() {1410065407, 2, 0, -2147483648})
        Me.txtP2.MustBe = False
        Me.txtP2.Name = "txtP2"
        Me.txtP2.ObjectJpName = ""
        Me.txtP2.Size = New System.Drawing.Size(80, 19)
        Me.txtP2.TabIndex = 875
        Me.txtP2.Tag = "txtP"
        Me.txtP2.Text = "20070808"
        Me.txtP2.TextMode = r_framework.dll.TextBoxEx.InputMode.NumberOnly
        Me.txtP2.ValueText = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtP2.ZenkakuOnly = False
        '
        'txtO2
        '
        Me.txtO2.AllowLower = False
        Me.txtO2.AllowNumber = False
        Me.txtO2.AllowUpper = False
        Me.txtO2.DecimalPlace = 0
        Me.txtO2.FormatText = "###,###,###.##"
        Me.txtO2.FractionMode = False
        Me.txtO2.FractionType = r_framework.dll.FractionTextBox.FRACTION_DIGIT_TYPE.FRACTION_2DIGIT
        Me.txtO2.HankakuOnly = False
        Me.txtO2.HighlightText = True
        Me.txtO2.Location = New System.Drawing.Point(505, 146)
        Me.txtO2.MaxLength = 20
        Me.txtO2.MaxValue = New Decimal(New Integer() {1410065407, 2, 0, 0})
        Me.txtO2.MinValue = New Decimal(New Integer() {1410065407, 2, 0, -2147483648})
        Me.txtO2.MustBe = False
        Me.txtO2.Name = "txtO2"
        Me.txtO2.ObjectJpName = ""
        Me.txtO2.Size = New System.Drawing.Size(80, 19)
        Me.txtO2.TabIndex = 874
        Me.txtO2.Tag = "txtO"
        Me.txtO2.Text = "20070808"
        Me.txtO2.TextMode = r_framework.dll.TextBoxEx.InputMode.NumberOnly
        Me.txtO2.ValueText = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtO2.ZenkakuOnly = False
        '
        'txtN2
        '
        Me.txtN2.AllowLower = False
        Me.txtN2.AllowNumber = False
        Me.txtN2.AllowUpper = False
        Me.txtN2.DecimalPlace = 0
        Me.txtN2.FormatText = "###,###,###.##"
        Me.txtN2.FractionMode = False
        Me.txtN2.FractionType = r_framework.dll.FractionTextBox.FRACTION_DIGIT_TYPE.FRACTION_2DIGIT
        Me.txtN2.HankakuOnly = False
        Me.txtN2.HighlightText = True
        Me.txtN2.Location = New System.Drawing.Point(425, 184)
        Me.txtN2.MaxLength = 20
        Me.txtN2.MaxValue = New Decimal(New Integer() {1410065407, 2, 0, 0})
        Me.txtN2.MinValue = New Decimal(New Integer() {1410065407, 2, 0, -2147483648})
        Me.txtN2.MustBe = False
        Me.txtN2.Name = "txtN2"
        Me.txtN2.ObjectJpName = ""
        Me.txtN2.Size = New System.Drawing.Size(80, 19)
        Me.txtN2.TabIndex = 873
        Me.txtN2.Tag = "txtN"
        Me.txtN2.Text = "20070808"
        Me.txtN2.TextMode = r_framework.dll.TextBoxEx.InputMode.NumberOnly
        Me.txtN2.ValueText = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtN2.ZenkakuOnly = False
        '
        'txtM2
        '
        Me.txtM2.AllowLower = False
        Me.txtM2.AllowNumber = False
        Me.txtM2.AllowUpper = False
        Me.txtM2.DecimalPlace = 0
        Me.txtM2.FormatText = "###,###,###.##"
        Me.txtM2.FractionMode = False
        Me.txtM2.FractionType = r_framework.dll.FractionTextBox.FRACTION_DIGIT_TYPE.FRACTION_2DIGIT
        Me.txtM2.HankakuOnly = False
        Me.txtM2.HighlightText = True
        Me.txtM2.Location = New System.Drawing.Point(425, 165)
        Me.txtM2.MaxLength = 20
        Me.txtM2.MaxValue = New Decimal(New Integer() {1410065407, 2, 0, 0})
        Me.txtM2.MinValue = New Decimal(New Integer() {1410065407, 2, 0, -2147483648})
        Me.txtM2.MustBe = False
        Me.txtM2.Name = "txtM2"
        Me.txtM2.ObjectJpName = ""
        Me.txtM2.Size = New System.Drawing.Size(80, 19)
        Me.txtM2.TabIndex = 872
        Me.txtM2.Tag = "txtM"
        Me.txtM2.Text = "20070808"
        Me.txtM2.TextMode = r_framework.dll.TextBoxEx.InputMode.NumberOnly
        Me.txtM2.ValueText = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtM2.ZenkakuOnly = False
        '
        'txtL2
        '
        Me.txtL2.AllowLower = False
        Me.txtL2.AllowNumber = False
        Me.txtL2.AllowUpper = False
        Me.txtL2.DecimalPlace = 0
        Me.txtL2.FormatText = "###,###,###.##"
        Me.txtL2.FractionMode = False
        Me.txtL2.FractionType = r_framework.dll.FractionTextBox.FRACTION_DIGIT_TYPE.FRACTION_2DIGIT
        Me.txtL2.HankakuOnly = False
        Me.txtL2.HighlightText = True
        Me.txtL2.Location = New System.Drawing.Point(425, 146)
        Me.txtL2.MaxLength = 20
        Me.txtL2.MaxValue = New Decimal(New Integer() {1410065407, 2, 0, 0})
        Me.txtL2.MinValue = New Decimal(New Integer() {1410065407, 2, 0, -2147483648})
        Me.txtL2.MustBe = False
        Me.txtL2.Name = "txtL2"
        Me.txtL2.ObjectJpName = ""
        Me.txtL2.Size = New System.Drawing.Size(80, 19)
        Me.txtL2.TabIndex = 871
        Me.txtL2.Tag = "txtL"
        Me.txtL2.Text = "20070808"
        Me.txtL2.TextMode = r_framework.dll.TextBoxEx.InputMode.NumberOnly
        Me.txtL2.ValueText = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtL2.ZenkakuOnly = False
        '
        'txtK2
        '
        Me.txtK2.AllowLower = False
        Me.txtK2.AllowNumber = False
        Me.txtK2.AllowUpper = False
        Me.txtK2.DecimalPlace = 0
        Me.txtK2.FormatText = "###,###,###.##"
        Me.txtK2.FractionMode = False
        Me.txtK2.FractionType = r_framework.dll.FractionTextBox.FRACTION_DIGIT_TYPE.FRACTION_2DIGIT
        Me.txtK2.HankakuOnly = False
        Me.txtK2.HighlightText = True
        Me.txtK2.Location = New System.Drawing.Point(285, 184)
        Me.txtK2.MaxLength = 20
        Me.txtK2.MaxValue = New Decimal(New Integer() {1410065407, 2, 0, 0})
        Me.txtK2.MinValue = New Decimal(New Integer() {1410065407, 2, 0, -2147483648})
        Me.txtK2.MustBe = False
        Me.txtK2.Name = "txtK2"
        Me.txtK2.ObjectJpName = ""
        Me.txtK2.Size = New System.Drawing.Size(140, 19)
        Me.txtK2.TabIndex = 870
        Me.txtK2.Tag = "txtK"
        Me.txtK2.Text = "20070808"
        Me.txtK2.TextMode = r_framework.dll.TextBoxEx.InputMode.NumberOnly
        Me.txtK2.ValueText = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtK2.ZenkakuOnly = False
        '
        'txtJ2
        '
        Me.txtJ2.AllowLower = False
        Me.txtJ2.AllowNumber = False
        Me.txtJ2.AllowUpper = False
        Me.txtJ2.DecimalPlace = 0
        Me.txtJ2.FormatText = "###,###,###.##"
        Me.txtJ2.FractionMode = False
        Me.txtJ2.FractionType = r_framework.dll.FractionTextBox.FRACTION_DIGIT_TYPE.FRACTION_2DIGIT
        Me.txtJ2.HankakuOnly = False
        Me.txtJ2.HighlightText = True
        Me.txtJ2.Location = New System.Drawing.Point(285, 165)
        Me.txtJ2.MaxLength = 20
        Me.txtJ2.MaxValue = New Decimal(New Integer() {1410065407, 2, 0, 0})
        Me.txtJ2.MinValue = New Decimal(New Integer() {1410065407, 2, 0, -2147483648})
        Me.txtJ2.MustBe = False
        Me.txtJ2.Name = "txtJ2"
        Me.txtJ2.ObjectJpName = ""
        Me.txtJ2.Size = New System.Drawing.Size(140, 19)
        Me.txtJ2.TabIndex = 869
        Me.txtJ2.Tag = "txtJ"
        Me.txtJ2.Text = "20070808"
        Me.txtJ2.TextMode = r_framework.dll.TextBoxEx.InputMode.NumberOnly
        Me.txtJ2.ValueText = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtJ2.ZenkakuOnly = False
        '
        'txtI2
        '
        Me.txtI2.AllowLower = False
        Me.txtI2.AllowNumber = False
        Me.txtI2.AllowUpper = False
        Me.txtI2.DecimalPlace = 0
        Me.txtI2.FormatText = "###,###,###.##"
        Me.txtI2.FractionMode = False
        Me.txtI2.FractionType = r_framework.dll.FractionTextBox.FRACTION_DIGIT_TYPE.FRACTION_2DIGIT
        Me.txtI2.HankakuOnly = False
        Me.txtI2.HighlightText = True
        Me.txtI2.Location = New System.Drawing.Point(285, 146)
        Me.txtI2.MaxLength = 20
        Me.txtI2.MaxValue = New Decimal(New Integer() {1410065407, 2, 0, 0})
        Me.txtI2.MinValue = New Decimal(New Integer() {1410065407, 2, 0, -2147483648})
        Me.txtI2.MustBe = False
        Me.txtI2.Name = "txtI2"
        Me.txtI2.ObjectJpName = ""
        Me.txtI2.Size = New System.Drawing.Size(140, 19)
        Me.txtI2.TabIndex = 868
        Me.txtI2.Tag = "txtI"
        Me.txtI2.Text = "20070808"
        Me.txtI2.TextMode = r_framework.dll.TextBoxEx.InputMode.NumberOnly
        Me.txtI2.ValueText = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtI2.ZenkakuOnly = False
        '
        'txtH2
        '
        Me.txtH2.AllowLower = False
        Me.txtH2.AllowNumber = False
        Me.txtH2.AllowUpper = False
        Me.txtH2.DecimalPlace = 0
        Me.txtH2.FormatText = "###,###,###.##"
        Me.txtH2.FractionMode = False
        Me.txtH2.FractionType = r_framework.dll.FractionTextBox.FRACTION_DIGIT_TYPE.FRACTION_2DIGIT
        Me.txtH2.HankakuOnly = False
        Me.txtH2.HighlightText = True
        Me.txtH2.Location = New System.Drawing.Point(215, 184)
        Me.txtH2.MaxLength = 20
        Me.txtH2.MaxValue = New Decimal(New Integer() {1410065407, 2, 0, 0})
        Me.txtH2.MinValue = New Decimal(New Integer() {1410065407, 2, 0, -2147483648})
        Me.txtH2.MustBe = False
        Me.txtH2.Name = "txtH2"
        Me.txtH2.ObjectJpName = ""
        Me.txtH2.Size = New System.Drawing.Size(70, 19)
        Me.txtH2.TabIndex = 867
        Me.txtH2.Tag = "txtH"
        Me.txtH2.Text = "20070808"
        Me.txtH2.TextMode = r_framework.dll.TextBoxEx.InputMode.NumberOnly
        Me.txtH2.ValueText = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtH2.ZenkakuOnly = False
        '
        'txtG2
        '
        Me.txtG2.AllowLower = False
        Me.txtG2.AllowNumber = False
        Me.txtG2.AllowUpper = False
        Me.txtG2.DecimalPlace = 0
        Me.txtG2.FormatText = "###,###,###.##"
        Me.txtG2.FractionMode = False
        Me.txtG2.FractionType = r_framework.dll.FractionTextBox.FRACTION_DIGIT_TYPE.FRACTION_2DIGIT
        Me.txtG2.HankakuOnly = False
        Me.txtG2.HighlightText = True
        Me.txtG2.Location = New System.Drawing.Point(215, 165)
        Me.txtG2.MaxLength = 20
        Me.txtG2.MaxValue = New Decimal(New Integer() {1410065407, 2, 0, 0})
        Me.txtG2.MinValue = New Decimal(New Integer() {1410065407, 2, 0, -2147483648})
        Me.txtG2.MustBe = False
        Me.txtG2.Name = "txtG2"
        Me.txtG2.ObjectJpName = ""
        Me.txtG2.Size = New System.Drawing.Size(70, 19)
        Me.txtG2.TabIndex = 866
        Me.txtG2.Tag = "txtG"
        Me.txtG2.Text = "20070808"
        Me.txtG2.TextMode = r_framework.dll.TextBoxEx.InputMode.NumberOnly
        Me.txtG2.ValueText = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtG2.ZenkakuOnly = False
        '
        'txtF2
        '
        Me.txtF2.AllowLower = False
        Me.txtF2.AllowNumber = False
        Me.txtF2.AllowUpper = False
        Me.txtF2.DecimalPlace = 0
        Me.txtF2.FormatText = "###,###,###.##"
        Me.txtF2.FractionMode = False
        Me.txtF2.FractionType = r_framework.dll.FractionTextBox.FRACTION_DIGIT_TYPE.FRACTION_2DIGIT
        Me.txtF2.HankakuOnly = False
        Me.txtF2.HighlightText = True
        Me.txtF2.Location = New System.Drawing.Point(215, 146)
        Me.txtF2.MaxLength = 20
        Me.txtF2.MaxValue = New Decimal(New Integer() {1410065407, 2, 0, 0})
        Me.txtF2.MinValue = New Decimal(New Integer() {1410065407, 2, 0, -2147483648})
        Me.txtF2.MustBe = False
        Me.txtF2.Name = "txtF2"
        Me.txtF2.ObjectJpName = ""
        Me.txtF2.Size = New System.Drawing.Size(70, 19)
        Me.txtF2.TabIndex = 865
        Me.txtF2.Tag = "txtF"
        Me.txtF2.Text = "20070808"
        Me.txtF2.TextMode = r_framework.dll.TextBoxEx.InputMode.NumberOnly
        Me.txtF2.ValueText = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtF2.ZenkakuOnly = False
        '
        'txtE2
        '
        Me.txtE2.AllowLower = False
        Me.txtE2.AllowNumber = False
        Me.txtE2.AllowUpper = False
        Me.txtE2.DecimalPlace = 0
        Me.txtE2.FormatText = "###,###,###.##"
        Me.txtE2.FractionMode = False
        Me.txtE2.FractionType = r_framework.dll.FractionTextBox.FRACTION_DIGIT_TYPE.FRACTION_2DIGIT
        Me.txtE2.HankakuOnly = False
        Me.txtE2.HighlightText = True
        Me.txtE2.Location = New System.Drawing.Point(115, 184)
        Me.txtE2.MaxLength = 20
        Me.txtE2.MaxValue = New Decimal(New Integer() {1410065407, 2, 0, 0})
        Me.txtE2.MinValue = New Decimal(New Integer() {1410065407, 2, 0, -2147483648})
        Me.txtE2.MustBe = False
        Me.txtE2.Name = "txtE2"
        Me.txtE2.ObjectJpName = ""
        Me.txtE2.Size = New System.Drawing.Size(100, 19)
        Me.txtE2.TabIndex = 864
        Me.txtE2.Tag = "txtE"
        Me.txtE2.Text = "9999999999998"
        Me.txtE2.TextMode = r_framework.dll.TextBoxEx.InputMode.NumberOnly
        Me.txtE2.ValueText = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtE2.ZenkakuOnly = False
        '
        'txtD2
        '
        Me.txtD2.AllowLower = False
        Me.txtD2.AllowNumber = False
        Me.txtD2.AllowUpper = False
        Me.txtD2.DecimalPlace = 0
        Me.txtD2.FormatText = "###,###,###.##"
        Me.txtD2.FractionMode = False
        Me.txtD2.FractionType = r_framework.dll.FractionTextBox.FRACTION_DIGIT_TYPE.FRACTION_2DIGIT
        Me.txtD2.HankakuOnly = False
        Me.txtD2.HighlightText = True
        Me.txtD2.Location = New System.Drawing.Point(15, 184)
        Me.txtD2.MaxLength = 20
        Me.txtD2.MaxValue = New Decimal(New Integer() {1410065407, 2, 0, 0})
        Me.txtD2.MinValue = New Decimal(New Integer() {1410065407, 2, 0, -2147483648})
        Me.txtD2.MustBe = False
        Me.txtD2.Name = "txtD2"
        Me.txtD2.ObjectJpName = ""
        Me.txtD2.Size = New System.Drawing.Size(100, 19)
        Me.txtD2.TabIndex = 863
        Me.txtD2.Tag = "txtD"
        Me.txtD2.Text = "9999999999998"
        Me.txtD2.TextMode = r_framework.dll.TextBoxEx.InputMode.NumberOnly
        Me.txtD2.ValueText = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtD2.ZenkakuOnly = False
        '
        'txtC2
        '
        Me.txtC2.AllowLower = False
        Me.txtC2.AllowNumber = False
        Me.txtC2.AllowUpper = False
        Me.txtC2.DecimalPlace = 0
        Me.txtC2.FormatText = "###,###,###.##"
        Me.txtC2.FractionMode = False
        Me.txtC2.FractionType = r_framework.dll.FractionTextBox.FRACTION_DIGIT_TYPE.FRACTION_2DIGIT
        Me.txtC2.HankakuOnly = False
        Me.txtC2.HighlightText = True
        Me.txtC2.Location = New System.Drawing.Point(15, 165)
        Me.txtC2.MaxLength = 20
        Me.txtC2.MaxValue = New Decimal(New Integer() {1410065407, 2, 0, 0})
        Me.txtC2.MinValue = New Decimal(New Integer() {1410065407, 2, 0, -2147483648})
        Me.txtC2.MustBe = False
        Me.txtC2.Name = "txtC2"
        Me.txtC2.ObjectJpName = ""
        Me.txtC2.Size = New System.Drawing.Size(200, 19)
        Me.txtC2.TabIndex = 862
        Me.txtC2.Tag = "txtC"
        Me.txtC2.Text = "9999999999998"
        Me.txtC2.TextMode = r_framework.dll.TextBoxEx.InputMode.NumberOnly
        Me.txtC2.ValueText = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtC2.ZenkakuOnly = False
        '
        'txtB2
        '
        Me.txtB2.AllowLower = False
        Me.txtB2.AllowNumber = False
        Me.txtB2.AllowUpper = False
        Me.txtB2.DecimalPlace = 0
        Me.txtB2.FormatText = "###,###,###.##"
        Me.txtB2.FractionMode = False
        Me.txtB2.FractionType = r_framework.dll.FractionTextBox.FRACTION_DIGIT_TYPE.FRACTION_2DIGIT
        Me.txtB2.HankakuOnly = False
        Me.txtB2.HighlightText = True
        Me.txtB2.Location = New System.Drawing.Point(115, 146)
        Me.txtB2.MaxLength = 20
        Me.txtB2.MaxValue = New Decimal(New Integer() {1410065407, 2, 0, 0})
        Me.txtB2.MinValue = New Decimal(New Integer() {1410065407, 2, 0, -2147483648})
        Me.txtB2.MustBe = False
        Me.txtB2.Name = "txtB2"
        Me.txtB2.ObjectJpName = ""
        Me.txtB2.Size = New System.Drawing.Size(100, 19)
        Me.txtB2.TabIndex = 861
        Me.txtB2.Tag = "txtB"
        Me.txtB2.Text = "9999999999998"
        Me.txtB2.TextMode = r_framework.dll.TextBoxEx.InputMode.NumberOnly
        Me.txtB2.ValueText = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtB2.ZenkakuOnly = False
        '
        'txtA2
        '
        Me.txtA2.AllowLower = False
        Me.txtA2.AllowNumber = False
        Me.txtA2.AllowUpper = False
        Me.txtA2.DecimalPlace = 0
        Me.txtA2.FormatText = "###,###,###.##"
        Me.txtA2.FractionMode = False
        Me.txtA2.FractionType = r_framework.dll.FractionTextBox.FRACTION_DIGIT_TYPE.FRACTION_2DIGIT
        Me.txtA2.HankakuOnly = False
        Me.txtA2.HighlightText = True
        Me.txtA2.Location = New System.Drawing.Point(15, 146)
        Me.txtA2.MaxLength = 20
        Me.txtA2.MaxValue = New Decimal(New Integer() {1410065407, 2, 0, 0})
        Me.txtA2.MinValue = New Decimal(New Integer() {1410065407, 2, 0, -2147483648})
        Me.txtA2.MustBe = False
        Me.txtA2.Name = "txtA2"
        Me.txtA2.ObjectJpName = ""
        Me.txtA2.Size = New System.Drawing.Size(100, 19)
        Me.txtA2.TabIndex = 859
        Me.txtA2.Tag = "txtA"
        Me.txtA2.Text = "9999999999998"
        Me.txtA2.TextMode = r_framework.dll.TextBoxEx.InputMode.NumberOnly
        Me.txtA2.ValueText = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtA2.ZenkakuOnly = False
        '
        'lbl3
        '
        Me.lbl3.BackColor = System.Drawing.Color.PowderBlue
        Me.lbl3.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lbl3.Location = New System.Drawing.Point(845, 62)
        Me.lbl3.Name = "lbl3"
        Me.lbl3.Size = New System.Drawing.Size(100, 19)
        Me.lbl3.TabIndex = 829
        Me.lbl3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lbl2
        '
        Me.lbl2.BackColor = System.Drawing.Color.PowderBlue
        Me.lbl2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lbl2.Location = New System.Drawing.Point(845, 43)
        Me.lbl2.Name = "lbl2"
        Me.lbl2.Size = New System.Drawing.Size(100, 19)
        Me.lbl2.TabIndex = 828
        Me.lbl2.Text = "出荷売価金額"
        Me.lbl2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txt21
        '
        Me.txt21.AllowLower = False
        Me.txt21.AllowNumber = False
        Me.txt21.AllowUpper = False
        Me.txt21.DecimalPlace = 0
        Me.txt21.FormatText = "###,###,###.##"
        Me.txt21.FractionMode = False
        Me.txt21.FractionType = r_framework.dll.FractionTextBox.FRACTION_DIGIT_TYPE.FRACTION_2DIGIT
        Me.txt21.HankakuOnly = False
        Me.txt21.HighlightText = True
        Me.txt21.Location = New System.Drawing.Point(845, 100)
        Me.txt21.MaxLength = 20
        Me.txt21.MaxValue = New Decimal(New Integer() {1410065407, 2, 0, 0})
        Me.txt21.MinValue = New Decimal(New Integer() {1410065407, 2, 0, -2147483648})
        Me.txt21.MustBe = False
        Me.txt21.Name = "txt21"
        Me.txt21.ObjectJpName = ""
        Me.txt21.Size = New System.Drawing.Size(100, 19)
        Me.txt21.TabIndex = 826
        Me.txt21.Tag = "txt2"
        Me.txt21.Text = "20070808"
        Me.txt21.TextMode = r_framework.dll.TextBoxEx.InputMode.NumberOnly
        Me.txt21.ValueText = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txt21.ZenkakuOnly = False
        '
        'txt11
        '
        Me.txt11.AllowLower = False
        Me.txt11.AllowNumber = False
        Me.txt11.AllowUpper = False
        Me.txt11.DecimalPlace = 0
        Me.txt11.FormatText = "###,###,###.##"
        Me.txt11.FractionMode = False
        Me.txt11.FractionType = r_framework.dll.FractionTextBox.FRACTION_DIGIT_TYPE.FRACTION_2DIGIT
        Me.txt11.HankakuOnly = False
        Me.txt11.HighlightText = True
        Me.txt11.Location = New System.Drawing.Point(845, 81)
        Me.txt11.MaxLength = 20
        Me.txt11.MaxValue = New Decimal(New Integer() {1410065407, 2, 0, 0})
        Me.txt11.MinValue = New Decimal(New Integer() {1410065407, 2, 0, -2147483648})
        Me.txt11.MustBe = False
        Me.txt11.Name = "txt11"
        Me.txt11.ObjectJpName = ""
        Me.txt11.Size = New System.Drawing.Size(100, 19)
        Me.txt11.TabIndex = 825
        Me.txt11.Tag = "txt1"
        Me.txt11.Text = "20070808"
        Me.txt11.TextMode = r_framework.dll.TextBoxEx.InputMode.NumberOnly
        Me.txt11.ValueText = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txt11.ZenkakuOnly = False
        '
        'txtY1
        '
        Me.txtY1.AllowLower = False
        Me.txtY1.AllowNumber = False
        Me.txtY1.AllowUpper = False
        Me.txtY1.DecimalPlace = 0
        Me.txtY1.FormatText = "###,###,###.##"
        Me.txtY1.FractionMode = False
        Me.txtY1.FractionType = r_framework.dll.FractionTextBox.FRACTION_DIGIT_TYPE.FRACTION_2DIGIT
        Me.txtY1.HankakuOnly = False
        Me.txtY1.HighlightText = True
        Me.txtY1.Location = New System.Drawing.Point(755, 100)
        Me.txtY1.MaxLength = 20
        Me.txtY1.MaxValue = New Decimal(New Integer() {1410065407, 2, 0, 0})
        Me.txtY1.MinValue = New Decimal(New Integer() {1410065407, 2, 0, -2147483648})
        Me.txtY1.MustBe = False
        Me.txtY1.Name = "txtY1"
        Me.txtY1.ObjectJpName = ""
        Me.txtY1.Size = New System.Drawing.Size(90, 19)
        Me.txtY1.TabIndex = 823
        Me.txtY1.Tag = "txtY"
        Me.txtY1.Text = "20070808"
        Me.txtY1.TextMode = r_framework.dll.TextBoxEx.InputMode.NumberOnly
        Me.txtY1.ValueText = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtY1.ZenkakuOnly = False
        '
        'txtX1
        '
        Me.txtX1.AllowLower = False
        Me.txtX1.AllowNumber = False
        Me.txtX1.AllowUpper = False
        Me.txtX1.DecimalPlace = 0
        Me.txtX1.FormatText = "###,###,###.##"
        Me.txtX1.FractionMode = False
        Me.txtX1.FractionType = r_framework.dll.FractionTextBox.FRACTION_DIGIT_TYPE.FRACTION_2DIGIT
        Me.txtX1.HankakuOnly = False
        Me.txtX1.HighlightText = True
        Me.txtX1.Location = New System.Drawing.Point(755, 81)
        Me.txtX1.MaxLength = 20
        Me.txtX1.MaxValue = New Decimal(New Integer() {1410065407, 2, 0, 0})
        Me.txtX1.MinValue = New Decimal(New Integer() {1410065407, 2, 0, -2147483648})
        Me.txtX1.MustBe = False
        Me.txtX1.Name = "txtX1"
        Me.txtX1.ObjectJpName = ""
        Me.txtX1.Size = New System.Drawing.Size(90, 19)
        Me.txtX1.TabIndex = 822
        Me.txtX1.Tag = "txtX"
        Me.txtX1.Text = "20070808"
        Me.txtX1.TextMode = r_framework.dll.TextBoxEx.InputMode.NumberOnly
        Me.txtX1.ValueText = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtX1.ZenkakuOnly = False
        '
        'txtW1
        '
        Me.txtW1.AllowLower = False
        Me.txtW1.AllowNumber = False
        Me.txtW1.AllowUpper = False
        Me.txtW1.DecimalPlace = 0
        Me.txtW1.FormatText = "###,###,###.##"
        Me.txtW1.FractionMode = False
        Me.txtW1.FractionType = r_framework.dll.FractionTextBox.FRACTION_DIGIT_TYPE.FRACTION_2DIGIT
        Me.txtW1.HankakuOnly = False
        Me.txtW1.HighlightText = True
        Me.txtW1.Location = New System.Drawing.Point(665, 119)
        Me.txtW1.MaxLength = 20
        Me.txtW1.MaxValue = New Decimal(New Integer() {1410065407, 2, 0, 0})
        Me.txtW1.MinValue = New Decimal(New Integer() {1410065407, 2, 0, -2147483648})
        Me.txtW1.MustBe = False
        Me.txtW1.Name = "txtW1"
        Me.txtW1.ObjectJpName = ""
        Me.txtW1.Size = New System.Drawing.Size(90, 19)
        Me.txtW1.TabIndex = 821
        Me.txtW1.Tag = "txtW"
        Me.txtW1.Text = "20070808"
        Me.txtW1.TextMode = r_framework.dll.TextBoxEx.InputMode.NumberOnly
        Me.txtW1.ValueText = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtW1.ZenkakuOnly = False
        '
        'txtV1
        '
        Me.txtV1.AllowLower = False
        Me.txtV1.AllowNumber = False
        Me.txtV1.AllowUpper = False
        Me.txtV1.DecimalPlace = 0
        Me.txtV1.FormatText = "###,###,###.##"
        Me.txtV1.FractionMode = False
        Me.txtV1.FractionType = r_framework.dll.FractionTextBox.FRACTION_DIGIT_TYPE.FRACTION_2DIGIT
        Me.txtV1.HankakuOnly = False
        Me.txtV1.HighlightText = True
        Me.txtV1.Location = New System.Drawing.Point(665, 100)
        Me.txtV1.MaxLength = 20
        Me.txtV1.MaxValue = New Decimal(New Integer() {1410065407, 2, 0, 0})
        Me.txtV1.MinValue = New Decimal(New Integer() {1410065407, 2, 0, -2147483648})
        Me.txtV1.MustBe = False
        Me.txtV1.Name = "txtV1"
        Me.txtV1.ObjectJpName = ""
        Me.txtV1.Size = New System.Drawing.Size(90, 19)
        Me.txtV1.TabIndex = 820
        Me.txtV1.Tag = "txtV"
        Me.txtV1.Text = "20070808"
        Me.txtV1.TextMode = r_framework.dll.TextBoxEx.InputMode.NumberOnly
        Me.txtV1.ValueText = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtV1.ZenkakuOnly = False
        '
        'txtU1
        '
        Me.txtU1.AllowLower = False
        Me.txtU1.AllowNumber = False
        Me.txtU1.AllowUpper = False
        Me.txtU1.DecimalPlace = 0
        Me.txtU1.FormatText = "###,###,###.##"
        Me.txtU1.FractionMode = False
        Me.txtU1.FractionType = r_framework.dll.FractionTextBox.FRACTION_DIGIT_TYPE.FRACTION_2DIGIT
        Me.txtU1.HankakuOnly = False
        Me.txtU1.HighlightText = True
        Me.txtU1.Location = New System.Drawing.Point(665, 81)
        Me.txtU1.MaxLength = 20
        Me.txtU1.MaxValue = New Decimal(New Integer() {1410065407, 2, 0, 0})
        Me.txtU1.MinValue = New Decimal(New Integer() {1410065407, 2, 0, -2147483648})
        Me.txtU1.MustBe = False
        Me.txtU1.Name = "txtU1"
        Me.txtU1.ObjectJpName = ""
        Me.txtU1.Size = New System.Drawing.Size(90, 19)
        Me.txtU1.TabIndex = 819
        Me.txtU1.Tag = "txtU"
        Me.txtU1.Text = "20070808"
        Me.txtU1.TextMode = r_framework.dll.TextBoxEx.InputMode.NumberOnly
        Me.txtU1.ValueText = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtU1.ZenkakuOnly = False
        '
        'txtT1
        '
        Me.txtT1.AllowLower = False
        Me.txtT1.AllowNumber = False
        Me.txtT1.AllowUpper = False
        Me.txtT1.DecimalPlace = 0
        Me.txtT1.FormatText = "###,###,###.##"
        Me.txtT1.FractionMode = False
        Me.txtT1.FractionType = r_framework.dll.FractionTextBox.FRACTION_DIGIT_TYPE.FRACTION_2DIGIT
        Me.txtT1.HankakuOnly = False
        Me.txtT1.HighlightText = True
        Me.txtT1.Location = New System.Drawing.Point(585, 119)
        Me.txtT1.MaxLength = 20
        Me.txtT1.MaxValue = New Decimal(New Integer() {1410065407, 2, 0, 0})
        Me.txtT1.MinValue = New Decimal(New Integer() {1410065407, 2, 0, -2147483648})
        Me.txtT1.MustBe = False
        Me.txtT1.Name = "txtT1"
        Me.txtT1.ObjectJpName = ""
        Me.txtT1.Size = New System.Drawing.Size(80, 19)
        Me.txtT1.TabIndex = 818
        Me.txtT1.Tag = "txtT"
        Me.txtT1.Text = "20070808"
        Me.txtT1.TextMode = r_framework.dll.TextBoxEx.InputMode.NumberOnly
        Me.txtT1.ValueText = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtT1.ZenkakuOnly = False
        '
        'txtS1
        '
        Me.txtS1.AllowLower = False
        Me.txtS1.AllowNumber = False
        Me.txtS1.AllowUpper = False
        Me.txtS1.DecimalPlace = 0
        Me.txtS1.FormatText = "###,###,###.##"
        Me.txtS1.FractionMode = False
        Me.txtS1.FractionType = r_framework.dll.FractionTextBox.FRACTION_DIGIT_TYPE.FRACTION_2DIGIT
        Me.txtS1.HankakuOnly = False
        Me.txtS1.HighlightText = True
        Me.txtS1.Location = New System.Drawing.Point(585, 100)
        Me.txtS1.MaxLength = 20
        Me.txtS1.MaxValue = New Decimal(New Integer() {1410065407, 2, 0, 0})
        Me.txtS1.MinValue = New Decimal(New Integer() {1410065407, 2, 0, -2147483648})
        Me.txtS1.MustBe = False
        Me.txtS1.Name = "txtS1"
        Me.txtS1.ObjectJpName = ""
        Me.txtS1.Size = New System.Drawing.Size(80, 19)
        Me.txtS1.TabIndex = 817
        Me.txtS1.Tag = "txtS"
        Me.txtS1.Text = "20070808"
        Me.txtS1.TextMode = r_framework.dll.TextBoxEx.InputMode.NumberOnly
        Me.txtS1.ValueText = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtS1.ZenkakuOnly = False
        '
        'txtR1
        '
        Me.txtR1.AllowLower = False
        Me.txtR1.AllowNumber = False
        Me.txtR1.AllowUpper = False
        Me.txtR1.DecimalPlace = 0
        Me.txtR1.FormatText = "###,###,###.##"
        Me.txtR1.FractionMode = False
        Me.txtR1.FractionType = r_framework.dll.FractionTextBox.FRACTION_DIGIT_TYPE.FRACTION_2DIGIT
        Me.txtR1.HankakuOnly = False
        Me.txtR1.HighlightText = True
        Me.txtR1.Location = New System.Drawing.Point(585, 81)
        Me.txtR1.MaxLength = 20
        Me.txtR1.MaxValue = New Decimal(New Integer() {1410065407, 2, 0, 0})
        Me.txtR1.MinValue = New Decimal(New Integer() {1410065407, 2, 0, -2147483648})
        Me.txtR1.MustBe = False
        Me.txtR1.Name = "txtR1"
        Me.txtR1.ObjectJpName = ""
        Me.txtR1.Size = New System.Drawing.Size(80, 19)
        Me.txtR1.TabIndex = 816
        Me.txtR1.Tag = "txtR"
        Me.txtR1.Text = "20070808"
        Me.txtR1.TextMode = r_framework.dll.TextBoxEx.InputMode.NumberOnly
        Me.txtR1.ValueText = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtR1.ZenkakuOnly = False
        '
        'txtQ1
        '
        Me.txtQ1.AllowLower = False
        Me.txtQ1.AllowNumber = False
        Me.txtQ1.AllowUpper = False
        Me.txtQ1.DecimalPlace = 0
        Me.txtQ1.FormatText = "###,###,###.##"
        Me.txtQ1.FractionMode = False
        Me.txtQ1.FractionType = r_framework.dll.FractionTextBox.FRACTION_DIGIT_TYPE.FRACTION_2DIGIT
        Me.txtQ1.HankakuOnly = False
        Me.txtQ1.HighlightText = True
        Me.txtQ1.Location = New System.Drawing.Point(504, 119)
        Me.txtQ1.MaxLength = 20
        Me.txtQ1.MaxValue = New Decimal(New Integer() {1410065407, 2, 0, 0})
        Me.txtQ1.MinValue = New Decimal(New Integer() {1410065407, 2, 0, -2147483648})
        Me.txtQ1.MustBe = False
        Me.txtQ1.Name = "txtQ1"
        Me.txtQ1.ObjectJpName = ""
        Me.txtQ1.Size = New System.Drawing.Size(80, 19)
        Me.txtQ1.TabIndex = 815
        Me.txtQ1.Tag = "txtQ"
        Me.txtQ1.Text = "20070808"
        Me.txtQ1.TextMode = r_framework.dll.TextBoxEx.InputMode.NumberOnly
        Me.txtQ1.ValueText = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtQ1.ZenkakuOnly = False
        '
        'txtP1
        '
        Me.txtP1.AllowLower = False
        Me.txtP1.AllowNumber = False
        Me.txtP1.AllowUpper = False
        Me.txtP1.DecimalPlace = 0
        Me.txtP1.FormatText = "###,###,###.##"
        Me.txtP1.FractionMode = False
        Me.txtP1.FractionType = r_framework.dll.FractionTextBox.FRACTION_DIGIT_TYPE.FRACTION_2DIGIT
        Me.txtP1.HankakuOnly = False
        Me.txtP1.HighlightText = True
        Me.txtP1.Location = New System.Drawing.Point(505, 100)
        Me.txtP1.MaxLength = 20
        Me.txtP1.MaxValue = New Decimal(New Integer() {1410065407, 2, 0, 0})
        Me.txtP1.MinValue = New Decimal(New Integer() {1410065407, 2, 0, -2147483648})
        Me.txtP1.MustBe = False
        Me.txtP1.Name = "txtP1"
        Me.txtP1.ObjectJpName = ""
        Me.txtP1.Size = New System.Drawing.Size(80, 19)
        Me.txtP1.TabIndex = 814
        Me.txtP1.Tag = "txtP"
        Me.txtP1.Text = "20070808"
        Me.txtP1.TextMode = r_framework.dll.TextBoxEx.InputMode.NumberOnly
        Me.txtP1.ValueText = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtP1.ZenkakuOnly = False
        '
        'txtO1
        '
        Me.txtO1.AllowLower = False
        Me.txtO1.AllowNumber = False
        Me.txtO1.AllowUpper = False
        Me.txtO1.DecimalPlace = 0
        Me.txtO1.FormatText = "###,###,###.##"
        Me.txtO1.FractionMode = False
        Me.txtO1.FractionType = r_framework.dll.FractionTextBox.FRACTION_DIGIT_TYPE.FRACTION_2DIGIT
        Me.txtO1.HankakuOnly = False
        Me.txtO1.HighlightText = True
        Me.txtO1.Location = New System.Drawing.Point(505, 81)
        Me.txtO1.MaxLength = 20
        Me.txtO1.MaxValue = New Decimal(New Integer() {1410065407, 2, 0, 0})
        Me.txtO1.MinValue = New Decimal(New Integer() {1410065407, 2, 0, -2147483648})
        Me.txtO1.MustBe = False
        Me.txtO1.Name = "txtO1"
        Me.txtO1.ObjectJpName = ""
        Me.txtO1.Size = New System.Drawing.Size(80, 19)
        Me.txtO1.TabIndex = 813
        Me.txtO1.Tag = "txtO"
        Me.txtO1.Text = "20070808"
        Me.txtO1.TextMode = r_framework.dll.TextBoxEx.InputMode.NumberOnly
        Me.txtO1.ValueText = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtO1.ZenkakuOnly = False
        '
        'txtN1
        '
        Me.txtN1.AllowLower = False
        Me.txtN1.AllowNumber = False
        Me.txtN1.AllowUpper = False
        Me.txtN1.DecimalPlace = 0
        Me.txtN1.FormatText = "###,###,###.##"
        Me.txtN1.FractionMode = False
        Me.txtN1.FractionType = r_framework.dll.FractionTextBox.FRACTION_DIGIT_TYPE.FRACTION_2DIGIT
        Me.txtN1.HankakuOnly = False
        Me.txtN1.HighlightText = True
        Me.txtN1.Location = New System.Drawing.Point(425, 119)
        Me.txtN1.MaxLength = 20
        Me.txtN1.MaxValue = New Decimal(New Integer() {1410065407, 2, 0, 0})
        Me.txtN1.MinValue = New Decimal(New Integer() {1410065407, 2, 0, -2147483648})
        Me.txtN1.MustBe = False
        Me.txtN1.Name = "txtN1"
        Me.txtN1.ObjectJpName = ""
        Me.txtN1.Size = New System.Drawing.Size(80, 19)
        Me.txtN1.TabIndex = 812
        Me.txtN1.Tag = "txtN"
        Me.txtN1.Text = "20070808"
        Me.txtN1.TextMode = r_framework.dll.TextBoxEx.InputMode.NumberOnly
        Me.txtN1.ValueText = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtN1.ZenkakuOnly = False
        '
        'txtM1
        '
        Me.txtM1.AllowLower = False
        Me.txtM1.AllowNumber = False
        Me.txtM1.AllowUpper = False
        Me.txtM1.DecimalPlace = 0
        Me.txtM1.FormatText = "###,###,###.##"
        Me.txtM1.FractionMode = False
        Me.txtM1.FractionType = r_framework.dll.FractionTextBox.FRACTION_DIGIT_TYPE.FRACTION_2DIGIT
        Me.txtM1.HankakuOnly = False
        Me.txtM1.HighlightText = True
        Me.txtM1.Location = New System.Drawing.Point(425, 100)
        Me.txtM1.MaxLength = 20
        Me.txtM1.MaxValue = New Decimal(New Integer() {1410065407, 2, 0, 0})
        Me.txtM1.MinValue = New Decimal(New Integer() {1410065407, 2, 0, -2147483648})
        Me.txtM1.MustBe = False
        Me.txtM1.Name = "txtM1"
        Me.txtM1.ObjectJpName = ""
        Me.txtM1.Size = New System.Drawing.Size(80, 19)
        Me.txtM1.TabIndex = 811
        Me.txtM1.Tag = "txtM"
        Me.txtM1.Text = "20070808"
        Me.txtM1.TextMode = r_framework.dll.TextBoxEx.InputMode.NumberOnly
        Me.txtM1.ValueText = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtM1.ZenkakuOnly = False
        '
        'txtL1
        '
        Me.txtL1.AllowLower = False
        Me.txtL1.AllowNumber = False
        Me.txtL1.AllowUpper = False
        Me.txtL1.DecimalPlace = 0
        Me.txtL1.FormatText = "###,###,###.##"
        Me.txtL1.FractionMode = False
        Me.txtL1.FractionType = r_framework.dll.FractionTextBox.FRACTION_DIGIT_TYPE.FRACTION_2DIGIT
        Me.txtL1.HankakuOnly = False
        Me.txtL1.HighlightText = True
        Me.txtL1.Location = New System.Drawing.Point(425, 81)
        Me.txtL1.MaxLength = 20
        Me.txtL1.MaxValue = New Decimal(New Integer() {1410065407, 2, 0, 0})
        Me.txtL1.MinValue = New Decimal(New Integer() {1410065407, 2, 0, -2147483648})
        Me.txtL1.MustBe = False
        Me.txtL1.Name = "txtL1"
        Me.txtL1.ObjectJpName = ""
        Me.txtL1.Size = New System.Drawing.Size(80, 19)
        Me.txtL1.TabIndex = 810
        Me.txtL1.Tag = "txtL"
        Me.txtL1.Text = "20070808"
        Me.txtL1.TextMode = r_framework.dll.TextBoxEx.InputMode.NumberOnly
        Me.txtL1.ValueText = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtL1.ZenkakuOnly = False
        '
        'txtK1
        '
        Me.txtK1.AllowLower = False
        Me.txtK1.AllowNumber = False
        Me.txtK1.AllowUpper = False
        Me.txtK1.DecimalPlace = 0
        Me.txtK1.FormatText = "###,###,###.##"
        Me.txtK1.FractionMode = False
        Me.txtK1.FractionType = r_framework.dll.FractionTextBox.FRACTION_DIGIT_TYPE.FRACTION_2DIGIT
        Me.txtK1.HankakuOnly = False
        Me.txtK1.HighlightText = True
        Me.txtK1.Location = New System.Drawing.Point(285, 119)
        Me.txtK1.MaxLength = 20
        Me.txtK1.MaxValue = New Decimal(New Integer() {1410065407, 2, 0, 0})
        Me.txtK1.MinValue = New Decimal(New Integer() {1410065407, 2, 0, -2147483648})
        Me.txtK1.MustBe = False
        Me.txtK1.Name = "txtK1"
        Me.txtK1.ObjectJpName = ""
        Me.txtK1.Size = New System.Drawing.Size(140, 19)
        Me.txtK1.TabIndex = 809
        Me.txtK1.Tag = "txtK"
        Me.txtK1.Text = "20070808"
        Me.txtK1.TextMode = r_framework.dll.TextBoxEx.InputMode.NumberOnly
        Me.txtK1.ValueText = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtK1.ZenkakuOnly = False
        '
        'txtJ1
        '
        Me.txtJ1.AllowLower = False
        Me.txtJ1.AllowNumber = False
        Me.txtJ1.AllowUpper = False
        Me.txtJ1.DecimalPlace = 0
        Me.txtJ1.FormatText = "###,###,###.##"
        Me.txtJ1.FractionMode = False
        Me.txtJ1.FractionType = r_framework.dll.FractionTextBox.FRACTION_DIGIT_TYPE.FRACTION_2DIGIT
        Me.txtJ1.HankakuOnly = False
        Me.txtJ1.HighlightText = True
        Me.txtJ1.Location = New System.Drawing.Point(285, 100)
        Me.txtJ1.MaxLength = 20
        Me.txtJ1.MaxValue = New Decimal(New Integer() {1410065407, 2, 0, 0})
        Me.txtJ1.MinValue = New Decimal(New Integer() {1410065407, 2, 0, -2147483648})
        Me.txtJ1.MustBe = False
        Me.txtJ1.Name = "txtJ1"
        Me.txtJ1.ObjectJpName = ""
        Me.txtJ1.Size = New System.Drawing.Size(140, 19)
        Me.txtJ1.TabIndex = 808
        Me.txtJ1.Tag = "txtJ"
        Me.txtJ1.Text = "20070808"
        Me.txtJ1.TextMode = r_framework.dll.TextBoxEx.InputMode.NumberOnly
        Me.txtJ1.ValueText = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtJ1.ZenkakuOnly = False
        '
        'txtI1
        '
        Me.txtI1.AllowLower = False
        Me.txtI1.AllowNumber = False
        Me.txtI1.AllowUpper = False
        Me.txtI1.DecimalPlace = 0
        Me.txtI1.FormatText = "###,###,###.##"
        Me.txtI1.FractionMode = False
        Me.txtI1.FractionType = r_framework.dll.FractionTextBox.FRACTION_DIGIT_TYPE.FRACTION_2DIGIT
        Me.txtI1.HankakuOnly = False
        Me.txtI1.HighlightText = True
        Me.txtI1.Location = New System.Drawing.Point(285, 81)
        Me.txtI1.MaxLength = 20
        Me.txtI1.MaxValue = New Decimal(New Integer() {1410065407, 2, 0, 0})
        Me.txtI1.MinValue = New Decimal(New Integer() {1410065407, 2, 0, -2147483648})
        Me.txtI1.MustBe = False
        Me.txtI1.Name = "txtI1"
        Me.txtI1.ObjectJpName = ""
        Me.txtI1.Size = New System.Drawing.Size(140, 19)
        Me.txtI1.TabIndex = 807
        Me.txtI1.Tag = "txtI"
        Me.txtI1.Text = "20070808"
        Me.txtI1.TextMode = r_framework.dll.TextBoxEx.InputMode.NumberOnly
        Me.txtI1.ValueText = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtI1.ZenkakuOnly = False
        '
        'txtH1
        '
        Me.txtH1.AllowLower = False
        Me.txtH1.AllowNumber = False
        Me.txtH1.AllowUpper = False
        Me.txtH1.DecimalPlace = 0
        Me.txtH1.FormatText = "###,###,###.##"
        Me.txtH1.FractionMode = False
        Me.txtH1.FractionType = r_framework.dll.FractionTextBox.FRACTION_DIGIT_TYPE.FRACTION_2DIGIT
        Me.txtH1.HankakuOnly = False
        Me.txtH1.HighlightText = True
        Me.txtH1.Location = New System.Drawing.Point(215, 119)
        Me.txtH1.MaxLength = 20
        Me.txtH1.MaxValue = New Decimal(New Integer() {1410065407, 2, 0, 0})
        Me.txtH1.MinValue = New Decimal(New Integer() {1410065407, 2, 0, -2147483648})
        Me.txtH1.MustBe = False
        Me.txtH1.Name = "txtH1"
        Me.txtH1.ObjectJpName = ""
        Me.txtH1.Size = New System.Drawing.Size(70, 19)
        Me.txtH1.TabIndex = 806
        Me.txtH1.Tag = "txtH"
        Me.txtH1.Text = "20070808"
        Me.txtH1.TextMode = r_framework.dll.TextBoxEx.InputMode.NumberOnly
        Me.txtH1.ValueText = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtH1.ZenkakuOnly = False
        '
        'txtG1
        '
        Me.txtG1.AllowLower = False
        Me.txtG1.AllowNumber = False
        Me.txtG1.AllowUpper = False
        Me.txtG1.DecimalPlace = 0
        Me.txtG1.FormatText = "###,###,###.##"
        Me.txtG1.FractionMode = False
        Me.txtG1.FractionType = r_framework.dll.FractionTextBox.FRACTION_DIGIT_TYPE.FRACTION_2DIGIT
        Me.txtG1.HankakuOnly = False
        Me.txtG1.HighlightText = True
        Me.txtG1.Location = New System.Drawing.Point(215, 100)
        Me.txtG1.MaxLength = 20
        Me.txtG1.MaxValue = New Decimal(New Integer() {1410065407, 2, 0, 0})
        Me.txtG1.MinValue = New Decimal(New Integer() {1410065407, 2, 0, -2147483648})
        Me.txtG1.MustBe = False
        Me.txtG1.Name = "txtG1"
        Me.txtG1.ObjectJpName = ""
        Me.txtG1.Size = New System.Drawing.Size(70, 19)
        Me.txtG1.TabIndex = 805
        Me.txtG1.Tag = "txtG"
        Me.txtG1.Text = "20070808"
        Me.txtG1.TextMode = r_framework.dll.TextBoxEx.InputMode.NumberOnly
        Me.txtG1.ValueText = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtG1.ZenkakuOnly = False
        '
        'txtF1
        '
        Me.txtF1.AllowLower = False
        Me.txtF1.AllowNumber = False
        Me.txtF1.AllowUpper = False
        Me.txtF1.DecimalPlace = 0
        Me.txtF1.FormatText = "###,###,###.##"
        Me.txtF1.FractionMode = False
        Me.txtF1.FractionType = r_framework.dll.FractionTextBox.FRACTION_DIGIT_TYPE.FRACTION_2DIGIT
        Me.txtF1.HankakuOnly = False
        Me.txtF1.HighlightText = True
        Me.txtF1.Location = New System.Drawing.Point(215, 81)
        Me.txtF1.MaxLength = 20
        Me.txtF1.MaxValue = New Decimal(New Integer() {1410065407, 2, 0, 0})
        Me.txtF1.MinValue = New Decimal(New Integer() {1410065407, 2, 0, -2147483648})
        Me.txtF1.MustBe = False
        Me.txtF1.Name = "txtF1"
        Me.txtF1.ObjectJpName = ""
        Me.txtF1.Size = New System.Drawing.Size(70, 19)
        Me.txtF1.TabIndex = 804
        Me.txtF1.Tag = "txtF"
        Me.txtF1.Text = "20070808"
        Me.txtF1.TextMode = r_framework.dll.TextBoxEx.InputMode.NumberOnly
        Me.txtF1.ValueText = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtF1.ZenkakuOnly = False
        '
        'txtE1
        '
        Me.txtE1.AllowLower = False
        Me.txtE1.AllowNumber = False
        Me.txtE1.AllowUpper = False
        Me.txtE1.DecimalPlace = 0
        Me.txtE1.FormatText = "###,###,###.##"
        Me.txtE1.FractionMode = False
        Me.txtE1.FractionType = r_framework.dll.FractionTextBox.FRACTION_DIGIT_TYPE.FRACTION_2DIGIT
        Me.txtE1.HankakuOnly = False
        Me.txtE1.HighlightText = True
        Me.txtE1.Location = New System.Drawing.Point(115, 119)
        Me.txtE1.MaxLength = 20
        Me.txtE1.MaxValue = New Decimal(New Integer() {1410065407, 2, 0, 0})
        Me.txtE1.MinValue = New Decimal(New Integer() {1410065407, 2, 0, -2147483648})
        Me.txtE1.MustBe = False
        Me.txtE1.Name = "txtE1"
        Me.txtE1.ObjectJpName = ""
        Me.txtE1.Size = New System.Drawing.Size(100, 19)
        Me.txtE1.TabIndex = 803
        Me.txtE1.Tag = "txtE"
        Me.txtE1.Text = "9999999999998"
        Me.txtE1.TextMode = r_framework.dll.TextBoxEx.InputMode.NumberOnly
        Me.txtE1.ValueText = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtE1.ZenkakuOnly = False
        '
        'txtD1
        '
        Me.txtD1.AllowLower = False
        Me.txtD1.AllowNumber = False
        Me.txtD1.AllowUpper = False
        Me.txtD1.DecimalPlace = 0
        Me.txtD1.FormatText = "###,###,###.##"
        Me.txtD1.FractionMode = False
        Me.txtD1.FractionType = r_framework.dll.FractionTextBox.FRACTION_DIGIT_TYPE.FRACTION_2DIGIT
        Me.txtD1.HankakuOnly = False
        Me.txtD1.HighlightText = True
        Me.txtD1.Location = New System.Drawing.Point(15, 119)
        Me.txtD1.MaxLength = 20
        Me.txtD1.MaxValue = New Decimal(New Integer() {1410065407, 2, 0, 0})
        Me.txtD1.MinValue = New Decimal(New Integer() {1410065407, 2, 0, -2147483648})
        Me.txtD1.MustBe = False
        Me.txtD1.Name = "txtD1"
        Me.txtD1.ObjectJpName = ""
        Me.txtD1.Size = New System.Drawing.Size(100, 19)
        Me.txtD1.TabIndex = 802
        Me.txtD1.Tag = "txtD"
        Me.txtD1.Text = "9999999999998"
        Me.txtD1.TextMode = r_framework.dll.TextBoxEx.InputMode.NumberOnly
        Me.txtD1.ValueText = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtD1.ZenkakuOnly = False
        '
        'txtC1
        '
        Me.txtC1.AllowLower = False
        Me.txtC1.AllowNumber = False
        Me.txtC1.AllowUpper = False
        Me.txtC1.DecimalPlace = 0
        Me.txtC1.FormatText = "###,###,###.##"
        Me.txtC1.FractionMode = False
        Me.txtC1.FractionType = r_framework.dll.FractionTextBox.FRACTION_DIGIT_TYPE.FRACTION_2DIGIT
        Me.txtC1.HankakuOnly = False
        Me.txtC1.HighlightText = True
        Me.txtC1.Location = New System.Drawing.Point(15, 100)
        Me.txtC1.MaxLength = 20
        Me.txtC1.MaxValue = New Decimal(New Integer() {1410065407, 2, 0, 0})
        Me.txtC1.MinValue = New Decimal(New Integer() {1410065407, 2, 0, -2147483648})
        Me.txtC1.MustBe = False
        Me.txtC1.Name = "txtC1"
        Me.txtC1.ObjectJpName = ""
        Me.txtC1.Size = New System.Drawing.Size(200, 19)
        Me.txtC1.TabIndex = 801
        Me.txtC1.Tag = "txtC"
        Me.txtC1.Text = "9999999999998"
        Me.txtC1.TextMode = r_framework.dll.TextBoxEx.InputMode.NumberOnly
        Me.txtC1.ValueText = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtC1.ZenkakuOnly = False
        '
        'txtB1
        '
        Me.txtB1.AllowLower = False
        Me.txtB1.AllowNumber = False
        Me.txtB1.AllowUpper = False
        Me.txtB1.DecimalPlace = 0
        Me.txtB1.FormatText = "###,###,###.##"
        Me.txtB1.FractionMode = False
        Me.txtB1.FractionType = r_framework.dll.FractionTextBox.FRACTION_DIGIT_TYPE.FRACTION_2DIGIT
        Me.txtB1.HankakuOnly = False
        Me.txtB1.HighlightText = True
        Me.txtB1.Location = New System.Drawing.Point(115, 81)
        Me.txtB1.MaxLength = 20
        Me.txtB1.MaxValue = New Decimal(New Integer() {1410065407, 2, 0, 0})
        Me.txtB1.MinValue = New Decimal(New Integer() {1410065407, 2, 0, -2147483648})
        Me.txtB1.MustBe = False
        Me.txtB1.Name = "txtB1"
        Me.txtB1.ObjectJpName = ""
        Me.txtB1.Size = New System.Drawing.Size(100, 19)
        Me.txtB1.TabIndex = 800
        Me.txtB1.Tag = "txtB"
        Me.txtB1.Text = "9999999999998"
        Me.txtB1.TextMode = r_framework.dll.TextBoxEx.InputMode.NumberOnly
        Me.txtB1.ValueText = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtB1.ZenkakuOnly = False
        '
        'lblZ
        '
        Me.lblZ.BackColor = System.Drawing.Color.PowderBlue
        Me.lblZ.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblZ.Location = New System.Drawing.Point(755, 62)
        Me.lblZ.Name = "lblZ"
        Me.lblZ.Size = New System.Drawing.Size(90, 19)
        Me.lblZ.TabIndex = 799
        Me.lblZ.Text = "欠品区分"
        Me.lblZ.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblW
        '
        Me.lblW.BackColor = System.Drawing.Color.PowderBlue
        Me.lblW.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblW.Location = New System.Drawing.Point(665, 62)
        Me.lblW.Name = "lblW"
        Me.lblW.Size = New System.Drawing.Size(90, 19)
        Me.lblW.TabIndex = 798
        Me.lblW.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblT
        '
        Me.lblT.BackColor = System.Drawing.Color.PowderBlue
        Me.lblT.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblT.Location = New System.Drawing.Point(585, 62)
        Me.lblT.Name = "lblT"
        Me.lblT.Size = New System.Drawing.Size(80, 19)
        Me.lblT.TabIndex = 797
        Me.lblT.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblQ
        '
        Me.lblQ.BackColor = System.Drawing.Color.PowderBlue
        Me.lblQ.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblQ.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!)
        Me.lblQ.Location = New System.Drawing.Point(505, 62)
        Me.lblQ.Name = "lblQ"
        Me.lblQ.Size = New System.Drawing.Size(80, 19)
        Me.lblQ.TabIndex = 796
        Me.lblQ.Text = "発注単位"
        Me.lblQ.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblN
        '
        Me.lblN.BackColor = System.Drawing.Color.PowderBlue
        Me.lblN.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblN.Font = New System.Drawing.Font("MS UI Gothic", 9.0!)
        Me.lblN.Location = New System.Drawing.Point(425, 62)
        Me.lblN.Name = "lblN"
        Me.lblN.Size = New System.Drawing.Size(80, 19)
        Me.lblN.TabIndex = 795
        Me.lblN.Text = "明細番号"
        Me.lblN.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblY
        '
        Me.lblY.BackColor = System.Drawing.Color.PowderBlue
        Me.lblY.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblY.Location = New System.Drawing.Point(755, 43)
        Me.lblY.Name = "lblY"
        Me.lblY.Size = New System.Drawing.Size(90, 19)
        Me.lblY.TabIndex = 794
        Me.lblY.Text = "出荷数"
        Me.lblY.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
    End Sub

End Class
