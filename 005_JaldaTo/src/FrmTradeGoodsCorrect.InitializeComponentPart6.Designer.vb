Partial Public Class FrmTradeGoodsCorrect
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart6()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmTradeGoodsCorrect))
        Me.cboQ4.Name = "cboQ4"
        Me.cboQ4.ObjectJpName = ""
        Me.cboQ4.PressSearchMode = 0
        Me.cboQ4.Size = New System.Drawing.Size(80, 20)
        Me.cboQ4.SplitChr = Global.Microsoft.VisualBasic.ChrW(58)
        Me.cboQ4.SplitMode = 0
        Me.cboQ4.TabIndex = 1022
        Me.cboQ4.Text = "0"
        Me.cboQ4.TextMode = 0
        Me.cboQ4.ValueText = New Decimal(New Integer() {0, 0, 0, 0})
        Me.cboQ4.Visible = False
        Me.cboQ4.ZenkakuOnly = False
        '
        'cboP4
        '
        Me.cboP4.AllowLower = False
        Me.cboP4.AllowNumber = False
        Me.cboP4.AllowUpper = False
        Me.cboP4.DecimalPlace = 0
        Me.cboP4.FormatText = "###,###,###.##"
        Me.cboP4.Fraction_Mode = False
        Me.cboP4.FractionType = 1
        Me.cboP4.HankakuOnly = False
        Me.cboP4.HighlightText = True
        Me.cboP4.Location = New System.Drawing.Point(505, 295)
        Me.cboP4.MaxLength = 20
        Me.cboP4.MaxValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.cboP4.MinValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.cboP4.MustBe = False
        Me.cboP4.Name = "cboP4"
        Me.cboP4.ObjectJpName = ""
        Me.cboP4.PressSearchMode = 0
        Me.cboP4.Size = New System.Drawing.Size(80, 20)
        Me.cboP4.SplitChr = Global.Microsoft.VisualBasic.ChrW(58)
        Me.cboP4.SplitMode = 0
        Me.cboP4.TabIndex = 1021
        Me.cboP4.Text = "0"
        Me.cboP4.TextMode = 0
        Me.cboP4.ValueText = New Decimal(New Integer() {0, 0, 0, 0})
        Me.cboP4.Visible = False
        Me.cboP4.ZenkakuOnly = False
        '
        'cboO4
        '
        Me.cboO4.AllowLower = False
        Me.cboO4.AllowNumber = False
        Me.cboO4.AllowUpper = False
        Me.cboO4.DecimalPlace = 0
        Me.cboO4.FormatText = "###,###,###.##"
        Me.cboO4.Fraction_Mode = False
        Me.cboO4.FractionType = 1
        Me.cboO4.HankakuOnly = False
        Me.cboO4.HighlightText = True
        Me.cboO4.Location = New System.Drawing.Point(505, 276)
        Me.cboO4.MaxLength = 20
        Me.cboO4.MaxValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.cboO4.MinValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.cboO4.MustBe = False
        Me.cboO4.Name = "cboO4"
        Me.cboO4.ObjectJpName = ""
        Me.cboO4.PressSearchMode = 0
        Me.cboO4.Size = New System.Drawing.Size(80, 20)
        Me.cboO4.SplitChr = Global.Microsoft.VisualBasic.ChrW(58)
        Me.cboO4.SplitMode = 0
        Me.cboO4.TabIndex = 1020
        Me.cboO4.Text = "0"
        Me.cboO4.TextMode = 0
        Me.cboO4.ValueText = New Decimal(New Integer() {0, 0, 0, 0})
        Me.cboO4.Visible = False
        Me.cboO4.ZenkakuOnly = False
        '
        'cboN4
        '
        Me.cboN4.AllowLower = False
        Me.cboN4.AllowNumber = False
        Me.cboN4.AllowUpper = False
        Me.cboN4.DecimalPlace = 0
        Me.cboN4.FormatText = "###,###,###.##"
        Me.cboN4.Fraction_Mode = False
        Me.cboN4.FractionType = 1
        Me.cboN4.HankakuOnly = False
        Me.cboN4.HighlightText = True
        Me.cboN4.Location = New System.Drawing.Point(425, 314)
        Me.cboN4.MaxLength = 20
        Me.cboN4.MaxValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.cboN4.MinValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.cboN4.MustBe = False
        Me.cboN4.Name = "cboN4"
        Me.cboN4.ObjectJpName = ""
        Me.cboN4.PressSearchMode = 0
        Me.cboN4.Size = New System.Drawing.Size(80, 20)
        Me.cboN4.SplitChr = Global.Microsoft.VisualBasic.ChrW(58)
        Me.cboN4.SplitMode = 0
        Me.cboN4.TabIndex = 1019
        Me.cboN4.Text = "0"
        Me.cboN4.TextMode = 0
        Me.cboN4.ValueText = New Decimal(New Integer() {0, 0, 0, 0})
        Me.cboN4.Visible = False
        Me.cboN4.ZenkakuOnly = False
        '
        'cboM4
        '
        Me.cboM4.AllowLower = False
        Me.cboM4.AllowNumber = False
        Me.cboM4.AllowUpper = False
        Me.cboM4.DecimalPlace = 0
        Me.cboM4.FormatText = "###,###,###.##"
        Me.cboM4.Fraction_Mode = False
        Me.cboM4.FractionType = 1
        Me.cboM4.HankakuOnly = False
        Me.cboM4.HighlightText = True
        Me.cboM4.Location = New System.Drawing.Point(425, 295)
        Me.cboM4.MaxLength = 20
        Me.cboM4.MaxValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.cboM4.MinValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.cboM4.MustBe = False
        Me.cboM4.Name = "cboM4"
        Me.cboM4.ObjectJpName = ""
        Me.cboM4.PressSearchMode = 0
        Me.cboM4.Size = New System.Drawing.Size(80, 20)
        Me.cboM4.SplitChr = Global.Microsoft.VisualBasic.ChrW(58)
        Me.cboM4.SplitMode = 0
        Me.cboM4.TabIndex = 1018
        Me.cboM4.Text = "0"
        Me.cboM4.TextMode = 0
        Me.cboM4.ValueText = New Decimal(New Integer() {0, 0, 0, 0})
        Me.cboM4.Visible = False
        Me.cboM4.ZenkakuOnly = False
        '
        'cboL4
        '
        Me.cboL4.AllowLower = False
        Me.cboL4.AllowNumber = False
        Me.cboL4.AllowUpper = False
        Me.cboL4.DecimalPlace = 0
        Me.cboL4.FormatText = "###,###,###.##"
        Me.cboL4.Fraction_Mode = False
        Me.cboL4.FractionType = 1
        Me.cboL4.HankakuOnly = False
        Me.cboL4.HighlightText = True
        Me.cboL4.Location = New System.Drawing.Point(425, 276)
        Me.cboL4.MaxLength = 20
        Me.cboL4.MaxValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.cboL4.MinValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.cboL4.MustBe = False
        Me.cboL4.Name = "cboL4"
        Me.cboL4.ObjectJpName = ""
        Me.cboL4.PressSearchMode = 0
        Me.cboL4.Size = New System.Drawing.Size(80, 20)
        Me.cboL4.SplitChr = Global.Microsoft.VisualBasic.ChrW(58)
        Me.cboL4.SplitMode = 0
        Me.cboL4.TabIndex = 1017
        Me.cboL4.Text = "0"
        Me.cboL4.TextMode = 0
        Me.cboL4.ValueText = New Decimal(New Integer() {0, 0, 0, 0})
        Me.cboL4.Visible = False
        Me.cboL4.ZenkakuOnly = False
        '
        'cboK4
        '
        Me.cboK4.AllowLower = False
        Me.cboK4.AllowNumber = False
        Me.cboK4.AllowUpper = False
        Me.cboK4.DecimalPlace = 0
        Me.cboK4.FormatText = "###,###,###.##"
        Me.cboK4.Fraction_Mode = False
        Me.cboK4.FractionType = 1
        Me.cboK4.HankakuOnly = False
        Me.cboK4.HighlightText = True
        Me.cboK4.Location = New System.Drawing.Point(285, 314)
        Me.cboK4.MaxLength = 20
        Me.cboK4.MaxValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.cboK4.MinValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.cboK4.MustBe = False
        Me.cboK4.Name = "cboK4"
        Me.cboK4.ObjectJpName = ""
        Me.cboK4.PressSearchMode = 0
        Me.cboK4.Size = New System.Drawing.Size(140, 20)
        Me.cboK4.SplitChr = Global.Microsoft.VisualBasic.ChrW(58)
        Me.cboK4.SplitMode = 0
        Me.cboK4.TabIndex = 1016
        Me.cboK4.Text = "0"
        Me.cboK4.TextMode = 0
        Me.cboK4.ValueText = New Decimal(New Integer() {0, 0, 0, 0})
        Me.cboK4.Visible = False
        Me.cboK4.ZenkakuOnly = False
        '
        'cboJ4
        '
        Me.cboJ4.AllowLower = False
        Me.cboJ4.AllowNumber = False
        Me.cboJ4.AllowUpper = False
        Me.cboJ4.DecimalPlace = 0
        Me.cboJ4.FormatText = "###,###,###.##"
        Me.cboJ4.Fraction_Mode = False
        Me.cboJ4.FractionType = 1
        Me.cboJ4.HankakuOnly = False
        Me.cboJ4.HighlightText = True
        Me.cboJ4.Location = New System.Drawing.Point(285, 295)
        Me.cboJ4.MaxLength = 20
        Me.cboJ4.MaxValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.cboJ4.MinValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.cboJ4.MustBe = False
        Me.cboJ4.Name = "cboJ4"
        Me.cboJ4.ObjectJpName = ""
        Me.cboJ4.PressSearchMode = 0
        Me.cboJ4.Size = New System.Drawing.Size(140, 20)
        Me.cboJ4.SplitChr = Global.Microsoft.VisualBasic.ChrW(58)
        Me.cboJ4.SplitMode = 0
        Me.cboJ4.TabIndex = 1015
        Me.cboJ4.Text = "0"
        Me.cboJ4.TextMode = 0
        Me.cboJ4.ValueText = New Decimal(New Integer() {0, 0, 0, 0})
        Me.cboJ4.Visible = False
        Me.cboJ4.ZenkakuOnly = False
        '
        'cboI4
        '
        Me.cboI4.AllowLower = False
        Me.cboI4.AllowNumber = False
        Me.cboI4.AllowUpper = False
        Me.cboI4.DecimalPlace = 0
        Me.cboI4.FormatText = "###,###,###.##"
        Me.cboI4.Fraction_Mode = False
        Me.cboI4.FractionType = 1
        Me.cboI4.HankakuOnly = False
        Me.cboI4.HighlightText = True
        Me.cboI4.Location = New System.Drawing.Point(285, 276)
        Me.cboI4.MaxLength = 20
        Me.cboI4.MaxValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.cboI4.MinValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.cboI4.MustBe = False
        Me.cboI4.Name = "cboI4"
        Me.cboI4.ObjectJpName = ""
        Me.cboI4.PressSearchMode = 0
        Me.cboI4.Size = New System.Drawing.Size(140, 20)
        Me.cboI4.SplitChr = Global.Microsoft.VisualBasic.ChrW(58)
        Me.cboI4.SplitMode = 0
        Me.cboI4.TabIndex = 1014
        Me.cboI4.Text = "0"
        Me.cboI4.TextMode = 0
        Me.cboI4.ValueText = New Decimal(New Integer() {0, 0, 0, 0})
        Me.cboI4.Visible = False
        Me.cboI4.ZenkakuOnly = False
        '
        'cboH4
        '
        Me.cboH4.AllowLower = False
        Me.cboH4.AllowNumber = False
        Me.cboH4.AllowUpper = False
        Me.cboH4.DecimalPlace = 0
        Me.cboH4.FormatText = "###,###,###.##"
        Me.cboH4.Fraction_Mode = False
        Me.cboH4.FractionType = 1
        Me.cboH4.HankakuOnly = False
        Me.cboH4.HighlightText = True
        Me.cboH4.Location = New System.Drawing.Point(215, 314)
        Me.cboH4.MaxLength = 20
        Me.cboH4.MaxValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.cboH4.MinValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.cboH4.MustBe = False
        Me.cboH4.Name = "cboH4"
        Me.cboH4.ObjectJpName = ""
        Me.cboH4.PressSearchMode = 0
        Me.cboH4.Size = New System.Drawing.Size(70, 20)
        Me.cboH4.SplitChr = Global.Microsoft.VisualBasic.ChrW(58)
        Me.cboH4.SplitMode = 0
        Me.cboH4.TabIndex = 1013
        Me.cboH4.Text = "0"
        Me.cboH4.TextMode = 0
        Me.cboH4.ValueText = New Decimal(New Integer() {0, 0, 0, 0})
        Me.cboH4.Visible = False
        Me.cboH4.ZenkakuOnly = False
        '
        'cboG4
        '
        Me.cboG4.AllowLower = False
        Me.cboG4.AllowNumber = False
        Me.cboG4.AllowUpper = False
        Me.cboG4.DecimalPlace = 0
        Me.cboG4.FormatText = "###,###,###.##"
        Me.cboG4.Fraction_Mode = False
        Me.cboG4.FractionType = 1
        Me.cboG4.HankakuOnly = False
        Me.cboG4.HighlightText = True
        Me.cboG4.Location = New System.Drawing.Point(215, 295)
        Me.cboG4.MaxLength = 20
        Me.cboG4.MaxValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.cboG4.MinValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.cboG4.MustBe = False
        Me.cboG4.Name = "cboG4"
        Me.cboG4.ObjectJpName = ""
        Me.cboG4.PressSearchMode = 0
        Me.cboG4.Size = New System.Drawing.Size(70, 20)
        Me.cboG4.SplitChr = Global.Microsoft.VisualBasic.ChrW(58)
        Me.cboG4.SplitMode = 0
        Me.cboG4.TabIndex = 1012
        Me.cboG4.Text = "0"
        Me.cboG4.TextMode = 0
        Me.cboG4.ValueText = New Decimal(New Integer() {0, 0, 0, 0})
        Me.cboG4.Visible = False
        Me.cboG4.ZenkakuOnly = False
        '
        'cboF4
        '
        Me.cboF4.AllowLower = False
        Me.cboF4.AllowNumber = False
        Me.cboF4.AllowUpper = False
        Me.cboF4.DecimalPlace = 0
        Me.cboF4.FormatText = "###,###,###.##"
        Me.cboF4.Fraction_Mode = False
        Me.cboF4.FractionType = 1
        Me.cboF4.HankakuOnly = False
        Me.cboF4.HighlightText = True
        Me.cboF4.Location = New System.Drawing.Point(215, 276)
        Me.cboF4.MaxLength = 20
        Me.cboF4.MaxValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.cboF4.MinValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.cboF4.MustBe = False
        Me.cboF4.Name = "cboF4"
        Me.cboF4.ObjectJpName = ""
        Me.cboF4.PressSearchMode = 0
        Me.cboF4.Size = New System.Drawing.Size(70, 20)
        Me.cboF4.SplitChr = Global.Microsoft.VisualBasic.ChrW(58)
        Me.cboF4.SplitMode = 0
        Me.cboF4.TabIndex = 1011
        Me.cboF4.Text = "0"
        Me.cboF4.TextMode = 0
        Me.cboF4.ValueText = New Decimal(New Integer() {0, 0, 0, 0})
        Me.cboF4.Visible = False
        Me.cboF4.ZenkakuOnly = False
        '
        'cboE4
        '
        Me.cboE4.AllowLower = False
        Me.cboE4.AllowNumber = False
        Me.cboE4.AllowUpper = False
        Me.cboE4.DecimalPlace = 0
        Me.cboE4.FormatText = "###,###,###.##"
        Me.cboE4.Fraction_Mode = False
        Me.cboE4.FractionType = 1
        Me.cboE4.HankakuOnly = False
        Me.cboE4.HighlightText = True
        Me.cboE4.Location = New System.Drawing.Point(115, 314)
        Me.cboE4.MaxLength = 20
        Me.cboE4.MaxValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.cboE4.MinValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.cboE4.MustBe = False
        Me.cboE4.Name = "cboE4"
        Me.cboE4.ObjectJpName = ""
        Me.cboE4.PressSearchMode = 0
        Me.cboE4.Size = New System.Drawing.Size(100, 20)
        Me.cboE4.SplitChr = Global.Microsoft.VisualBasic.ChrW(58)
        Me.cboE4.SplitMode = 0
        Me.cboE4.TabIndex = 1010
        Me.cboE4.Text = "0"
        Me.cboE4.TextMode = 0
        Me.cboE4.ValueText = New Decimal(New Integer() {0, 0, 0, 0})
        Me.cboE4.Visible = False
        Me.cboE4.ZenkakuOnly = False
        '
        'cboD4
        '
        Me.cboD4.AllowLower = False
        Me.cboD4.AllowNumber = False
        Me.cboD4.AllowUpper = False
        Me.cboD4.DecimalPlace = 0
        Me.cboD4.FormatText = "###,###,###.##"
        Me.cboD4.Fraction_Mode = False
        Me.cboD4.FractionType = 1
        Me.cboD4.HankakuOnly = False
        Me.cboD4.HighlightText = True
        Me.cboD4.Location = New System.Drawing.Point(15, 314)
        Me.cboD4.MaxLength = 20
        Me.cboD4.MaxValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.cboD4.MinValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.cboD4.MustBe = False
        Me.cboD4.Name = "cboD4"
        Me.cboD4.ObjectJpName = ""
        Me.cboD4.PressSearchMode = 0
        Me.cboD4.Size = New System.Drawing.Size(100, 20)
        Me.cboD4.SplitChr = Global.Microsoft.VisualBasic.ChrW(58)
        Me.cboD4.SplitMode = 0
        Me.cboD4.TabIndex = 1009
        Me.cboD4.Text = "0"
        Me.cboD4.TextMode = 0
        Me.cboD4.ValueText = New Decimal(New Integer() {0, 0, 0, 0})
        Me.cboD4.Visible = False
        Me.cboD4.ZenkakuOnly = False
        '
        'cboC4
        '
        Me.cboC4.AllowLower = False
        Me.cboC4.AllowNumber = False
        Me.cboC4.AllowUpper = False
        Me.cboC4.DecimalPlace = 0
        Me.cboC4.FormatText = "###,###,###.##"
        Me.cboC4.Fraction_Mode = False
        Me.cboC4.FractionType = 1
        Me.cboC4.HankakuOnly = False
        Me.cboC4.HighlightText = True
        Me.cboC4.Location = New System.Drawing.Point(15, 295)
        Me.cboC4.MaxLength = 20
        Me.cboC4.MaxValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.cboC4.MinValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.cboC4.MustBe = False
        Me.cboC4.Name = "cboC4"
        Me.cboC4.ObjectJpName = ""
        Me.cboC4.PressSearchMode = 0
        Me.cboC4.Size = New System.Drawing.Size(200, 20)
        Me.cboC4.SplitChr = Global.Microsoft.VisualBasic.ChrW(58)
        Me.cboC4.SplitMode = 0
        Me.cboC4.TabIndex = 1008
        Me.cboC4.Text = "0"
        Me.cboC4.TextMode = 0
        Me.cboC4.ValueText = New Decimal(New Integer() {0, 0, 0, 0})
        Me.cboC4.Visible = False
        Me.cboC4.ZenkakuOnly = False
        '
        'cboB4
        '
        Me.cboB4.AllowLower = False
        Me.cboB4.AllowNumber = False
        Me.cboB4.AllowUpper = False
        Me.cboB4.DecimalPlace = 0
        Me.cboB4.FormatText = "###,###,###.##"
        Me.cboB4.Fraction_Mode = False
        Me.cboB4.FractionType = 1
        Me.cboB4.HankakuOnly = False
        Me.cboB4.HighlightText = True
        Me.cboB4.Location = New System.Drawing.Point(115, 276)
        Me.cboB4.MaxLength = 20
        Me.cboB4.MaxValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.cboB4.MinValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.cboB4.MustBe = False
        Me.cboB4.Name = "cboB4"
        Me.cboB4.ObjectJpName = ""
        Me.cboB4.PressSearchMode = 0
        Me.cboB4.Size = New System.Drawing.Size(100, 20)
        Me.cboB4.SplitChr = Global.Microsoft.VisualBasic.ChrW(58)
        Me.cboB4.SplitMode = 0
        Me.cboB4.TabIndex = 1007
        Me.cboB4.Text = "0"
        Me.cboB4.TextMode = 0
        Me.cboB4.ValueText = New Decimal(New Integer() {0, 0, 0, 0})
        Me.cboB4.Visible = False
        Me.cboB4.ZenkakuOnly = False
        '
        'cboA4
        '
        Me.cboA4.AllowLower = False
        Me.cboA4.AllowNumber = False
        Me.cboA4.AllowUpper = False
        Me.cboA4.DecimalPlace = 0
        Me.cboA4.FormatText = "###,###,###.##"
        Me.cboA4.Fraction_Mode = False
        Me.cboA4.FractionType = 1
        Me.cboA4.HankakuOnly = False
        Me.cboA4.HighlightText = True
        Me.cboA4.Location = New System.Drawing.Point(15, 276)
        Me.cboA4.MaxLength = 20
        Me.cboA4.MaxValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.cboA4.MinValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.cboA4.MustBe = False
        Me.cboA4.Name = "cboA4"
        Me.cboA4.ObjectJpName = ""
        Me.cboA4.PressSearchMode = 0
        Me.cboA4.Size = New System.Drawing.Size(100, 20)
        Me.cboA4.SplitChr = Global.Microsoft.VisualBasic.ChrW(58)
        Me.cboA4.SplitMode = 0
        Me.cboA4.TabIndex = 978
        Me.cboA4.Text = "0"
        Me.cboA4.TextMode = 0
        Me.cboA4.ValueText = New Decimal(New Integer() {0, 0, 0, 0})
        Me.cboA4.Visible = False
        Me.cboA4.ZenkakuOnly = False
        '
        'lblA
        '
        Me.lblA.BackColor = System.Drawing.Color.PowderBlue
        Me.lblA.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblA.Font = New System.Drawing.Font("MS UI Gothic", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblA.Location = New System.Drawing.Point(15, 24)
        Me.lblA.Name = "lblA"
        Me.lblA.Size = New System.Drawing.Size(100, 19)
        Me.lblA.TabIndex = 773
        Me.lblA.Text = "商品ｺｰﾄﾞ(発注者)"
        Me.lblA.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txtZ4
        '
        Me.txtZ4.AllowLower = False
        Me.txtZ4.AllowNumber = False
        Me.txtZ4.AllowUpper = False
        Me.txtZ4.DecimalPlace = 0
        Me.txtZ4.FormatText = "###,###,###.##"
        Me.txtZ4.FractionMode = False
        Me.txtZ4.FractionType = 1
        Me.txtZ4.HankakuOnly = False
        Me.txtZ4.HighlightText = True
        Me.txtZ4.Location = New System.Drawing.Point(755, 314)
        Me.txtZ4.MaxLength = 20
        Me.txtZ4.MaxValue = New Decimal(New Integer() {1410065407, 2, 0, 0})
        Me.txtZ4.MinValue = New Decimal(New Integer() {1410065407, 2, 0, -2147483648})
        Me.txtZ4.MustBe = False
        Me.txtZ4.Name = "txtZ4"
        Me.txtZ4.ObjectJpName = ""
        Me.txtZ4.Size = New System.Drawing.Size(90, 19)
        Me.txtZ4.TabIndex = 1003
        Me.txtZ4.Tag = "txtZ"
        Me.txtZ4.Text = "20070808"
        Me.txtZ4.TextMode = 0
        Me.txtZ4.ValueText = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtZ4.ZenkakuOnly = False
        '
        'txtZ3
        '
        Me.txtZ3.AllowLower = False
        Me.txtZ3.AllowNumber = False
        Me.txtZ3.AllowUpper = False
        Me.txtZ3.DecimalPlace = 0
        Me.txtZ3.FormatText = "###,###,###.##"
        Me.txtZ3.FractionMode = False
        Me.txtZ3.FractionType = 1
        Me.txtZ3.HankakuOnly = False
        Me.txtZ3.HighlightText = True
        Me.txtZ3.Location = New System.Drawing.Point(755, 249)
        Me.txtZ3.MaxLength = 20
        Me.txtZ3.MaxValue = New Decimal(New Integer() {1410065407, 2, 0, 0})
        Me.txtZ3.MinValue = New Decimal(New Integer() {1410065407, 2, 0, -2147483648})
        Me.txtZ3.MustBe = False
        Me.txtZ3.Name = "txtZ3"
        Me.txtZ3.ObjectJpName = ""
        Me.txtZ3.Size = New System.Drawing.Size(90, 19)
        Me.txtZ3.TabIndex = 944
        Me.txtZ3.Tag = "txtZ"
        Me.txtZ3.Text = "20070808"
        Me.txtZ3.TextMode = 0
        Me.txtZ3.ValueText = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtZ3.ZenkakuOnly = False
        '
        'txtZ2
        '
        Me.txtZ2.AllowLower = False
        Me.txtZ2.AllowNumber = False
        Me.txtZ2.AllowUpper = False
        Me.txtZ2.DecimalPlace = 0
        Me.txtZ2.FormatText = "###,###,###.##"
        Me.txtZ2.FractionMode = False
        Me.txtZ2.FractionType = 1
        Me.txtZ2.HankakuOnly = False
        Me.txtZ2.HighlightText = True
        Me.txtZ2.Location = New System.Drawing.Point(755, 184)
        Me.txtZ2.MaxLength = 20
        Me.txtZ2.MaxValue = New Decimal(New Integer() {1410065407, 2, 0, 0})
        Me.txtZ2.MinValue = New Decimal(New Integer() {1410065407, 2, 0, -2147483648})
        Me.txtZ2.MustBe = False
        Me.txtZ2.Name = "txtZ2"
        Me.txtZ2.ObjectJpName = ""
        Me.txtZ2.Size = New System.Drawing.Size(90, 19)
        Me.txtZ2.TabIndex = 885
        Me.txtZ2.Tag = "txtZ"
        Me.txtZ2.Text = "20070808"
        Me.txtZ2.TextMode = 0
        Me.txtZ2.ValueText = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtZ2.ZenkakuOnly = False
        '
        'txtZ1
        '
        Me.txtZ1.AllowLower = False
        Me.txtZ1.AllowNumber = False
        Me.txtZ1.AllowUpper = False
        Me.txtZ1.DecimalPlace = 0
        Me.txtZ1.FormatText = "###,###,###.##"
        Me.txtZ1.FractionMode = False
        Me.txtZ1.FractionType = 1
        Me.txtZ1.HankakuOnly = False
        Me.txtZ1.HighlightText = True
        Me.txtZ1.Location = New System.Drawing.Point(755, 119)
        Me.txtZ1.MaxLength = 20
        Me.txtZ1.MaxValue = New Decimal(New Integer() {1410065407, 2, 0, 0})
        Me.txtZ1.MinValue = New Decimal(New Integer() {1410065407, 2, 0, -2147483648})
        Me.txtZ1.MustBe = False
        Me.txtZ1.Name = "txtZ1"
        Me.txtZ1.ObjectJpName = ""
        Me.txtZ1.Size = New System.Drawing.Size(90, 19)
        Me.txtZ1.TabIndex = 824
        Me.txtZ1.Tag = "txtZ"
        Me.txtZ1.Text = "20070808"
        Me.txtZ1.TextMode = 0
        Me.txtZ1.ValueText = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtZ1.ZenkakuOnly = False
        '
        'cboZ1
        '
        Me.cboZ1.AllowLower = False
        Me.cboZ1.AllowNumber = False
        Me.cboZ1.AllowUpper = False
        Me.cboZ1.DecimalPlace = 0
        Me.cboZ1.FormatText = "###,###,###.##"
        Me.cboZ1.Fraction_Mode = False
        Me.cboZ1.FractionType = 1
        Me.cboZ1.HankakuOnly = False
        Me.cboZ1.HighlightText = True
        Me.cboZ1.Location = New System.Drawing.Point(755, 119)
        Me.cboZ1.MaxLength = 20
        Me.cboZ1.MaxValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.cboZ1.MinValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.cboZ1.MustBe = False
        Me.cboZ1.Name = "cboZ1"
        Me.cboZ1.ObjectJpName = ""
        Me.cboZ1.PressSearchMode = 0
        Me.cboZ1.Size = New System.Drawing.Size(90, 20)
        Me.cboZ1.SplitChr = Global.Microsoft.VisualBasic.ChrW(58)
        Me.cboZ1.SplitMode = 0
        Me.cboZ1.TabIndex = 854
        Me.cboZ1.Tag = "cboZ"
        Me.cboZ1.Text = "0"
        Me.cboZ1.TextMode = 0
        Me.cboZ1.ValueText = New Decimal(New Integer() {0, 0, 0, 0})
        Me.cboZ1.Visible = False
        Me.cboZ1.ZenkakuOnly = False
        '
        'cboZ2
        '
        Me.cboZ2.AllowLower = False
        Me.cboZ2.AllowNumber = False
        Me.cboZ2.AllowUpper = False
        Me.cboZ2.DecimalPlace = 0
        Me.cboZ2.FormatText = "###,###,###.##"
        Me.cboZ2.Fraction_Mode = False
        Me.cboZ2.FractionType = 1
        Me.cboZ2.HankakuOnly = False
        Me.cboZ2.HighlightText = True
        Me.cboZ2.Location = New System.Drawing.Point(755, 184)
        Me.cboZ2.MaxLength = 20
        Me.cboZ2.MaxValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.cboZ2.MinValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.cboZ2.MustBe = False
        Me.cboZ2.Name = "cboZ2"
        Me.cboZ2.ObjectJpName = ""
        Me.cboZ2.PressSearchMode = 0
        Me.cboZ2.Size = New System.Drawing.Size(90, 20)
        Me.cboZ2.SplitChr = Global.Microsoft.VisualBasic.ChrW(58)
        Me.cboZ2.SplitMode = 0
        Me.cboZ2.TabIndex = 913
        Me.cboZ2.Tag = "cboZ"
        Me.cboZ2.Text = "0"
        Me.cboZ2.TextMode = 0
        Me.cboZ2.ValueText = New Decimal(New Integer() {0, 0, 0, 0})
        Me.cboZ2.Visible = False
        Me.cboZ2.ZenkakuOnly = False
        '
        'cboZ3
        '
        Me.cboZ3.AllowLower = False
        Me.cboZ3.AllowNumber = False
        Me.cboZ3.AllowUpper = False
        Me.cboZ3.DecimalPlace = 0
        Me.cboZ3.FormatText = "###,###,###.##"
        Me.cboZ3.Fraction_Mode = False
        Me.cboZ3.FractionType = 1
        Me.cboZ3.HankakuOnly = False
        Me.cboZ3.HighlightText = True
        Me.cboZ3.Location = New System.Drawing.Point(755, 249)
        Me.cboZ3.MaxLength = 20
        Me.cboZ3.MaxValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.cboZ3.MinValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.cboZ3.MustBe = False
        Me.cboZ3.Name = "cboZ3"
        Me.cboZ3.ObjectJpName = ""
        Me.cboZ3.PressSearchMode = 0
        Me.cboZ3.Size = New System.Drawing.Size(90, 20)
        Me.cboZ3.SplitChr = Global.Microsoft.VisualBasic.ChrW(58)
        Me.cboZ3.SplitMode = 0
        Me.cboZ3.TabIndex = 972
        Me.cboZ3.Tag = "cboZ"
        Me.cboZ3.Text = "0"
        Me.cboZ3.TextMode = 0
        Me.cboZ3.ValueText = New Decimal(New Integer() {0, 0, 0, 0})
        Me.cboZ3.Visible = False
        Me.cboZ3.ZenkakuOnly = False
        '
        'cboZ4
        '
        Me.cboZ4.AllowLower = False
        Me.cboZ4.AllowNumber = False
        Me.cboZ4.AllowUpper = False
        Me.cboZ4.DecimalPlace = 0
        Me.cboZ4.FormatText = "###,###,###.##"
        Me.cboZ4.Fraction_Mode = False
        Me.cboZ4.FractionType = 1
        Me.cboZ4.HankakuOnly = False
        Me.cboZ4.HighlightText = True
        Me.cboZ4.Location = New System.Drawing.Point(755, 314)
        Me.cboZ4.MaxLength = 20
        Me.cboZ4.MaxValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.cboZ4.MinValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.cboZ4.MustBe = False
        Me.cboZ4.Name = "cboZ4"
        Me.cboZ4.ObjectJpName = ""
        Me.cboZ4.PressSearchMode = 0
        Me.cboZ4.Size = New System.Drawing.Size(90, 20)
        Me.cboZ4.SplitChr = Global.Microsoft.VisualBasic.ChrW(58)
        Me.cboZ4.SplitMode = 0
        Me.cboZ4.TabIndex = 1031
        Me.cboZ4.Tag = "cboZ"
        Me.cboZ4.Text = "0"
        Me.cboZ4.TextMode = 0
        Me.cboZ4.ValueText = New Decimal(New Integer() {0, 0, 0, 0})
        Me.cboZ4.Visible = False
        Me.cboZ4.ZenkakuOnly = False
        '
        'txt34
        '
        Me.txt34.AllowLower = False
        Me.txt34.AllowNumber = False
        Me.txt34.AllowUpper = False
        Me.txt34.DecimalPlace = 0
        Me.txt34.FormatText = "###,###,###.##"
        Me.txt34.FractionMode = False
        Me.txt34.FractionType = 1
        Me.txt34.HankakuOnly = False
        Me.txt34.HighlightText = True
        Me.txt34.Location = New System.Drawing.Point(845, 314)
        Me.txt34.MaxLength = 20
        Me.txt34.MaxValue = New Decimal(New Integer() {1410065407, 2, 0, 0})
        Me.txt34.MinValue = New Decimal(New Integer() {1410065407, 2, 0, -2147483648})
        Me.txt34.MustBe = False
        Me.txt34.Name = "txt34"
        Me.txt34.ObjectJpName = ""
        Me.txt34.Size = New System.Drawing.Size(100, 19)
        Me.txt34.TabIndex = 1006
        Me.txt34.Tag = "txt3"
        Me.txt34.Text = "20070808"
        Me.txt34.TextMode = 0
        Me.txt34.ValueText = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txt34.ZenkakuOnly = False
        '
        'txt33
        '
        Me.txt33.AllowLower = False
        Me.txt33.AllowNumber = False
        Me.txt33.AllowUpper = False
        Me.txt33.DecimalPlace = 0
        Me.txt33.FormatText = "###,###,###.##"
        Me.txt33.FractionMode = False
        Me.txt33.FractionType = 1
        Me.txt33.HankakuOnly = False
        Me.txt33.HighlightText = True
        Me.txt33.Location = New System.Drawing.Point(845, 249)
        Me.txt33.MaxLength = 20
        Me.txt33.MaxValue = New Decimal(New Integer() {1410065407, 2, 0, 0})
        Me.txt33.MinValue = New Decimal(New Integer() {1410065407, 2, 0, -2147483648})
        Me.txt33.MustBe = False
        Me.txt33.Name = "txt33"
        Me.txt33.ObjectJpName = ""
        Me.txt33.Size = New System.Drawing.Size(100, 19)
        Me.txt33.TabIndex = 947
        Me.txt33.Tag = "txt3"
        Me.txt33.Text = "20070808"
        Me.txt33.TextMode = 0
        Me.txt33.ValueText = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txt33.ZenkakuOnly = False
        '
        'txt32
        '
        Me.txt32.AllowLower = False
        Me.txt32.AllowNumber = False
        Me.txt32.AllowUpper = False
        Me.txt32.DecimalPlace = 0
        Me.txt32.FormatText = "###,###,###.##"
        Me.txt32.FractionMode = False
        Me.txt32.FractionType = 1
        Me.txt32.HankakuOnly = False
        Me.txt32.HighlightText = True
        Me.txt32.Location = New System.Drawing.Point(845, 184)
        Me.txt32.MaxLength = 20
        Me.txt32.MaxValue = New Decimal(New Integer() {1410065407, 2, 0, 0})
        Me.txt32.MinValue = New Decimal(New Integer() {1410065407, 2, 0, -2147483648})
        Me.txt32.MustBe = False
        Me.txt32.Name = "txt32"
        Me.txt32.ObjectJpName = ""
        Me.txt32.Size = New System.Drawing.Size(100, 19)
        Me.txt32.TabIndex = 888
        Me.txt32.Tag = "txt3"
        Me.txt32.Text = "20070808"
        Me.txt32.TextMode = 0
        Me.txt32.ValueText = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txt32.ZenkakuOnly = False
        '
        'txt31
        '
        Me.txt31.AllowLower = False
        Me.txt31.AllowNumber = False
        Me.txt31.AllowUpper = False
        Me.txt31.DecimalPlace = 0
        Me.txt31.FormatText = "###,###,###.##"
        Me.txt31.FractionMode = False
        Me.txt31.FractionType = 1
        Me.txt31.HankakuOnly = False
        Me.txt31.HighlightText = True
        Me.txt31.Location = New System.Drawing.Point(845, 119)
        Me.txt31.MaxLength = 20
        Me.txt31.MaxValue = New Decimal(New Integer() {1410065407, 2, 0, 0})
        Me.txt31.MinValue = New Decimal(New Integer() {1410065407, 2, 0, -2147483648})
        Me.txt31.MustBe = False
        Me.txt31.Name = "txt31"
        Me.txt31.ObjectJpName = ""
        Me.txt31.Size = New System.Drawing.Size(100, 19)
        Me.txt31.TabIndex = 827
        Me.txt31.Tag = "txt3"
        Me.txt31.Text = "20070808"
        Me.txt31.TextMode = 0
        Me.txt31.ValueText = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txt31.ZenkakuOnly = False
        '
        'cbo31
        '
        Me.cbo31.AllowLower = False
        Me.cbo31.AllowNumber = False
        Me.cbo31.AllowUpper = False
        Me.cbo31.DecimalPlace = 0
        Me.cbo31.FormatText = "###,###,###.##"
        Me.cbo31.Fraction_Mode = False
        Me.cbo31.FractionType = 1
        Me.cbo31.HankakuOnly = False
        Me.cbo31.HighlightText = True
        Me.cbo31.Location = New System.Drawing.Point(845, 119)
        Me.cbo31.MaxLength = 20
        Me.cbo31.MaxValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.cbo31.MinValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.cbo31.MustBe = False
        Me.cbo31.Name = "cbo31"
        Me.cbo31.ObjectJpName = ""
        Me.cbo31.PressSearchMode = 0
        Me.cbo31.Size = New System.Drawing.Size(100, 20)
        Me.cbo31.SplitChr = Global.Microsoft.VisualBasic.ChrW(58)
        Me.cbo31.SplitMode = 0
        Me.cbo31.TabIndex = 857
        Me.cbo31.Tag = "cbo3"
        Me.cbo31.Text = "0"
        Me.cbo31.TextMode = 0
        Me.cbo31.ValueText = New Decimal(New Integer() {0, 0, 0, 0})
        Me.cbo31.Visible = False
        Me.cbo31.ZenkakuOnly = False
        '
        'cbo32
        '
        Me.cbo32.AllowLower = False
        Me.cbo32.AllowNumber = False
        Me.cbo32.AllowUpper = False
        Me.cbo32.DecimalPlace = 0
        Me.cbo32.FormatText = "###,###,###.##"
        Me.cbo32.Fraction_Mode = False
        Me.cbo32.FractionType = 1
        Me.cbo32.HankakuOnly = False
        Me.cbo32.HighlightText = True
        Me.cbo32.Location = New System.Drawing.Point(845, 184)
        Me.cbo32.MaxLength = 20
        Me.cbo32.MaxValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.cbo32.MinValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.cbo32.MustBe = False
        Me.cbo32.Name = "cbo32"
        Me.cbo32.ObjectJpName = ""
        Me.cbo32.PressSearchMode = 0
        Me.cbo32.Size = New System.Drawing.Size(100, 20)
        Me.cbo32.SplitChr = Global.Microsoft.VisualBasic.ChrW(58)
        Me.cbo32.SplitMode = 0
        Me.cbo32.TabIndex = 916
        Me.cbo32.Tag = "cbo3"
        Me.cbo32.Text = "0"
        Me.cbo32.TextMode = 0
        Me.cbo32.ValueText = New Decimal(New Integer() {0, 0, 0, 0})
        Me.cbo32.Visible = False
        Me.cbo32.ZenkakuOnly = False
        '
        'cbo33
        '
        Me.cbo33.AllowLower = False
        Me.cbo33.AllowNumber = False
        Me.cbo33.AllowUpper = False
        Me.cbo33.DecimalPlace = 0
        Me.cbo33.FormatText = "###,###,###.##"
        Me.cbo33.Fraction_Mode = False
        Me.cbo33.FractionType = 1
        Me.cbo33.HankakuOnly = False
        Me.cbo33.HighlightText = True
        Me.cbo33.Location = New System.Drawing.Point(845, 249)
        Me.cbo33.MaxLength = 20
        Me.cbo33.MaxValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.cbo33.MinValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.cbo33.MustBe = False
        Me.cbo33.Name = "cbo33"
        Me.cbo33.ObjectJpName = ""
        Me.cbo33.PressSearchMode = 0
        Me.cbo33.Size = New System.Drawing.Size(100, 20)
        Me.cbo33.SplitChr = Global.Microsoft.VisualBasic.ChrW(58)
        Me.cbo33.SplitMode = 0
        Me.cbo33.TabIndex = 975
        Me.cbo33.Tag = "cbo3"
        Me.cbo33.Text = "0"
        Me.cbo33.TextMode = 0
        Me.cbo33.ValueText = New Decimal(New Integer() {0, 0, 0, 0})
        Me.cbo33.Visible = False
        Me.cbo33.ZenkakuOnly = False
        '
        'cbo34
        '
        Me.cbo34.AllowLower = False
        Me.cbo34.AllowNumber = False
        Me.cbo34.AllowUpper = False
        Me.cbo34.DecimalPlace = 0
        Me.cbo34.FormatText = "###,###,###.##"
        Me.cbo34.Fraction_Mode = False
        Me.cbo34.FractionType = 1
        Me.cbo34.HankakuOnly = False
        Me.cbo34.HighlightText = True
        Me.cbo34.Location = New System.Drawing.Point(845, 314)
        Me.cbo34.MaxLength = 20
        Me.cbo34.MaxValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.cbo34.MinValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.cbo34.MustBe = False
        Me.cbo34.Name = "cbo34"
        Me.cbo34.ObjectJpName = ""
        Me.cbo34.PressSearchMode = 0
        Me.cbo34.Size = New System.Drawing.Size(100, 20)
        Me.cbo34.SplitChr = Global.Microsoft.VisualBasic.ChrW(58)
        Me.cbo34.SplitMode = 0
        Me.cbo34.TabIndex = 1034
        Me.cbo34.Tag = "cbo3"
        Me.cbo34.Text = "0"
        Me.cbo34.TextMode = 0
        Me.cbo34.ValueText = New Decimal(New Integer() {0, 0, 0, 0})
        Me.cbo34.Visible = False
        Me.cbo34.ZenkakuOnly = False
        '
        'Pfix4
        '
        Me.Pfix4.BackColor = System.Drawing.Color.Crimson
        Me.Pfix4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Pfix4.Location = New System.Drawing.Point(11, 275)
        Me.Pfix4.Name = "Pfix4"
        Me.Pfix4.Size = New System.Drawing.Size(933, 62)
        Me.Pfix4.TabIndex = 976
        Me.Pfix4.TabStop = False
        Me.Pfix4.Visible = False
        '
        'Pfix3
        '
        Me.Pfix3.BackColor = System.Drawing.Color.Crimson
        Me.Pfix3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Pfix3.Location = New System.Drawing.Point(11, 210)
        Me.Pfix3.Name = "Pfix3"
        Me.Pfix3.Size = New System.Drawing.Size(933, 62)
        Me.Pfix3.TabIndex = 917
        Me.Pfix3.TabStop = False
        Me.Pfix3.Visible = False
        '
        'Pfix2
        '
        Me.Pfix2.BackColor = System.Drawing.Color.Crimson
        Me.Pfix2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Pfix2.Location = New System.Drawing.Point(11, 145)
        Me.Pfix2.Name = "Pfix2"
        Me.Pfix2.Size = New System.Drawing.Size(933, 62)
        Me.Pfix2.TabIndex = 858
        Me.Pfix2.TabStop = False
        Me.Pfix2.Visible = False
        '
        'Pfix1
        '
        Me.Pfix1.BackColor = System.Drawing.Color.Crimson
        Me.Pfix1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Pfix1.Location = New System.Drawing.Point(11, 80)
        Me.Pfix1.Name = "Pfix1"
        Me.Pfix1.Size = New System.Drawing.Size(933, 62)
        Me.Pfix1.TabIndex = 421
        Me.Pfix1.TabStop = False
        Me.Pfix1.Visible = False
        '
        'txtKey4
        '
        Me.txtKey4.AllowLower = False
        Me.txtKey4.AllowNumber = False
        Me.txtKey4.AllowUpper = False
        Me.txtKey4.DecimalPlace = 0
        Me.txtKey4.FormatText = "###,###,###.##"
        Me.txtKey4.FractionMode = False
        Me.txtKey4.FractionType = 1
        Me.txtKey4.HankakuOnly = False
        Me.txtKey4.HighlightText = True
        Me.txtKey4.Location = New System.Drawing.Point(40, 280)
        Me.txtKey4.MaxLength = 20
        Me.txtKey4.MaxValue = New Decimal(New Integer() {1410065407, 2, 0, 0})
        Me.txtKey4.MinValue = New Decimal(New Integer() {1410065407, 2, 0, -2147483648})
        Me.txtKey4.MustBe = False
        Me.txtKey4.Name = "txtKey4"
        Me.txtKey4.ObjectJpName = ""
        Me.txtKey4.Size = New System.Drawing.Size(16, 19)
        Me.txtKey4.TabIndex = 1038
        Me.txtKey4.Tag = "txtKey"
        Me.txtKey4.Text = "9999999999998"
        Me.txtKey4.TextMode = 0
        Me.txtKey4.ValueText = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtKey4.ZenkakuOnly = False
        '
        'txtKey3
        '
        Me.txtKey3.AllowLower = False
        Me.txtKey3.AllowNumber = False
        Me.txtKey3.AllowUpper = False
        Me.txtKey3.DecimalPlace = 0
        Me.txtKey3.FormatText = "###,###,###.##"
        Me.txtKey3.FractionMode = False
        Me.txtKey3.FractionType = 1
        Me.txtKey3.HankakuOnly = False
        Me.txtKey3.HighlightText = True
        Me.txtKey3.Location = New System.Drawing.Point(40, 216)
        Me.txtKey3.MaxLength = 20
        Me.txtKey3.MaxValue = New Decimal(New Integer() {1410065407, 2, 0, 0})
        Me.txtKey3.MinValue = New Decimal(New Integer() {1410065407, 2, 0, -2147483648})
        Me.txtKey3.MustBe = False
        Me.txtKey3.Name = "txtKey3"
        Me.txtKey3.ObjectJpName = ""
        Me.txtKey3.Size = New System.Drawing.Size(16, 19)
        Me.txtKey3.TabIndex = 1037
        Me.txtKey3.Tag = "txtKey"
        Me.txtKey3.Text = "9999999999998"
        Me.txtKey3.TextMode = 0
        Me.txtKey3.ValueText = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtKey3.ZenkakuOnly = False
        '
        'txtKey2
        '
        Me.txtKey2.AllowLower = False
        Me.txtKey2.AllowNumber = False
        Me.txtKey2.AllowUpper = False
        Me.txtKey2.DecimalPlace = 0
        Me.txtKey2.FormatText = "###,###,###.##"
        Me.txtKey2.FractionMode = False
        Me.txtKey2.FractionType = 1
        Me.txtKey2.HankakuOnly = False
        Me.txtKey2.HighlightText = True
        Me.txtKey2.Location = New System.Drawing.Point(40, 152)
        Me.txtKey2.MaxLength = 20
        Me.txtKey2.MaxValue = New Decimal(New Integer() {1410065407, 2, 0, 0})
        Me.txtKey2.MinValue = New Decimal(New Integer() {1410065407, 2, 0, -2147483648})
        Me.txtKey2.MustBe = False
        Me.txtKey2.Name = "txtKey2"
        Me.txtKey2.ObjectJpName = ""
        Me.txtKey2.Size = New System.Drawing.Size(16, 19)
        Me.txtKey2.TabIndex = 1036
        Me.txtKey2.Tag = "txtKey"
        Me.txtKey2.Text = "9999999999998"
        Me.txtKey2.TextMode = 0
        Me.txtKey2.ValueText = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtKey2.ZenkakuOnly = False
        '
        'txtKey1
        '
        Me.txtKey1.AllowLower = False
        Me.txtKey1.AllowNumber = False
        Me.txtKey1.AllowUpper = False
        Me.txtKey1.DecimalPlace = 0
        Me.txtKey1.FormatText = "###,###,###.##"
        Me.txtKey1.FractionMode = False
        Me.txtKey1.FractionType = 1
        Me.txtKey1.HankakuOnly = False
        Me.txtKey1.HighlightText = True
        Me.txtKey1.Location = New System.Drawing.Point(40, 88)
        Me.txtKey1.MaxLength = 20
        Me.txtKey1.MaxValue = New Decimal(New Integer() {1410065407, 2, 0, 0})
        Me.txtKey1.MinValue = New Decimal(New Integer() {1410065407, 2, 0, -2147483648})
        Me.txtKey1.MustBe = False
        Me.txtKey1.Name = "txtKey1"
        Me.txtKey1.ObjectJpName = ""
        Me.txtKey1.Size = New System.Drawing.Size(16, 19)
        Me.txtKey1.TabIndex = 1035
        Me.txtKey1.Tag = "txtKey"
        Me.txtKey1.Text = "9999999999998"
        Me.txtKey1.TextMode = 0
        Me.txtKey1.ValueText = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtKey1.ZenkakuOnly = False
        '
        'toolbtnClose
        '
        Me.toolbtnClose.Appearance = System.Windows.Forms.ToolBarAppearance.Flat
        Me.toolbtnClose.Buttons.AddRange(New System.Windows.Forms.ToolBarButton() {Me.tbbExit})
        Me.toolbtnClose.ButtonSize = New System.Drawing.Size(32, 32)
        Me.toolbtnClose.Divider = False
        Me.toolbtnClose.Dock = System.Windows.Forms.DockStyle.None
        Me.toolbtnClose.DropDownArrows = True
        Me.toolbtnClose.ImageList = Me.ctlImageList
        Me.toolbtnClose.Location = New System.Drawing.Point(944, 1)
        Me.toolbtnClose.Name = "toolbtnClose"
        Me.toolbtnClose.ShowToolTips = True
        Me.toolbtnClose.Size = New System.Drawing.Size(50, 55)
        Me.toolbtnClose.TabIndex = 12
        '
        'tbbExit
        '
        Me.tbbExit.ImageIndex = 0
        Me.tbbExit.Name = "tbbExit"
        Me.tbbExit.Text = "閉じる"
        Me.tbbExit.ToolTipText = "画面を終了します"
        '
        'oemImageList
        '
        Me.oemImageList.ImageStream = CType(resources.GetObject("oemImageList.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.oemImageList.TransparentColor = System.Drawing.Color.Transparent
        Me.oemImageList.Images.SetKeyName(0, "")
        '
        'FrmTradeGoodsCorrect
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 12)
        Me.BackColor = System.Drawing.SystemColors.ActiveBorder
        Me.BackgroundImage = CType(resources.GetObject("$this.BackgroundImage"), System.Drawing.Image)
        Me.ClientSize = New System.Drawing.Size(994, 600)
        Me.Controls.Add(Me.toolbtnClose)
        Me.Controls.Add(Me.ctlPanel)
        Me.Controls.Add(Me.toolbtnRec)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.Name = "FrmTradeGoodsCorrect"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "商品別数量訂正"
        Me.ctlPanel.ResumeLayout(False)
        Me.ctlPanel.PerformLayout()
        CType(Me.picBefore, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picNext, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpWhere.ResumeLayout(False)
        Me.grpList.ResumeLayout(False)
        Me.grpList.PerformLayout()
        CType(Me.Pfix4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Pfix3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Pfix2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Pfix1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
