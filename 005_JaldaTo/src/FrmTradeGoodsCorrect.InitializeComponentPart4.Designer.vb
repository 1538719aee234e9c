Partial Class FrmTradeGoodsCorrect
    Inherits System.Windows.Forms.Form

    'メモ: 以下のプロシージャは Windows フォーム デザイナーで必要です。
    'Windows フォーム デザイナーを使用して変更できます。  
    'コード エディターを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart4()
        Me.lblV.BackColor = System.Drawing.Color.PowderBlue
        Me.lblV.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblV.Location = New System.Drawing.Point(665, 43)
        Me.lblV.Name = "lblV"
        Me.lblV.Size = New System.Drawing.Size(90, 19)
        Me.lblV.TabIndex = 793
        Me.lblV.Text = "発注売価金額"
        Me.lblV.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lblS.BackColor = System.Drawing.Color.PowderBlue
        Me.lblS.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblS.Location = New System.Drawing.Point(585, 43)
        Me.lblS.Name = "lblS"
        Me.lblS.Size = New System.Drawing.Size(80, 19)
        Me.lblS.TabIndex = 792
        Me.lblS.Text = "売単価"
        Me.lblS.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lblP.BackColor = System.Drawing.Color.PowderBlue
        Me.lblP.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblP.Location = New System.Drawing.Point(505, 43)
        Me.lblP.Name = "lblP"
        Me.lblP.Size = New System.Drawing.Size(80, 19)
        Me.lblP.TabIndex = 791
        Me.lblP.Text = "発注数"
        Me.lblP.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lblM.BackColor = System.Drawing.Color.PowderBlue
        Me.lblM.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblM.Location = New System.Drawing.Point(425, 43)
        Me.lblM.Name = "lblM"
        Me.lblM.Size = New System.Drawing.Size(80, 19)
        Me.lblM.TabIndex = 790
        Me.lblM.Text = "販促開始日"
        Me.lblM.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lbl1.BackColor = System.Drawing.Color.PowderBlue
        Me.lbl1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lbl1.Location = New System.Drawing.Point(845, 24)
        Me.lbl1.Name = "lbl1"
        Me.lbl1.Size = New System.Drawing.Size(100, 19)
        Me.lbl1.TabIndex = 789
        Me.lbl1.Text = "出荷原価金額"
        Me.lbl1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lblX.BackColor = System.Drawing.Color.PowderBlue
        Me.lblX.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblX.Location = New System.Drawing.Point(755, 24)
        Me.lblX.Name = "lblX"
        Me.lblX.Size = New System.Drawing.Size(90, 19)
        Me.lblX.TabIndex = 788
        Me.lblX.Text = "発注単位数"
        Me.lblX.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lblU.BackColor = System.Drawing.Color.PowderBlue
        Me.lblU.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblU.Location = New System.Drawing.Point(665, 24)
        Me.lblU.Name = "lblU"
        Me.lblU.Size = New System.Drawing.Size(90, 19)
        Me.lblU.TabIndex = 787
        Me.lblU.Text = "発注原価金額"
        Me.lblU.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lblR.BackColor = System.Drawing.Color.PowderBlue
        Me.lblR.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblR.Location = New System.Drawing.Point(585, 24)
        Me.lblR.Name = "lblR"
        Me.lblR.Size = New System.Drawing.Size(80, 19)
        Me.lblR.TabIndex = 786
        Me.lblR.Text = "原単価"
        Me.lblR.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lblO.BackColor = System.Drawing.Color.PowderBlue
        Me.lblO.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblO.Location = New System.Drawing.Point(505, 24)
        Me.lblO.Name = "lblO"
        Me.lblO.Size = New System.Drawing.Size(80, 19)
        Me.lblO.TabIndex = 785
        Me.lblO.Text = "発注単位数"
        Me.lblO.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lblL.BackColor = System.Drawing.Color.PowderBlue
        Me.lblL.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblL.Location = New System.Drawing.Point(425, 24)
        Me.lblL.Name = "lblL"
        Me.lblL.Size = New System.Drawing.Size(80, 19)
        Me.lblL.TabIndex = 784
        Me.lblL.Text = "便"
        Me.lblL.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lblK.BackColor = System.Drawing.Color.PowderBlue
        Me.lblK.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblK.Location = New System.Drawing.Point(285, 62)
        Me.lblK.Name = "lblK"
        Me.lblK.Size = New System.Drawing.Size(140, 19)
        Me.lblK.TabIndex = 783
        Me.lblK.Text = "取引番号"
        Me.lblK.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lblJ.BackColor = System.Drawing.Color.PowderBlue
        Me.lblJ.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblJ.Location = New System.Drawing.Point(285, 43)
        Me.lblJ.Name = "lblJ"
        Me.lblJ.Size = New System.Drawing.Size(140, 19)
        Me.lblJ.TabIndex = 782
        Me.lblJ.Text = "直接納品先コード"
        Me.lblJ.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lblI.BackColor = System.Drawing.Color.PowderBlue
        Me.lblI.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblI.Location = New System.Drawing.Point(285, 24)
        Me.lblI.Name = "lblI"
        Me.lblI.Size = New System.Drawing.Size(140, 19)
        Me.lblI.TabIndex = 781
        Me.lblI.Text = "最終納品先コード"
        Me.lblI.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lblH.BackColor = System.Drawing.Color.PowderBlue
        Me.lblH.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblH.Location = New System.Drawing.Point(215, 62)
        Me.lblH.Name = "lblH"
        Me.lblH.Size = New System.Drawing.Size(70, 19)
        Me.lblH.TabIndex = 780
        Me.lblH.Text = "発注日"
        Me.lblH.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lblG.BackColor = System.Drawing.Color.PowderBlue
        Me.lblG.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblG.Location = New System.Drawing.Point(215, 43)
        Me.lblG.Name = "lblG"
        Me.lblG.Size = New System.Drawing.Size(70, 19)
        Me.lblG.TabIndex = 779
        Me.lblG.Text = "直接納品日"
        Me.lblG.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lblF.BackColor = System.Drawing.Color.PowderBlue
        Me.lblF.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblF.Location = New System.Drawing.Point(215, 24)
        Me.lblF.Name = "lblF"
        Me.lblF.Size = New System.Drawing.Size(70, 19)
        Me.lblF.TabIndex = 778
        Me.lblF.Text = "最終納品日"
        Me.lblF.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lblE.BackColor = System.Drawing.Color.PowderBlue
        Me.lblE.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblE.Location = New System.Drawing.Point(115, 62)
        Me.lblE.Name = "lblE"
        Me.lblE.Size = New System.Drawing.Size(100, 19)
        Me.lblE.TabIndex = 777
        Me.lblE.Text = "商品分類（細）"
        Me.lblE.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lblD.BackColor = System.Drawing.Color.PowderBlue
        Me.lblD.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblD.Location = New System.Drawing.Point(15, 62)
        Me.lblD.Name = "lblD"
        Me.lblD.Size = New System.Drawing.Size(100, 19)
        Me.lblD.TabIndex = 776
        Me.lblD.Text = "規格"
        Me.lblD.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lblC.BackColor = System.Drawing.Color.PowderBlue
        Me.lblC.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblC.Location = New System.Drawing.Point(15, 43)
        Me.lblC.Name = "lblC"
        Me.lblC.Size = New System.Drawing.Size(200, 19)
        Me.lblC.TabIndex = 775
        Me.lblC.Text = "商品名"
        Me.lblC.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lblB.BackColor = System.Drawing.Color.PowderBlue
        Me.lblB.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblB.Location = New System.Drawing.Point(115, 24)
        Me.lblB.Name = "lblB"
        Me.lblB.Size = New System.Drawing.Size(100, 19)
        Me.lblB.TabIndex = 774
        Me.lblB.Text = "商品ｺｰﾄﾞ区分"
        Me.lblB.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txtA1
        '
        Me.txtA1.AllowLower = False
        Me.txtA1.AllowNumber = False
        Me.txtA1.AllowUpper = False
        Me.txtA1.DecimalPlace = 0
        Me.txtA1.FormatText = "###,###,###.##"
        Me.txtA1.FractionMode = False
        Me.txtA1.FractionType = 1
        Me.txtA1.HankakuOnly = False
        Me.txtA1.HighlightText = True
        Me.txtA1.Location = New System.Drawing.Point(15, 81)
        Me.txtA1.MaxLength = 20
        Me.txtA1.MaxValue = New Decimal(New Integer() {1410065407, 2, 0, 0})
        Me.txtA1.MinValue = New Decimal(New Integer() {1410065407, 2, 0, -2147483648})
        Me.txtA1.MustBe = False
        Me.txtA1.Name = "txtA1"
        Me.txtA1.ObjectJpName = ""
        Me.txtA1.Size = New System.Drawing.Size(100, 19)
        Me.txtA1.TabIndex = 535
        Me.txtA1.Tag = "txtA"
        Me.txtA1.Text = "9999999999998"
        Me.txtA1.TextMode = IT2CommonLib.TextModeEnum.HalfInt
        Me.txtA1.ValueText = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtA1.ZenkakuOnly = False
        '
        'txtTTLB
        '
        Me.txtTTLB.AllowLower = False
        Me.txtTTLB.AllowNumber = False
        Me.txtTTLB.AllowUpper = False
        Me.txtTTLB.DecimalPlace = 0
        Me.txtTTLB.FormatText = "###,###,###.##"
        Me.txtTTLB.FractionMode = False
        Me.txtTTLB.FractionType = 1
        Me.txtTTLB.HankakuOnly = False
        Me.txtTTLB.HighlightText = True
        Me.txtTTLB.Location = New System.Drawing.Point(848, 356)
        Me.txtTTLB.MaxLength = 20
        Me.txtTTLB.MaxValue = New Decimal(New Integer() {1410065407, 2, 0, 0})
        Me.txtTTLB.MinValue = New Decimal(New Integer() {1410065407, 2, 0, -2147483648})
        Me.txtTTLB.MustBe = False
        Me.txtTTLB.Name = "txtTTLB"
        Me.txtTTLB.ObjectJpName = ""
        Me.txtTTLB.ReadOnly = True
        Me.txtTTLB.Size = New System.Drawing.Size(80, 19)
        Me.txtTTLB.TabIndex = 527
        Me.txtTTLB.Text = "8,877,665,544"
        Me.txtTTLB.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtTTLB.TextMode = IT2CommonLib.TextModeEnum.Numeric
        Me.txtTTLB.ValueText = New Decimal(New Integer() {287730952, 2, 0, 0})
        Me.txtTTLB.ZenkakuOnly = False
        '
        'txtTTLA
        '
        Me.txtTTLA.AllowLower = False
        Me.txtTTLA.AllowNumber = False
        Me.txtTTLA.AllowUpper = False
        Me.txtTTLA.DecimalPlace = 0
        Me.txtTTLA.FormatText = "###,###,###.##"
        Me.txtTTLA.FractionMode = False
        Me.txtTTLA.FractionType = 1
        Me.txtTTLA.HankakuOnly = False
        Me.txtTTLA.HighlightText = True
        Me.txtTTLA.Location = New System.Drawing.Point(664, 356)
        Me.txtTTLA.MaxLength = 20
        Me.txtTTLA.MaxValue = New Decimal(New Integer() {1410065407, 2, 0, 0})
        Me.txtTTLA.MinValue = New Decimal(New Integer() {1410065407, 2, 0, -2147483648})
        Me.txtTTLA.MustBe = False
        Me.txtTTLA.Name = "txtTTLA"
        Me.txtTTLA.ObjectJpName = ""
        Me.txtTTLA.ReadOnly = True
        Me.txtTTLA.Size = New System.Drawing.Size(80, 19)
        Me.txtTTLA.TabIndex = 526
        Me.txtTTLA.Text = "543,210"
        Me.txtTTLA.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtTTLA.TextMode = IT2CommonLib.TextModeEnum.Numeric
        Me.txtTTLA.ValueText = New Decimal(New Integer() {543210, 0, 0, 0})
        Me.txtTTLA.ZenkakuOnly = False
        '
        'lblTTLB
        '
        Me.lblTTLB.BackColor = System.Drawing.Color.Transparent
        Me.lblTTLB.Location = New System.Drawing.Point(760, 356)
        Me.lblTTLB.Name = "lblTTLB"
        Me.lblTTLB.Size = New System.Drawing.Size(100, 23)
        Me.lblTTLB.TabIndex = 524
        Me.lblTTLB.Text = "原価金額合計"
        Me.lblTTLB.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblTTLA
        '
        Me.lblTTLA.BackColor = System.Drawing.Color.Transparent
        Me.lblTTLA.Location = New System.Drawing.Point(592, 356)
        Me.lblTTLA.Name = "lblTTLA"
        Me.lblTTLA.Size = New System.Drawing.Size(100, 23)
        Me.lblTTLA.TabIndex = 523
        Me.lblTTLA.Text = "数量合計"
        Me.lblTTLA.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ScrollBar
        '
        Me.ScrollBar.BackColor = System.Drawing.SystemColors.Control
        Me.ScrollBar.LargeChange = 6
        Me.ScrollBar.Location = New System.Drawing.Point(944, 63)
        Me.ScrollBar.Maximum = 6
        Me.ScrollBar.Minimum = 1
        Me.ScrollBar.Name = "ScrollBar"
        Me.ScrollBar.Size = New System.Drawing.Size(16, 289)
        Me.ScrollBar.TabIndex = 422
        Me.ScrollBar.Value = 1
        Me.ScrollBar.Visible = False
        '
        'cbo21
        '
        Me.cbo21.AllowLower = False
        Me.cbo21.AllowNumber = False
        Me.cbo21.AllowUpper = False
        Me.cbo21.DecimalPlace = 0
        Me.cbo21.FormatText = "###,###,###.##"
        Me.cbo21.Fraction_Mode = False
        Me.cbo21.FractionType = 1
        Me.cbo21.HankakuOnly = False
        Me.cbo21.HighlightText = True
        Me.cbo21.Location = New System.Drawing.Point(845, 100)
        Me.cbo21.MaxLength = 20
        Me.cbo21.MaxValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.cbo21.MinValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.cbo21.MustBe = False
        Me.cbo21.Name = "cbo21"
        Me.cbo21.ObjectJpName = ""
        Me.cbo21.PressSearchMode = IT2CommonLib.SearchModeEnum.Form_to_Ctl
        Me.cbo21.Size = New System.Drawing.Size(100, 20)
        Me.cbo21.SplitChr = ":"
        Me.cbo21.SplitMode = IT2CommonLib.SplitModeEnum.Code_only
        Me.cbo21.TabIndex = 856
        Me.cbo21.Text = "0"
        Me.cbo21.TextMode = IT2CommonLib.TextModeEnum.Unknown
        Me.cbo21.ValueText = New Decimal(New Integer() {0, 0, 0, 0})
        Me.cbo21.Visible = False
        Me.cbo21.ZenkakuOnly = False
        '
        'cbo11
        '
        Me.cbo11.AllowLower = False
        Me.cbo11.AllowNumber = False
        Me.cbo11.AllowUpper = False
        Me.cbo11.DecimalPlace = 0
        Me.cbo11.FormatText = "###,###,###.##"
        Me.cbo11.Fraction_Mode = False
        Me.cbo11.FractionType = 1
        Me.cbo11.HankakuOnly = False
        Me.cbo11.HighlightText = True
        Me.cbo11.Location = New System.Drawing.Point(845, 81)
        Me.cbo11.MaxLength = 20
        Me.cbo11.MaxValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.cbo11.MinValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.cbo11.MustBe = False
        Me.cbo11.Name = "cbo11"
        Me.cbo11.ObjectJpName = ""
        Me.cbo11.PressSearchMode = IT2CommonLib.SearchModeEnum.Form_to_Ctl
        Me.cbo11.Size = New System.Drawing.Size(100, 20)
        Me.cbo11.SplitChr = ":"
        Me.cbo11.SplitMode = IT2CommonLib.SplitModeEnum.Code_only
        Me.cbo11.TabIndex = 855
        Me.cbo11.Text = "0"
        Me.cbo11.TextMode = IT2CommonLib.TextModeEnum.Unknown
        Me.cbo11.ValueText = New Decimal(New Integer() {0, 0, 0, 0})
        Me.cbo11.Visible = False
        Me.cbo11.ZenkakuOnly = False
        '
        'cboY1
        '
        Me.cboY1.AllowLower = False
        Me.cboY1.AllowNumber = False
        Me.cboY1.AllowUpper = False
        Me.cboY1.DecimalPlace = 0
        Me.cboY1.FormatText = "###,###,###.##"
        Me.cboY1.Fraction_Mode = False
        Me.cboY1.FractionType = 1
        Me.cboY1.HankakuOnly = False
        Me.cboY1.HighlightText = True
        Me.cboY1.Location = New System.Drawing.Point(755, 100)
        Me.cboY1.MaxLength = 20
        Me.cboY1.MaxValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.cboY1.MinValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.cboY1.MustBe = False
        Me.cboY1.Name = "cboY1"
        Me.cboY1.ObjectJpName = ""
        Me.cboY1.PressSearchMode = IT2CommonLib.SearchModeEnum.Form_to_Ctl
        Me.cboY1.Size = New System.Drawing.Size(90, 20)
        Me.cboY1.SplitChr = ":"
        Me.cboY1.SplitMode = IT2CommonLib.SplitModeEnum.Code_only
        Me.cboY1.TabIndex = 853
        Me.cboY1.Text = "0"
        Me.cboY1.TextMode = IT2CommonLib.TextModeEnum.Unknown
        Me.cboY1.ValueText = New Decimal(New Integer() {0, 0, 0, 0})
        Me.cboY1.Visible = False
        Me.cboY1.ZenkakuOnly = False
        '
        'cboX1
        '
        Me.cboX1.AllowLower = False
        Me.cboX1.AllowNumber = False
        Me.cboX1.AllowUpper = False
        Me.cboX1.DecimalPlace = 0
        Me.cboX1.FormatText = "###,###,###.##"
        Me.cboX1.Fraction_Mode = False
        Me.cboX1.FractionType = 1
        Me.cboX1.HankakuOnly = False
        Me.cboX1.HighlightText = True
        Me.cboX1.Location = New System.Drawing.Point(755, 81)
        Me.cboX1.MaxLength = 20
        Me.cboX1.MaxValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.cboX1.MinValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.cboX1.MustBe = False
        Me.cboX1.Name = "cboX1"
        Me.cboX1.ObjectJpName = ""
        Me.cboX1.PressSearchMode = IT2CommonLib.SearchModeEnum.Form_to_Ctl
        Me.cboX1.Size = New System.Drawing.Size(90, 20)
        Me.cboX1.SplitChr = ":"
        Me.cboX1.SplitMode = IT2CommonLib.SplitModeEnum.Code_only
        Me.cboX1.TabIndex = 852
        Me.cboX1.Text = "0"
        Me.cboX1.TextMode = IT2CommonLib.TextModeEnum.Unknown
        Me.cboX1.ValueText = New Decimal(New Integer() {0, 0, 0, 0})
        Me.cboX1.Visible = False
        Me.cboX1.ZenkakuOnly = False
        '
        'cboW1
        '
        Me.cboW1.AllowLower = False
        Me.cboW1.AllowNumber = False
        Me.cboW1.AllowUpper = False
        Me.cboW1.DecimalPlace = 0
        Me.cboW1.FormatText = "###,###,###.##"
        Me.cboW1.Fraction_Mode = False
        Me.cboW1.FractionType = 1
        Me.cboW1.HankakuOnly = False
        Me.cboW1.HighlightText = True
        Me.cboW1.Location = New System.Drawing.Point(665, 119)
        Me.cboW1.MaxLength = 20
        Me.cboW1.MaxValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.cboW1.MinValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.cboW1.MustBe = False
        Me.cboW1.Name = "cboW1"
        Me.cboW1.ObjectJpName = ""
        Me.cboW1.PressSearchMode = IT2CommonLib.SearchModeEnum.Form_to_Ctl
        Me.cboW1.Size = New System.Drawing.Size(90, 20)
        Me.cboW1.SplitChr = ":"
        Me.cboW1.SplitMode = IT2CommonLib.SplitModeEnum.Code_only
        Me.cboW1.TabIndex = 851
        Me.cboW1.Text = "0"
        Me.cboW1.TextMode = IT2CommonLib.TextModeEnum.Unknown
        Me.cboW1.ValueText = New Decimal(New Integer() {0, 0, 0, 0})
        Me.cboW1.Visible = False
        Me.cboW1.ZenkakuOnly = False
        '
        'cboU1
        '
        Me.cboU1.AllowLower = False
        Me.cboU1.AllowNumber = False
        Me.cboU1.AllowUpper = False
        Me.cboU1.DecimalPlace = 0
        Me.cboU1.FormatText = "###,###,###.##"
        Me.cboU1.Fraction_Mode = False
        Me.cboU1.FractionType = 1
        Me.cboU1.HankakuOnly = False
        Me.cboU1.HighlightText = True
        Me.cboU1.Location = New System.Drawing.Point(665, 81)
        Me.cboU1.MaxLength = 20
        Me.cboU1.MaxValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.cboU1.MinValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.cboU1.MustBe = False
        Me.cboU1.Name = "cboU1"
        Me.cboU1.ObjectJpName = ""
        Me.cboU1.PressSearchMode = IT2CommonLib.SearchModeEnum.Form_to_Ctl
        Me.cboU1.Size = New System.Drawing.Size(90, 20)
        Me.cboU1.SplitChr = ":"
        Me.cboU1.SplitMode = IT2CommonLib.SplitModeEnum.Code_only
        Me.cboU1.TabIndex = 849
        Me.cboU1.Text = "0"
        Me.cboU1.TextMode = IT2CommonLib.TextModeEnum.Unknown
        Me.cboU1.ValueText = New Decimal(New Integer() {0, 0, 0, 0})
        Me.cboU1.Visible = False
        Me.cboU1.ZenkakuOnly = False
        '
        'cboT1
        '
        Me.cboT1.AllowLower = False
        Me.cboT1.AllowNumber = False
        Me.cboT1.AllowUpper = False
        Me.cboT1.DecimalPlace = 0
        Me.cboT1.FormatText = "###,###,###.##"
        Me.cboT1.Fraction_Mode = False
        Me.cboT1.FractionType = 1
        Me.cboT1.HankakuOnly = False
        Me.cboT1.HighlightText = True
        Me.cboT1.Location = New System.Drawing.Point(585, 119)
        Me.cboT1.MaxLength = 20
        Me.cboT1.MaxValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.cboT1.MinValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.cboT1.MustBe = False
        Me.cboT1.Name = "cboT1"
        Me.cboT1.ObjectJpName = ""
        Me.cboT1.PressSearchMode = IT2CommonLib.SearchModeEnum.Form_to_Ctl
        Me.cboT1.Size = New System.Drawing.Size(80, 20)
        Me.cboT1.SplitChr = ":"
        Me.cboT1.SplitMode = IT2CommonLib.SplitModeEnum.Code_only
        Me.cboT1.TabIndex = 848
        Me.cboT1.Text = "0"
        Me.cboT1.TextMode = IT2CommonLib.TextModeEnum.Unknown
        Me.cboT1.ValueText = New Decimal(New Integer() {0, 0, 0, 0})
        Me.cboT1.Visible = False
        Me.cboT1.ZenkakuOnly = False
        '
        'cboS1
        '
        Me.cboS1.AllowLower = False
        Me.cboS1.AllowNumber = False
        Me.cboS1.AllowUpper = False
        Me.cboS1.DecimalPlace = 0
        Me.cboS1.FormatText = "###,###,###.##"
        Me.cboS1.Fraction_Mode = False
        Me.cboS1.FractionType = 1
        Me.cboS1.HankakuOnly = False
        Me.cboS1.HighlightText = True
        Me.cboS1.Location = New System.Drawing.Point(585, 100)
        Me.cboS1.MaxLength = 20
        Me.cboS1.MaxValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.cboS1.MinValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.cboS1.MustBe = False
        Me.cboS1.Name = "cboS1"
        Me.cboS1.ObjectJpName = ""
        Me.cboS1.PressSearchMode = IT2CommonLib.SearchModeEnum.Form_to_Ctl
        Me.cboS1.Size = New System.Drawing.Size(80, 20)
        Me.cboS1.SplitChr = ":"
        Me.cboS1.SplitMode = IT2CommonLib.SplitModeEnum.Code_only
        Me.cboS1.TabIndex = 847
        Me.cboS1.Text = "0"
        Me.cboS1.TextMode = IT2CommonLib.TextModeEnum.Unknown
        Me.cboS1.ValueText = New Decimal(New Integer() {0, 0, 0, 0})
        Me.cboS1.Visible = False
        Me.cboS1.ZenkakuOnly = False
        '
        'cboR1
        '
        Me.cboR1.AllowLower = False
        Me.cboR1.AllowNumber = False
        Me.cboR1.AllowUpper = False
        Me.cboR1.DecimalPlace = 0
        Me.cboR1.FormatText = "###,###,###.##"
        Me.cboR1.Fraction_Mode = False
        Me.cboR1.FractionType = 1
        Me.cboR1.HankakuOnly = False
        Me.cboR1.HighlightText = True
        Me.cboR1.Location = New System.Drawing.Point(585, 81)
        Me.cboR1.MaxLength = 20
        Me.cboR1.MaxValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.cboR1.MinValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.cboR1.MustBe = False
        Me.cboR1.Name = "cboR1"
        Me.cboR1.ObjectJpName = ""
        Me.cboR1.PressSearchMode = IT2CommonLib.SearchModeEnum.Form_to_Ctl
        Me.cboR1.Size = New System.Drawing.Size(80, 20)
        Me.cboR1.SplitChr = ":"
        Me.cboR1.SplitMode = IT2CommonLib.SplitModeEnum.Code_only
        Me.cboR1.TabIndex = 846
        Me.cboR1.Text = "0"
        Me.cboR1.TextMode = IT2CommonLib.TextModeEnum.Unknown
        Me.cboR1.ValueText = New Decimal(New Integer() {0, 0, 0, 0})
        Me.cboR1.Visible = False
        Me.cboR1.ZenkakuOnly = False
        '
        'cboQ1
        '
        Me.cboQ1.AllowLower = False
        Me.cboQ1.AllowNumber = False
        Me.cboQ1.AllowUpper = False
        Me.cboQ1.DecimalPlace = 0
        Me.cboQ1.FormatText = "###,###,###.##"
        Me.cboQ1.Fraction_Mode = False
        Me.cboQ1.FractionType = 1
        Me.cboQ1.HankakuOnly = False
        Me.cboQ1.HighlightText = True
        Me.cboQ1.Location = New System.Drawing.Point(505, 119)
        Me.cboQ1.MaxLength = 20
        Me.cboQ1.MaxValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.cboQ1.MinValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.cboQ1.MustBe = False
        Me.cboQ1.Name = "cboQ1"
        Me.cboQ1.ObjectJpName = ""
        Me.cboQ1.PressSearchMode = IT2CommonLib.SearchModeEnum.Form_to_Ctl
        Me.cboQ1.Size = New System.Drawing.Size(80, 20)
        Me.cboQ1.SplitChr = ":"
        Me.cboQ1.SplitMode = IT2CommonLib.SplitModeEnum.Code_only
        Me.cboQ1.TabIndex = 845
        Me.cboQ1.Text = "0"
        Me.cboQ1.TextMode = IT2CommonLib.TextModeEnum.Unknown
        Me.cboQ1.ValueText = New Decimal(New Integer() {0, 0, 0, 0})
        Me.cboQ1.Visible = False
        Me.cboQ1.ZenkakuOnly = False
        '
        'cboP1
        '
        Me.cboP1.AllowLower = False
        Me.cboP1.AllowNumber = False
        Me.cboP1.AllowUpper = False
        Me.cboP1.DecimalPlace = 0
        Me.cboP1.FormatText = "###,###,###.##"
        Me.cboP1.Fraction_Mode = False
        Me.cboP1.FractionType = 1
        Me.cboP1.HankakuOnly = False
        Me.cboP1.HighlightText = True
        Me.cboP1.Location = New System.Drawing.Point(505, 100)
        Me.cboP1.MaxLength = 20
        Me.cboP1.MaxValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.cboP1.MinValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.cboP1.MustBe = False
        Me.cboP1.Name = "cboP1"
        Me.cboP1.ObjectJpName = ""
        Me.cboP1.PressSearchMode = IT2CommonLib.SearchModeEnum.Form_to_Ctl
        Me.cboP1.Size = New System.Drawing.Size(80, 20)
        Me.cboP1.SplitChr = ":"
        Me.cboP1.SplitMode = IT2CommonLib.SplitModeEnum.Code_only
        Me.cboP1.TabIndex = 844
        Me.cboP1.Text = "0"
        Me.cboP1.TextMode = IT2CommonLib.TextModeEnum.Unknown
        Me.cboP1.ValueText = New Decimal(New Integer() {0, 0, 0, 0})
        Me.cboP1.Visible = False
        Me.cboP1.ZenkakuOnly = False
        '
        'cboO1
        '
        Me.cboO1.AllowLower = False
        Me.cboO1.AllowNumber = False
        Me.cboO1.AllowUpper = False
        Me.cboO1.DecimalPlace = 0
        Me.cboO1.FormatText = "###,###,###.##"
        Me.cboO1.Fraction_Mode = False
        Me.cboO1.FractionType = 1
        Me.cboO1.HankakuOnly = False
        Me.cboO1.HighlightText = True
        Me.cboO1.Location = New System.Drawing.Point(505, 81)
        Me.cboO1.MaxLength = 20
        Me.cboO1.MaxValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.cboO1.MinValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.cboO1.MustBe = False
        Me.cboO1.Name = "cboO1"
        Me.cboO1.ObjectJpName = ""
        Me.cboO1.PressSearchMode = IT2CommonLib.SearchModeEnum.Form_to_Ctl
        Me.cboO1.Size = New System.Drawing.Size(80, 20)
        Me.cboO1.SplitChr = ":"
        Me.cboO1.SplitMode = IT2CommonLib.SplitModeEnum.Code_only
        Me.cboO1.TabIndex = 843
        Me.cboO1.Text = "0"
        Me.cboO1.TextMode = IT2CommonLib.TextModeEnum.Unknown
        Me.cboO1.ValueText = New Decimal(New Integer() {0, 0, 0, 0})
        Me.cboO1.Visible = False
        Me.cboO1.ZenkakuOnly = False
        '
        'cboN1
        '
        Me.cboN1.AllowLower = False
        Me.cboN1.AllowNumber = False
        Me.cboN1.AllowUpper = False
        Me.cboN1.DecimalPlace = 0
        Me.cboN1.FormatText = "###,###,###.##"
        Me.cboN1.Fraction_Mode = False
        Me.cboN1.FractionType = 1
        Me.cboN1.HankakuOnly = False
        Me.cboN1.HighlightText = True
        Me.cboN1.Location = New System.Drawing.Point(425, 119)
        Me.cboN1.MaxLength = 20
        Me.cboN1.MaxValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.cboN1.MinValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.cboN1.MustBe = False
        Me.cboN1.Name = "cboN1"
        Me.cboN1.ObjectJpName = ""
        Me.cboN1.PressSearchMode = IT2CommonLib.SearchModeEnum.Form_to_Ctl
        Me.cboN1.Size = New System.Drawing.Size(80, 20)
        Me.cboN1.SplitChr = ":"
        Me.cboN1.SplitMode = IT2CommonLib.SplitModeEnum.Code_only
        Me.cboN1.TabIndex = 842
        Me.cboN1.Text = "0"
        Me.cboN1.TextMode = IT2CommonLib.TextModeEnum.Unknown
        Me.cboN1.ValueText = New Decimal(New Integer() {0, 0, 0, 0})
        Me.cboN1.Visible = False
        Me.cboN1.ZenkakuOnly = False
        '
        'cboM1
        '
        Me.cboM1.AllowLower = False
        Me.cboM1.AllowNumber = False
        Me.cboM1.AllowUpper = False
        Me.cboM1.DecimalPlace = 0
        Me.cboM1.FormatText = "###,###,###.##"
        Me.cboM1.Fraction_Mode = False
        Me.cboM1.FractionType = 1
        Me.cboM1.HankakuOnly = False
        Me.cboM1.HighlightText = True
        Me.cboM1.Location = New System.Drawing.Point(425, 100)
        Me.cboM1.MaxLength = 20
        Me.cboM1.MaxValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.cboM1.MinValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.cboM1.MustBe = False
        Me.cboM1.Name = "cboM1"
        Me.cboM1.ObjectJpName = ""
        Me.cboM1.PressSearchMode = IT2CommonLib.SearchModeEnum.Form_to_Ctl
        Me.cboM1.Size = New System.Drawing.Size(80, 20)
        Me.cboM1.SplitChr = ":"
        Me.cboM1.SplitMode = IT2CommonLib.SplitModeEnum.Code_only
        Me.cboM1.TabIndex = 841
        Me.cboM1.Text = "0"
        Me.cboM1.TextMode = IT2CommonLib.TextModeEnum.Unknown
        Me.cboM1.ValueText = New Decimal(New Integer() {0, 0, 0, 0})
        Me.cboM1.Visible = False
        Me.cboM1.ZenkakuOnly = False
        '
        'cboL1
        '
        Me.cboL1.AllowLower = False
        Me.cboL1.AllowNumber = False
        Me.cboL1.AllowUpper = False
        Me.cboL1.DecimalPlace = 0
        Me.cboL1.FormatText = "###,###,###.##"
        Me.cboL1.Fraction_Mode = False
        Me.cboL1.FractionType = 1
        Me.cboL1.HankakuOnly = False
        Me.cboL1.HighlightText = True
        Me.cboL1.Location = New System.Drawing.Point(425, 81)
        Me.cboL1.MaxLength = 20
        Me.cboL1.MaxValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.cboL1.MinValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.cboL1.MustBe = False
        Me.cboL1.Name = "cboL1"
        Me.cboL1.ObjectJpName = ""
        Me.cboL1.PressSearchMode = IT2CommonLib.SearchModeEnum.Form_to_Ctl
        Me.cboL1.Size = New System.Drawing.Size(80, 20)
        Me.cboL1.SplitChr = ":"
        Me.cboL1.SplitMode = IT2CommonLib.SplitModeEnum.Code_only
        Me.cboL1.TabIndex = 840
        Me.cboL1.Text = "0"
        Me.cboL1.TextMode = IT2CommonLib.TextModeEnum.Unknown
        Me.cboL1.ValueText = New Decimal(New Integer() {0, 0, 0, 0})
        Me.cboL1.Visible = False
        Me.cboL1.ZenkakuOnly = False
        '
        'cboK1
        '
        Me.cboK1.AllowLower = False
        Me.cboK1.AllowNumber = False
        Me.cboK1.AllowUpper = False
        Me.cboK1.DecimalPlace = 0
        Me.cboK1.FormatText = "###,###,###.##"
        Me.cboK1.Fraction_Mode = False
        Me.cboK1.FractionType = 1
        Me.cboK1.HankakuOnly = False
        Me.cboK1.HighlightText = True
        Me.cboK1.Location = New System.Drawing.Point(285, 119)
        Me.cboK1.MaxLength = 20
        Me.cboK1.MaxValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.cboK1.MinValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.cboK1.MustBe = False
        Me.cboK1.Name = "cboK1"
        Me.cboK1.ObjectJpName = ""
        Me.cboK1.PressSearchMode = IT2CommonLib.SearchModeEnum.Form_to_Ctl
        Me.cboK1.Size = New System.Drawing.Size(140, 20)
        Me.cboK1.SplitChr = ":"
        Me.cboK1.SplitMode = IT2CommonLib.SplitModeEnum.Code_only
        Me.cboK1.TabIndex = 839
        Me.cboK1.Text = "0"
        Me.cboK1.TextMode = IT2CommonLib.TextModeEnum.Unknown
        Me.cboK1.ValueText = New Decimal(New Integer() {0, 0, 0, 0})
        Me.cboK1.Visible = False
        Me.cboK1.ZenkakuOnly = False
        '
        'cboJ1
        '
        Me.cboJ1.AllowLower = False
        Me.cboJ1.AllowNumber = False
        Me.cboJ1.AllowUpper = False
        Me.cboJ1.DecimalPlace = 0
        Me.cboJ1.FormatText = "###,###,###.##"
        Me.cboJ1.Fraction_Mode = False
        Me.cboJ1.FractionType = 1
        Me.cboJ1.HankakuOnly = False
        Me.cboJ1.HighlightText = True
        Me.cboJ1.Location = New System.Drawing.Point(285, 100)
        Me.cboJ1.MaxLength = 20
        Me.cboJ1.MaxValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.cboJ1.MinValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.cboJ1.MustBe = False
        Me.cboJ1.Name = "cboJ1"
        Me.cboJ1.ObjectJpName = ""
        Me.cboJ1.PressSearchMode = IT2CommonLib.SearchModeEnum.Form_to_Ctl
        Me.cboJ1.Size = New System.Drawing.Size(140, 20)
        Me.cboJ1.SplitChr = ":"
        Me.cboJ1.SplitMode = IT2CommonLib.SplitModeEnum.Code_only
        Me.cboJ1.TabIndex = 838
        Me.cboJ1.Text = "0"
        Me.cboJ1.TextMode = IT2CommonLib.TextModeEnum.Unknown
        Me.cboJ1.ValueText = New Decimal(New Integer() {0, 0, 0, 0})
        Me.cboJ1.Visible = False
        Me.cboJ1.ZenkakuOnly = False
        '
        'cboI1
        '
        Me.cboI1.AllowLower = False
        Me.cboI1.AllowNumber = False
        Me.cboI1.AllowUpper = False
        Me.cboI1.DecimalPlace = 0
        Me.cboI1.FormatText = "###,###,###.##"
        Me.cboI1.Fraction_Mode = False
        Me.cboI1.FractionType = 1
        Me.cboI1.HankakuOnly = False
        Me.cboI1.HighlightText = True
        Me.cboI1.Location = New System.Drawing.Point(285, 81)
        Me.cboI1.MaxLength = 20
        Me.cboI1.MaxValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.cboI1.MinValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.cboI1.MustBe = False
        Me.cboI1.Name = "cboI1"
        Me.cboI1.ObjectJpName = ""
        Me.cboI1.PressSearchMode = IT2CommonLib.SearchModeEnum.Form_to_Ctl
        Me.cboI1.Size = New System.Drawing.Size(140, 20)
        Me.cboI1.SplitChr = ":"
        Me.cboI1.SplitMode = IT2CommonLib.SplitModeEnum.Code_only
        Me.cboI1.TabIndex = 837
        Me.cboI1.Text = "0"
        Me.cboI1.TextMode = IT2CommonLib.TextModeEnum.Unknown
        Me.cboI1.ValueText = New Decimal(New Integer() {0, 0, 0, 0})
        Me.cboI1.Visible = False
        Me.cboI1.ZenkakuOnly = False
        '
        'cboH1
        '
        Me.cboH1.AllowLower = False
        Me.cboH1.AllowNumber = False
        Me.cboH1.AllowUpper = False
        Me.cboH1.DecimalPlace = 0
        Me.cboH1.FormatText = "###,###,###.##"
        Me.cboH1.Fraction_Mode = False
        Me.cboH1.FractionType = 1
        Me.cboH1.HankakuOnly = False
        Me.cboH1.HighlightText = True
        Me.cboH1.Location = New System.Drawing.Point(215, 119)
        Me.cboH1.MaxLength = 20
        Me.cboH1.MaxValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.cboH1.MinValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.cboH1.MustBe = False
        Me.cboH1.Name = "cboH1"
        Me.cboH1.ObjectJpName = ""
        Me.cboH1.PressSearchMode = IT2CommonLib.SearchModeEnum.Form_to_Ctl
        Me.cboH1.Size = New System.Drawing.Size(70, 20)
        Me.cboH1.SplitChr = ":"
        Me.cboH1.SplitMode = IT2CommonLib.SplitModeEnum.Code_only
        Me.cboH1.TabIndex = 836
        Me.cboH1.Text = "0"
        Me.cboH1.TextMode = IT2CommonLib.TextModeEnum.Unknown
        Me.cboH1.ValueText = New Decimal(New Integer() {0, 0, 0, 0})
        Me.cboH1.Visible = False
        Me.cboH1.ZenkakuOnly = False
        '
        'cboF1
        '
        Me.cboF1.AllowLower = False
        Me.cboF1.AllowNumber = False
        Me.cboF1.AllowUpper = False
        Me.cboF1.DecimalPlace = 0
        Me.cboF1.FormatText = "###,###,###.##"
        Me.cboF1.Fraction_Mode = False
        Me.cboF1.FractionType = 1
        Me.cboF1.HankakuOnly = False
        Me.cboF1.HighlightText = True
        Me.cboF1.Location = New System.Drawing.Point(215, 81)
        Me.cboF1.MaxLength = 20
        Me.cboF1.MaxValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.cboF1.MinValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.cboF1.MustBe = False
        Me.cboF1.Name = "cboF1"
        Me.cboF1.ObjectJpName = ""
        Me.cboF1.PressSearchMode = IT2CommonLib.SearchModeEnum.Form_to_Ctl
        Me.cboF1.Size = New System.Drawing.Size(70, 20)
        Me.cboF1.SplitChr = ":"
        Me.cboF1.SplitMode = IT2CommonLib.SplitModeEnum.Code_only
        Me.cboF1.TabIndex = 834
        Me.cboF1.Text = "0"
        Me.cboF1.TextMode = IT2CommonLib.TextModeEnum.Unknown
        Me.cboF1.ValueText = New Decimal(New Integer() {0, 0, 0, 0})
        Me.cboF1.Visible = False
        Me.cboF1.ZenkakuOnly = False
        '
        'cboE1
        '
        Me.cboE1.AllowLower = False
        Me.cboE1.AllowNumber = False
        Me.cboE1.AllowUpper = False
        Me.cboE1.DecimalPlace = 0
        Me.cboE1.FormatText = "###,###,###.##"
        Me.cboE1.Fraction_Mode = False
        Me.cboE1.FractionType = 1
        Me.cboE1.HankakuOnly = False
        Me.cboE1.HighlightText = True
        Me.cboE1.Location = New System.Drawing.Point(115, 119)
        Me.cboE1.MaxLength = 20
        Me.cboE1.MaxValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.cboE1.MinValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.cboE1.MustBe = False
        Me.cboE1.Name = "cboE1"
        Me.cboE1.ObjectJpName = ""
        Me.cboE1.PressSearchMode = IT2CommonLib.SearchModeEnum.Form_to_Ctl
        Me.cboE1.Size = New System.Drawing.Size(100, 20)
        Me.cboE1.SplitChr = ":"
        Me.cboE1.SplitMode = IT2CommonLib.SplitModeEnum.Code_only
        Me.cboE1.TabIndex = 833
        Me.cboE1.Text = "0"
        Me.cboE1.TextMode = IT2CommonLib.TextModeEnum.Unknown
        Me.cboE1.ValueText = New Decimal(New Integer() {0, 0, 0, 0})
        Me.cboE1.Visible = False
        Me.cboE1.ZenkakuOnly = False
        '
        'cboD1
        '
        Me.cboD1.AllowLower = False
        Me.cboD1.AllowNumber = False
        Me.cboD1.AllowUpper = False
        Me.cboD1.DecimalPlace = 0
        Me.cboD1.FormatText = "###,###,###.##"
        Me.cboD1.Fraction_Mode = False
        Me.cboD1.FractionType = 1
        Me.cboD1.HankakuOnly = False
        Me.cboD1.HighlightText = True
        Me.cboD1.Location = New System.Drawing.Point(15, 119)
        Me.cboD1.MaxLength = 20
        Me.cboD1.MaxValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.cboD1.MinValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.cboD1.MustBe = False
        Me.cboD1.Name = "cboD1"
        Me.cboD1.ObjectJpName = ""
        Me.cboD1.PressSearchMode = IT2CommonLib.SearchModeEnum.Form_to_Ctl
        Me.cboD1.Size = New System.Drawing.Size(100, 20)
        Me.cboD1.SplitChr = ":"
        Me.cboD1.SplitMode = IT2CommonLib.SplitModeEnum.Code_only
        Me.cboD1.TabIndex = 832
        Me.cboD1.Text = "0"
        Me.cboD1.TextMode = IT2CommonLib.TextModeEnum.Unknown
        Me.cboD1.ValueText = New Decimal(New Integer() {0, 0, 0, 0})
        Me.cboD1.Visible = False
        Me.cboD1.ZenkakuOnly = False
        '
        'cboC1
        '
        Me.cboC1.AllowLower = False
        Me.cboC1.AllowNumber = False
        Me.cboC1.AllowUpper = False
        Me.cboC1.DecimalPlace = 0
        Me.cboC1.FormatText = "###,###,###.##"
        Me.cboC1.Fraction_Mode = False
        Me.cboC1.FractionType = 1
        Me.cboC1.HankakuOnly = False
        Me.cboC1.HighlightText = True
        Me.cboC1.Location = New System.Drawing.Point(15, 100)
        Me.cboC1.MaxLength = 20
        Me.cboC1.MaxValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.cboC1.MinValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.cboC1.MustBe = False
        Me.cboC1.Name = "cboC1"
        Me.cboC1.ObjectJpName = ""
        Me.cboC1.PressSearchMode = IT2CommonLib.SearchModeEnum.Form_to_Ctl
        Me.cboC1.Size = New System.Drawing.Size(200, 20)
        Me.cboC1.SplitChr = ":"
        Me.cboC1.SplitMode = IT2CommonLib.SplitModeEnum.Code_only
        Me.cboC1.TabIndex = 831
        Me.cboC1.Text = "0"
        Me.cboC1.TextMode = IT2CommonLib.TextModeEnum.Unknown
        Me.cboC1.ValueText = New Decimal(New Integer() {0, 0, 0, 0})
        Me.cboC1.Visible = False
        Me.cboC1.ZenkakuOnly = False
        '
        'cboB1
        '
        Me.cboB1.AllowLower = False
        Me.cboB1.AllowNumber = False
        Me.cboB1.AllowUpper = False
        Me.cboB1.DecimalPlace = 0
        Me.cboB1.FormatText = "###,###,###.##"
        Me.cboB1.Fraction_Mode = False
        Me.cboB1.FractionType = 1
        Me.cboB1.HankakuOnly = False
        Me.cboB1.HighlightText = True
        Me.cboB1.Location = New System.Drawing.Point(115, 81)
        Me.cboB1.MaxLength = 20
        Me.cboB1.MaxValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.cboB1.MinValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.cboB1.MustBe = False
        Me.cboB1.Name = "cboB1"
        Me.cboB1.ObjectJpName = ""
        Me.cboB1.PressSearchMode = IT2CommonLib.SearchModeEnum.Form_to_Ctl
        Me.cboB1.Size = New System.Drawing.Size(100, 20)
        Me.cboB1.SplitChr = ":"
        Me.cboB1.SplitMode = IT2CommonLib.SplitModeEnum.Code_only
        Me.cboB1.TabIndex = 830
        Me.cboB1.Text = "0"
        Me.cboB1.TextMode = IT2CommonLib.TextModeEnum.Unknown
        Me.cboB1.ValueText = New Decimal(New Integer() {0, 0, 0, 0})
        Me.cboB1.Visible = False
        Me.cboB1.ZenkakuOnly = False
        '
        'cboA1
        '
        Me.cboA1.AllowLower = False
        Me.cboA1.AllowNumber = False
        Me.cboA1.AllowUpper = False
        Me.cboA1.DecimalPlace = 0
        Me.cboA1.FormatText = "###,###,###.##"
        Me.cboA1.Fraction_Mode = False
        Me.cboA1.FractionType = 1
        Me.cboA1.HankakuOnly = False
        Me.cboA1.HighlightText = True
        Me.cboA1.Location = New System.Drawing.Point(15, 81)
        Me.cboA1.MaxLength = 20
        Me.cboA1.MaxValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.cboA1.MinValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.cboA1.MustBe = False
        Me.cboA1.Name = "cboA1"
        Me.cboA1.ObjectJpName = ""
        Me.cboA1.PressSearchMode = IT2CommonLib.SearchModeEnum.Form_to_Ctl
        Me.cboA1.Size = New System.Drawing.Size(100, 20)
        Me.cboA1.SplitChr = ":"
        Me.cboA1.SplitMode = IT2CommonLib.SplitModeEnum.Code_only
        Me.cboA1.TabIndex = 652
        Me.cboA1.Text = "0"
        Me.cboA1.TextMode = IT2CommonLib.TextModeEnum.Unknown
        Me.cboA1.ValueText = New Decimal(New Integer() {0, 0, 0, 0})
        Me.cboA1.Visible = False
        Me.cboA1.ZenkakuOnly = False
        '
        'cboV1
        '
        Me.cboV1.AllowLower = False
        Me.cboV1.AllowNumber = False
        Me.cboV1.AllowUpper = False
        Me.cboV1.DecimalPlace = 0
        Me.cboV1.FormatText = "###,###,###.##"
        Me.cboV1.Fraction_Mode = False
        Me.cboV1.FractionType = 1
        Me.cboV1.HankakuOnly = False
        Me.cboV1.HighlightText = True
        Me.cboV1.Location = New System.Drawing.Point(665, 100)
        Me.cboV1.MaxLength = 20
        Me.cboV1.MaxValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.cboV1.MinValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.cboV1.MustBe = False
        Me.cboV1.Name = "cboV1"
        Me.cboV1.ObjectJpName = ""
        Me.cboV1.PressSearchMode = IT2CommonLib.SearchModeEnum.Form_to_Ctl
        Me.cboV1.Size = New System.Drawing.Size(90, 20)
        Me.cboV1.SplitChr = ":"
        Me.cboV1.SplitMode = IT2CommonLib.SplitModeEnum.Code_only
        Me.cboV1.TabIndex = 850
        Me.cboV1.Text = "0"
        Me.cboV1.TextMode = IT2CommonLib.TextModeEnum.Unknown
        Me.cboV1.ValueText = New Decimal(New Integer() {0, 0, 0, 0})
        Me.cboV1.Visible = False
        Me.cboV1.ZenkakuOnly = False
        '
        'cboG1
        '
        Me.cboG1.AllowLower = False
        Me.cboG1.AllowNumber = False
        Me.cboG1.AllowUpper = False
        Me.cboG1.DecimalPlace = 0
        Me.cboG1.FormatText = "###,###,###.##"
        Me.cboG1.Fraction_Mode = False
        Me.cboG1.FractionType = 1
        Me.cboG1.HankakuOnly = False
        Me.cboG1.HighlightText = True
        Me.cboG1.Location = New System.Drawing.Point(215, 100)
        Me.cboG1.MaxLength = 20
        Me.cboG1.MaxValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.cboG1.MinValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.cboG1.MustBe = False
        Me.cboG1.Name = "cboG1"
        Me.cboG1.ObjectJpName = ""
        Me.cboG1.PressSearchMode = IT2CommonLib.SearchModeEnum.Form_to_Ctl
        Me.cboG1.Size = New System.Drawing.Size(70, 20)
        Me.cboG1.SplitChr = ":"
        Me.cboG1.SplitMode = IT2CommonLib.SplitModeEnum.Code_only
        Me.cboG1.TabIndex = 835
        Me.cboG1.Text = "0"
        Me.cboG1.TextMode = IT2CommonLib.TextModeEnum.Unknown
        Me.cboG1.ValueText = New Decimal(New Integer() {0, 0, 0, 0})
        Me.cboG1.Visible = False
        Me.cboG1.ZenkakuOnly = False
        '
        'cbo22
        '
        Me.cbo22.AllowLower = False
        Me.cbo22.AllowNumber = False
        Me.cbo22.AllowUpper = False
        Me.cbo22.DecimalPlace = 0
        Me.cbo22.FormatText = "###,###,###.##"
        Me.cbo22.Fraction_Mode = False
        Me.cbo22.FractionType = 1
        Me.cbo22.HankakuOnly = False
        Me.cbo22.HighlightText = True
        Me.cbo22.Location = New System.Drawing.Point(845, 165)
        Me.cbo22.MaxLength = 20
        Me.cbo22.MaxValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.cbo22.MinValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.cbo22.MustBe = False
        Me.cbo22.Name = "cbo22"
        Me.cbo22.ObjectJpName = ""
        Me.cbo22.PressSearchMode = IT2CommonLib.SearchModeEnum.Form_to_Ctl
        Me.cbo22.Size = New System.Drawing.Size(100, 20)
        Me.cbo22.SplitChr = ":"
        Me.cbo22.SplitMode = IT2CommonLib.SplitModeEnum.Code_only
        Me.cbo22.TabIndex = 915
        Me.cbo22.Text = "0"
        Me.cbo22.TextMode = IT2CommonLib.TextModeEnum.Unknown
        Me.cbo22.ValueText = New Decimal(New Integer() {0, 0, 0, 0})
        Me.cbo22.Visible = False
        Me.cbo22.ZenkakuOnly = False
        '
        'cbo12
        '
        Me.cbo12.AllowLower = False
        Me.cbo12.AllowNumber = False
        Me.cbo12.AllowUpper = False
        Me.cbo12.DecimalPlace = 0
        Me.cbo12.FormatText = "###,###,###.##"
        Me.cbo12.Fraction_Mode = False
        Me.cbo12.FractionType = 1
        Me.cbo12.HankakuOnly = False
        Me.cbo12.HighlightText = True
        Me.cbo12.Location = New System.Drawing.Point(845, 146)
        Me.cbo12.MaxLength = 20
        Me.cbo12.MaxValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.cbo12.MinValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.cbo12.MustBe = False
        Me.cbo12.Name = "cbo12"
        Me.cbo12.ObjectJpName = ""
        Me.cbo12.PressSearchMode = IT2CommonLib.SearchModeEnum.Form_to_Ctl
        Me.cbo12.Size = New System.Drawing.Size(100, 20)
        Me.cbo12.SplitChr = ":"
        Me.cbo12.SplitMode = IT2CommonLib.SplitModeEnum.Code_only
        Me.cbo12.TabIndex = 914
        Me.cbo12.Text = "0"
        Me.cbo12.TextMode = IT2CommonLib.TextModeEnum.Unknown
        Me.cbo12.ValueText = New Decimal(New Integer() {0, 0, 0, 0})
        Me.cbo12.Visible = False
        Me.cbo12.ZenkakuOnly = False
        '
        'cboY2
        '
        Me.cboY2.AllowLower = False
        Me.cboY2.AllowNumber = False
        Me.cboY2.AllowUpper = False
        Me.cboY2.DecimalPlace = 0
        Me.cboY2.FormatText = "###,###,###.##"
        Me.cboY2.Fraction_Mode = False
        Me.cboY2.FractionType = 1
        Me.cboY2.HankakuOnly = False
        Me.cboY2.HighlightText = True
        Me.cboY2.Location = New System.Drawing.Point(755, 165)
        Me.cboY2.MaxLength = 20
        Me.cboY2.MaxValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.cboY2.MinValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.cboY2.MustBe = False
        Me.cboY2.Name = "cboY2"
        Me.cboY2.ObjectJpName = ""
        Me.cboY2.PressSearchMode = IT2CommonLib.SearchModeEnum.Form_to_Ctl
        Me.cboY2.Size = New System.Drawing.Size(90, 20)
        Me.cboY2.SplitChr = ":"
        Me.cboY2.SplitMode = IT2CommonLib.SplitModeEnum.Code_only
        Me.cboY2.TabIndex = 912
        Me.cboY2.Text = "0"
        Me.cboY2.TextMode = IT2CommonLib.TextModeEnum.Unknown
        Me.cboY2.ValueText = New Decimal(New Integer() {0, 0, 0, 0})
        Me.cboY2.Visible = False
        Me.cboY2.ZenkakuOnly = False
        '
        'cboX2
        '
        Me.cboX2.AllowLower = False
        Me.cboX2.AllowNumber = False
        Me.cboX2.AllowUpper = False
        Me.cboX2.DecimalPlace = 0
        Me.cboX2.FormatText = "###,###,###.##"
        Me.cboX2.Fraction_Mode = False
        Me.cboX2.FractionType = 1
        Me.cboX2.HankakuOnly = False
        Me.cboX2.HighlightText = True
        Me.cboX2.Location = New System.Drawing.Point(755, 146)
        Me.cboX2.MaxLength = 20
        Me.cboX2.MaxValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.cboX2.MinValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.cboX2.MustBe = False
        Me.cboX2.Name = "cboX2"
        Me.cboX2.ObjectJpName = ""
        Me.cboX2.PressSearchMode = IT2CommonLib.SearchModeEnum.Form_to_Ctl
        Me.cboX2.Size = New System.Drawing.Size(90, 20)
        Me.cboX2.SplitChr = ":"
        Me.cboX2.SplitMode = IT2CommonLib.SplitModeEnum.Code_only
        Me.cboX2.TabIndex = 911
        Me.cboX2.Text = "0"
        Me.cboX2.TextMode = IT2CommonLib.TextModeEnum.Unknown
        Me.cboX2.ValueText = New Decimal(New Integer() {0, 0, 0, 0})
        Me.cboX2.Visible = False
        Me.cboX2.ZenkakuOnly = False
        '
        'cboW2
        '
        Me.cboW2.AllowLower = False
        Me.cboW2.AllowNumber = False
        Me.cboW2.AllowUpper = False
        Me.cboW2.DecimalPlace = 0
        Me.cboW2.FormatText = "###,###,###.##"
        Me.cboW2.Fraction_Mode = False
        Me.cboW2.FractionType = 1
        Me.cboW2.HankakuOnly = False
        Me.cboW2.HighlightText = True
        Me.cboW2.Location = New System.Drawing.Point(665, 184)
        Me.cboW2.MaxLength = 20
        Me.cboW2.MaxValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.cboW2.MinValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.cboW2.MustBe = False
        Me.cboW2.Name = "cboW2"
        Me.cboW2.ObjectJpName = ""
        Me.cboW2.PressSearchMode = IT2CommonLib.SearchModeEnum.Form_to_Ctl
        Me.cboW2.Size = New System.Drawing.Size(90, 20)
        Me.cboW2.SplitChr = ":"
        Me.cboW2.SplitMode = IT2CommonLib.SplitModeEnum.Code_only
        Me.cboW2.TabIndex = 910
        Me.cboW2.Text = "0"
        Me.cboW2.TextMode = IT2CommonLib.TextModeEnum.Unknown
        Me.cboW2.ValueText = New Decimal(New Integer() {0, 0, 0, 0})
        Me.cboW2.Visible = False
        Me.cboW2.ZenkakuOnly = False
        '
        'cboV2
        '
        Me.cboV2.AllowLower = False
        Me.cboV2.AllowNumber = False
        Me.cboV2.AllowUpper = False
        Me.cboV2.DecimalPlace = 0
        Me.cboV2.FormatText = "###,###,###.##"
        Me.cboV2.Fraction_Mode = False
        Me.cboV2.FractionType = 1
        Me.cboV2.HankakuOnly = False
        Me.cboV2.HighlightText = True
        Me.cboV2.Location = New System.Drawing.Point(665, 165)
        Me.cboV2.MaxLength = 20
        Me.cboV2.MaxValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.cboV2.MinValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.cboV2.MustBe = False
        Me.cboV2.Name = "cboV2"
        Me.cboV2.ObjectJpName = ""
        Me.cboV2.PressSearchMode = IT2CommonLib.SearchModeEnum.Form_to_Ctl
        Me.cboV2.Size = New System.Drawing.Size(90, 20)
        Me.cboV2.SplitChr = ":"
        Me.cboV2.SplitMode = IT2CommonLib.SplitModeEnum.Code_only
        Me.cboV2.TabIndex = 909
        Me.cboV2.Text = "0"
        Me.cboV2.TextMode = IT2CommonLib.TextModeEnum.Unknown
        Me.cboV2.ValueText = New Decimal(New Integer() {0, 0, 0, 0})
        Me.cboV2.Visible = False
        Me.cboV2.ZenkakuOnly = False
        '
        'cboU2
        '
        Me.cboU2.AllowLower = False
        Me.cboU2.AllowNumber = False
        Me.cboU2.AllowUpper = False
        Me.cboU2.DecimalPlace = 0
        Me.cboU2.FormatText = "###,###,###.##"
        Me.cboU2.Fraction_Mode = False
        Me.cboU2.FractionType = 1
        Me.cboU2.HankakuOnly = False
        Me.cboU2.HighlightText = True
        Me.cboU2.Location = New System.Drawing.Point(665, 146)
        Me.cboU2.MaxLength = 20
        Me.cboU2.MaxValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.cboU2.MinValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.cboU2.MustBe = False
        Me.cboU2.Name = "cboU2"
        Me.cboU2.ObjectJpName = ""
        Me.cboU2.PressSearchMode = IT2CommonLib.SearchModeEnum.Form_to_Ctl
        Me.cboU2.Size = New System.Drawing.Size(90, 20)
        Me.cboU2.SplitChr = ":"
        Me.cboU2.SplitMode = IT2CommonLib.SplitModeEnum.Code_only
        Me.cboU2.TabIndex = 908
        Me.cboU2.Text = "0"
        Me.cboU2.TextMode = IT2CommonLib.TextModeEnum.Unknown
        Me.cboU2.ValueText = New Decimal(New Integer() {0, 0, 0, 0})
        Me.cboU2.Visible = False
        Me.cboU2.ZenkakuOnly = False
        '
        'cboT2
        '
        Me.cboT2.AllowLower = False
        Me.cboT2.AllowNumber = False
        Me.cboT2.AllowUpper = False
        Me.cboT2.DecimalPlace = 0
        Me.cboT2.FormatText = "###,###,###.##"
        Me.cboT2.Fraction_Mode = False
        Me.cboT2.FractionType = 1
        Me.cboT2.HankakuOnly = False
        Me.cboT2.HighlightText = True
        Me.cboT2.Location = New System.Drawing.Point(585, 184)
        Me.cboT2.MaxLength = 20
        Me.cboT2.MaxValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.cboT2.MinValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.cboT2.MustBe = False
        Me.cboT2.Name = "cboT2"
        Me.cboT2.ObjectJpName = ""
        Me.cboT2.PressSearchMode = IT2CommonLib.SearchModeEnum.Form_to_Ctl
        Me.cboT2.Size = New System.Drawing.Size(80, 20)
        Me.cboT2.SplitChr = ":"
        Me.cboT2.SplitMode = IT2CommonLib.SplitModeEnum.Code_only
        Me.cboT2.TabIndex = 907
        Me.cboT2.Text = "0"
        Me.cboT2.TextMode = IT2CommonLib.TextModeEnum.Unknown
        Me.cboT2.ValueText = New Decimal(New Integer() {0, 0, 0, 0})
        Me.cboT2.Visible = False
        Me.cboT2.ZenkakuOnly = False
        '
        'cboS2
        '
        Me.cboS2.AllowLower = False
        Me.cboS2.AllowNumber = False
        Me.cboS2.AllowUpper = False
        Me.cboS2.DecimalPlace = 0
        Me.cboS2.FormatText = "###,###,###.##"
        Me.cboS2.Fraction_Mode = False
        Me.cboS2.FractionType = 1
        Me.cboS2.HankakuOnly = False
        Me.cboS2.HighlightText = True
        Me.cboS2.Location = New System.Drawing.Point(585, 165)
        Me.cboS2.MaxLength = 20
        Me.cboS2.MaxValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.cboS2.MinValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.cboS2.MustBe = False
        Me.cboS2.Name = "cboS2"
        Me.cboS2.ObjectJpName = ""
        Me.cboS2.PressSearchMode = IT2CommonLib.SearchModeEnum.Form_to_Ctl
        Me.cboS2.Size = New System.Drawing.Size(80, 20)
        Me.cboS2.SplitChr = ":"
        Me.cboS2.SplitMode = IT2CommonLib.SplitModeEnum.Code_only
        Me.cboS2.TabIndex = 906
        Me.cboS2.Text = "0"
        Me.cboS2.TextMode = IT2CommonLib.TextModeEnum.Unknown
        Me.cboS2.ValueText = New Decimal(New Integer() {0, 0, 0, 0})
        Me.cboS2.Visible = False
        Me.cboS2.ZenkakuOnly = False
        '
        'cboR2
        '
        Me.cboR2.AllowLower = False
        Me.cboR2.AllowNumber = False
        Me.cboR2.AllowUpper = False
        Me.cboR2.DecimalPlace = 0
        Me.cboR2.FormatText = "###,###,###.##"
        Me.cboR2.Fraction_Mode = False
        Me.cboR2.FractionType = 1
        Me.cboR2.HankakuOnly = False
        Me.cboR2.HighlightText = True
        Me.cboR2.Location = New System.Drawing.Point(585, 146)
        Me.cboR2.MaxLength = 20
        Me.cboR2.MaxValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.cboR2.MinValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.cboR2.MustBe = False
        Me.cboR2.Name = "cboR2"
        Me.cboR2.ObjectJpName = ""
        Me.cboR2.PressSearchMode = IT2CommonLib.SearchModeEnum.Form_to_Ctl
        Me.cboR2.Size = New System.Drawing.Size(80, 20)
        Me.cboR2.SplitChr = ":"
        Me.cboR2.SplitMode = IT2CommonLib.SplitModeEnum.Code_only
        Me.cboR2.TabIndex = 905
        Me.cboR2.Text = "0"
        Me.cboR2.TextMode = IT2CommonLib.TextModeEnum.Unknown
        Me.cboR2.ValueText = New Decimal(New Integer() {0, 0, 0, 0})
        Me.cboR2.Visible = False
        Me.cboR2.ZenkakuOnly = False
        '
        'cboQ2
        '
        Me.cboQ2.AllowLower = False
        Me.cboQ2.AllowNumber = False
        Me.cboQ2.AllowUpper = False
        Me.cboQ2.DecimalPlace = 0
        Me.cboQ2.FormatText = "###,###,###.##"
        Me.cboQ2.Fraction_Mode = False
        Me.cboQ2.FractionType = 1
        Me.cboQ2.HankakuOnly = False
        Me.cboQ2.HighlightText = True
        Me.cboQ2.Location = New System.Drawing.Point(505, 184)
        Me.cboQ2.MaxLength = 20
        Me.cboQ2.MaxValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.cboQ2.MinValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.cboQ2.MustBe = False
        Me.cboQ2.Name = "cboQ2"
        Me.cboQ2.ObjectJpName = ""
        Me.cboQ2.PressSearchMode = IT2CommonLib.SearchModeEnum.Form_to_Ctl
        Me.cboQ2.Size = New System.Drawing.Size(80, 20)
        Me.cboQ2.SplitChr = ":"
        Me.cboQ2.SplitMode = IT2CommonLib.SplitModeEnum.Code_only
        Me.cboQ2.TabIndex = 904
        Me.cboQ2.Text = "0"
        Me.cboQ2.TextMode = IT2CommonLib.TextModeEnum.Unknown
        Me.cboQ2.ValueText = New Decimal(New Integer() {0, 0, 0, 0})
        Me.cboQ2.Visible = False
        Me.cboQ2.ZenkakuOnly = False
        '
        'cboP2
        '
        Me.cboP2.AllowLower = False
        Me.cboP2.AllowNumber = False
        Me.cboP2.AllowUpper = False
        Me.cboP2.DecimalPlace = 0
        Me.cboP2.FormatText = "###,###,###.##"
        Me.cboP2.Fraction_Mode = False
        Me.cboP2.FractionType = 1
        Me.cboP2.HankakuOnly = False
        Me.cboP2.HighlightText = True
        Me.cboP2.Location = New System.Drawing.Point(505, 165)
        Me.cboP2.MaxLength = 20
        Me.cboP2.MaxValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.cboP2.MinValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.cboP2.MustBe = False
        Me.cboP2.Name = "cboP2"
        Me.cboP2.ObjectJpName = ""
        Me.cboP2.PressSearchMode = IT2CommonLib.SearchModeEnum.Form_to_Ctl
        Me.cboP2.Size = New System.Drawing.Size(80, 20)
        Me.cboP2.SplitChr = ":"
        Me.cboP2.SplitMode = IT2CommonLib.SplitModeEnum.Code_only
        Me.cboP2.TabIndex = 903
        Me.cboP2.Text = "0"
        Me.cboP2.TextMode = IT2CommonLib.TextModeEnum.Unknown
        Me.cboP2.ValueText = New Decimal(New Integer() {0, 0, 0, 0})
        Me.cboP2.Visible = False
        Me.cboP2.ZenkakuOnly = False
        '
        'cboO2
        '
        Me.cboO2.AllowLower = False
        Me.cboO2.AllowNumber = False
        Me.cboO2.AllowUpper = False
        Me.cboO2.DecimalPlace = 0
        Me.cboO2.FormatText = "###,###,###.##"
        Me.cboO2.Fraction_Mode = False
        Me.cboO2.FractionType = 1
        Me.cboO2.HankakuOnly = False
        Me.cboO2.HighlightText = True
        Me.cboO2.Location = New System.Drawing.Point(505, 146)
        Me.cboO2.MaxLength = 20
        Me.cboO2.MaxValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.cboO2.MinValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.cboO2.MustBe = False
        Me.cboO2.Name = "cboO2"
        Me.cboO2.ObjectJpName = ""
        Me.cboO2.PressSearchMode = IT2CommonLib.SearchModeEnum.Form_to_Ctl
        Me.cboO2.Size = New System.Drawing.Size(80, 20)
        Me.cboO2.SplitChr = ":"
        Me.cboO2.SplitMode = IT2CommonLib.SplitModeEnum.Code_only
        Me.cboO2.TabIndex = 902
        Me.cboO2.Text = "0"
        Me.cboO2.TextMode = IT2CommonLib.TextModeEnum.Unknown
        Me.cboO2.ValueText = New Decimal(New Integer() {0, 0, 0, 0})
        Me.cboO2.Visible = False
        Me.cboO2.ZenkakuOnly = False
        '
        'cboN2
        '
        Me.cboN2.AllowLower = False
        Me.cboN2.AllowNumber = False
        Me.cboN2.AllowUpper = False
        Me.cboN2.DecimalPlace = 0
        Me.cboN2.FormatText = "###,###,###.##"
    End Sub

End Class
