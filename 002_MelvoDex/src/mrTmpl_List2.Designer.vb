<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
<System.ComponentModel.ToolboxItem(True)> _
Partial Class mrTmpl_List2
    Inherits GrapeCity.Win.MultiRow.Template

    'テンプレートがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Windows フォーム デザイナーで必要です。
    Private components As System.ComponentModel.IContainer
    'メモ: 以下のプロシージャは Windows フォーム デザイナーで必要です。
    'Windows フォーム デザイナーを使用して変更できます。  
    'コード エディターを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim CellStyle43 As GrapeCity.Win.MultiRow.CellStyle = New GrapeCity.Win.MultiRow.CellStyle()
        Dim CellStyle1 As GrapeCity.Win.MultiRow.CellStyle = New GrapeCity.Win.MultiRow.CellStyle()
        Dim CellStyle2 As GrapeCity.Win.MultiRow.CellStyle = New GrapeCity.Win.MultiRow.CellStyle()
        Dim CellStyle3 As GrapeCity.Win.MultiRow.CellStyle = New GrapeCity.Win.MultiRow.CellStyle()
        Dim CellStyle4 As GrapeCity.Win.MultiRow.CellStyle = New GrapeCity.Win.MultiRow.CellStyle()
        Dim CellStyle5 As GrapeCity.Win.MultiRow.CellStyle = New GrapeCity.Win.MultiRow.CellStyle()
        Dim CellStyle6 As GrapeCity.Win.MultiRow.CellStyle = New GrapeCity.Win.MultiRow.CellStyle()
        Dim CellStyle7 As GrapeCity.Win.MultiRow.CellStyle = New GrapeCity.Win.MultiRow.CellStyle()
        Dim CellStyle8 As GrapeCity.Win.MultiRow.CellStyle = New GrapeCity.Win.MultiRow.CellStyle()
        Dim CellStyle9 As GrapeCity.Win.MultiRow.CellStyle = New GrapeCity.Win.MultiRow.CellStyle()
        Dim CellStyle10 As GrapeCity.Win.MultiRow.CellStyle = New GrapeCity.Win.MultiRow.CellStyle()
        Dim CellStyle11 As GrapeCity.Win.MultiRow.CellStyle = New GrapeCity.Win.MultiRow.CellStyle()
        Dim CellStyle12 As GrapeCity.Win.MultiRow.CellStyle = New GrapeCity.Win.MultiRow.CellStyle()
        Dim CellStyle13 As GrapeCity.Win.MultiRow.CellStyle = New GrapeCity.Win.MultiRow.CellStyle()
        Dim CellStyle14 As GrapeCity.Win.MultiRow.CellStyle = New GrapeCity.Win.MultiRow.CellStyle()
        Dim CellStyle15 As GrapeCity.Win.MultiRow.CellStyle = New GrapeCity.Win.MultiRow.CellStyle()
        Dim CellStyle16 As GrapeCity.Win.MultiRow.CellStyle = New GrapeCity.Win.MultiRow.CellStyle()
        Dim CellStyle17 As GrapeCity.Win.MultiRow.CellStyle = New GrapeCity.Win.MultiRow.CellStyle()
        Dim CellStyle18 As GrapeCity.Win.MultiRow.CellStyle = New GrapeCity.Win.MultiRow.CellStyle()
        Dim CellStyle19 As GrapeCity.Win.MultiRow.CellStyle = New GrapeCity.Win.MultiRow.CellStyle()
        Dim CellStyle20 As GrapeCity.Win.MultiRow.CellStyle = New GrapeCity.Win.MultiRow.CellStyle()
        Dim CellStyle21 As GrapeCity.Win.MultiRow.CellStyle = New GrapeCity.Win.MultiRow.CellStyle()
        Dim CellStyle22 As GrapeCity.Win.MultiRow.CellStyle = New GrapeCity.Win.MultiRow.CellStyle()
        Dim CellStyle23 As GrapeCity.Win.MultiRow.CellStyle = New GrapeCity.Win.MultiRow.CellStyle()
        Dim CellStyle24 As GrapeCity.Win.MultiRow.CellStyle = New GrapeCity.Win.MultiRow.CellStyle()
        Dim CellStyle25 As GrapeCity.Win.MultiRow.CellStyle = New GrapeCity.Win.MultiRow.CellStyle()
        Dim CellStyle26 As GrapeCity.Win.MultiRow.CellStyle = New GrapeCity.Win.MultiRow.CellStyle()
        Dim CellStyle27 As GrapeCity.Win.MultiRow.CellStyle = New GrapeCity.Win.MultiRow.CellStyle()
        Dim CellStyle28 As GrapeCity.Win.MultiRow.CellStyle = New GrapeCity.Win.MultiRow.CellStyle()
        Dim CellStyle29 As GrapeCity.Win.MultiRow.CellStyle = New GrapeCity.Win.MultiRow.CellStyle()
        Dim CellStyle30 As GrapeCity.Win.MultiRow.CellStyle = New GrapeCity.Win.MultiRow.CellStyle()
        Dim CellStyle31 As GrapeCity.Win.MultiRow.CellStyle = New GrapeCity.Win.MultiRow.CellStyle()
        Dim CellStyle32 As GrapeCity.Win.MultiRow.CellStyle = New GrapeCity.Win.MultiRow.CellStyle()
        Dim CellStyle33 As GrapeCity.Win.MultiRow.CellStyle = New GrapeCity.Win.MultiRow.CellStyle()
        Dim CellStyle34 As GrapeCity.Win.MultiRow.CellStyle = New GrapeCity.Win.MultiRow.CellStyle()
        Dim CellStyle35 As GrapeCity.Win.MultiRow.CellStyle = New GrapeCity.Win.MultiRow.CellStyle()
        Dim CellStyle36 As GrapeCity.Win.MultiRow.CellStyle = New GrapeCity.Win.MultiRow.CellStyle()
        Dim CellStyle37 As GrapeCity.Win.MultiRow.CellStyle = New GrapeCity.Win.MultiRow.CellStyle()
        Dim CellStyle38 As GrapeCity.Win.MultiRow.CellStyle = New GrapeCity.Win.MultiRow.CellStyle()
        Dim CellStyle39 As GrapeCity.Win.MultiRow.CellStyle = New GrapeCity.Win.MultiRow.CellStyle()
        Dim CellStyle40 As GrapeCity.Win.MultiRow.CellStyle = New GrapeCity.Win.MultiRow.CellStyle()
        Dim CellStyle41 As GrapeCity.Win.MultiRow.CellStyle = New GrapeCity.Win.MultiRow.CellStyle()
        Dim CellStyle42 As GrapeCity.Win.MultiRow.CellStyle = New GrapeCity.Win.MultiRow.CellStyle()
        Dim CellStyle44 As GrapeCity.Win.MultiRow.CellStyle = New GrapeCity.Win.MultiRow.CellStyle()
        Dim CellStyle45 As GrapeCity.Win.MultiRow.CellStyle = New GrapeCity.Win.MultiRow.CellStyle()
        Dim CellStyle46 As GrapeCity.Win.MultiRow.CellStyle = New GrapeCity.Win.MultiRow.CellStyle()
        Me.ColumnHeaderSection1 = New GrapeCity.Win.MultiRow.ColumnHeaderSection()
        Me.HeaderCell1 = New GrapeCity.Win.MultiRow.HeaderCell()
        Me.HeaderCell2 = New GrapeCity.Win.MultiRow.HeaderCell()
        Me.HeaderCell3 = New GrapeCity.Win.MultiRow.HeaderCell()
        Me.HeaderCell4 = New GrapeCity.Win.MultiRow.HeaderCell()
        Me.HeaderCell5 = New GrapeCity.Win.MultiRow.HeaderCell()
        Me.HeaderCell6 = New GrapeCity.Win.MultiRow.HeaderCell()
        Me.HeaderCell7 = New GrapeCity.Win.MultiRow.HeaderCell()
        Me.HeaderCell8 = New GrapeCity.Win.MultiRow.HeaderCell()
        Me.HeaderCell9 = New GrapeCity.Win.MultiRow.HeaderCell()
        Me.HeaderCell10 = New GrapeCity.Win.MultiRow.HeaderCell()
        Me.HeaderCell11 = New GrapeCity.Win.MultiRow.HeaderCell()
        Me.HeaderCell12 = New GrapeCity.Win.MultiRow.HeaderCell()
        Me.HeaderCell13 = New GrapeCity.Win.MultiRow.HeaderCell()
        Me.HeaderCell14 = New GrapeCity.Win.MultiRow.HeaderCell()
        Me.HeaderCell15 = New GrapeCity.Win.MultiRow.HeaderCell()
        Me.HeaderCell16 = New GrapeCity.Win.MultiRow.HeaderCell()
        Me.HeaderCell17 = New GrapeCity.Win.MultiRow.HeaderCell()
        Me.HeaderCell18 = New GrapeCity.Win.MultiRow.HeaderCell()
        Me.HeaderCell19 = New GrapeCity.Win.MultiRow.HeaderCell()
        Me.HeaderCell20 = New GrapeCity.Win.MultiRow.HeaderCell()
        Me.HeaderCell21 = New GrapeCity.Win.MultiRow.HeaderCell()
        Me.HeaderCell22 = New GrapeCity.Win.MultiRow.HeaderCell()
        Me.Txt_Cell1 = New GrapeCity.Win.MultiRow.TextBoxCell()
        Me.Txt_Cell2 = New GrapeCity.Win.MultiRow.TextBoxCell()
        Me.Txt_Cell3 = New GrapeCity.Win.MultiRow.TextBoxCell()
        Me.Txt_Cell4 = New GrapeCity.Win.MultiRow.TextBoxCell()
        Me.Txt_Cell5 = New GrapeCity.Win.MultiRow.TextBoxCell()
        Me.Txt_Cell6 = New GrapeCity.Win.MultiRow.TextBoxCell()
        Me.Txt_Cell7 = New GrapeCity.Win.MultiRow.TextBoxCell()
        Me.Txt_Cell8 = New GrapeCity.Win.MultiRow.TextBoxCell()
        Me.Txt_Cell9 = New GrapeCity.Win.MultiRow.TextBoxCell()
        Me.Txt_Cell10 = New GrapeCity.Win.MultiRow.TextBoxCell()
        Me.Txt_Cell11 = New GrapeCity.Win.MultiRow.TextBoxCell()
        Me.Txt_Cell12 = New GrapeCity.Win.MultiRow.TextBoxCell()
        Me.Txt_Cell13 = New GrapeCity.Win.MultiRow.TextBoxCell()
        Me.Txt_Cell14 = New GrapeCity.Win.MultiRow.TextBoxCell()
        Me.Txt_Cell15 = New GrapeCity.Win.MultiRow.TextBoxCell()
        Me.Txt_Cell16 = New GrapeCity.Win.MultiRow.TextBoxCell()
        Me.Txt_Cell17 = New GrapeCity.Win.MultiRow.TextBoxCell()
        Me.Txt_Cell18 = New GrapeCity.Win.MultiRow.TextBoxCell()
        Me.Txt_Cell19 = New GrapeCity.Win.MultiRow.TextBoxCell()
        Me.Txt_Cell20 = New GrapeCity.Win.MultiRow.TextBoxCell()
        Me.Txt_Cell21 = New GrapeCity.Win.MultiRow.TextBoxCell()
        Me.Txt_Cell22 = New GrapeCity.Win.MultiRow.TextBoxCell()
        CType(Me.Row, GrapeCity.Win.MultiRow.Section).Cells.Add(Me.Txt_Cell1)
        CType(Me.Row, GrapeCity.Win.MultiRow.Section).Cells.Add(Me.Txt_Cell2)
        CType(Me.Row, GrapeCity.Win.MultiRow.Section).Cells.Add(Me.Txt_Cell3)
        CType(Me.Row, GrapeCity.Win.MultiRow.Section).Cells.Add(Me.Txt_Cell4)
        CType(Me.Row, GrapeCity.Win.MultiRow.Section).Cells.Add(Me.Txt_Cell5)
        CType(Me.Row, GrapeCity.Win.MultiRow.Section).Cells.Add(Me.Txt_Cell6)
        CType(Me.Row, GrapeCity.Win.MultiRow.Section).Cells.Add(Me.Txt_Cell7)
        CType(Me.Row, GrapeCity.Win.MultiRow.Section).Cells.Add(Me.Txt_Cell8)
        CType(Me.Row, GrapeCity.Win.MultiRow.Section).Cells.Add(Me.Txt_Cell9)
        CType(Me.Row, GrapeCity.Win.MultiRow.Section).Cells.Add(Me.Txt_Cell10)
        CType(Me.Row, GrapeCity.Win.MultiRow.Section).Cells.Add(Me.Txt_Cell11)
        CType(Me.Row, GrapeCity.Win.MultiRow.Section).Cells.Add(Me.Txt_Cell12)
        CType(Me.Row, GrapeCity.Win.MultiRow.Section).Cells.Add(Me.Txt_Cell13)
        CType(Me.Row, GrapeCity.Win.MultiRow.Section).Cells.Add(Me.Txt_Cell14)
        CType(Me.Row, GrapeCity.Win.MultiRow.Section).Cells.Add(Me.Txt_Cell15)
        CType(Me.Row, GrapeCity.Win.MultiRow.Section).Cells.Add(Me.Txt_Cell16)
        CType(Me.Row, GrapeCity.Win.MultiRow.Section).Cells.Add(Me.Txt_Cell17)
        CType(Me.Row, GrapeCity.Win.MultiRow.Section).Cells.Add(Me.Txt_Cell18)
        CType(Me.Row, GrapeCity.Win.MultiRow.Section).Cells.Add(Me.Txt_Cell19)
        CType(Me.Row, GrapeCity.Win.MultiRow.Section).Cells.Add(Me.Txt_Cell20)
        CType(Me.Row, GrapeCity.Win.MultiRow.Section).Cells.Add(Me.Txt_Cell21)
        CType(Me.Row, GrapeCity.Win.MultiRow.Section).Cells.Add(Me.Txt_Cell22)
        CellStyle43.SelectionBackColor = System.Drawing.Color.Transparent
        CType(Me.Row, GrapeCity.Win.MultiRow.Section).DefaultCellStyle = CellStyle43
        Me.Row.Height = 42
        CType(Me.ColumnHeaderSection1, GrapeCity.Win.MultiRow.Section).Cells.Add(Me.HeaderCell1)
        CType(Me.ColumnHeaderSection1, GrapeCity.Win.MultiRow.Section).Cells.Add(Me.HeaderCell2)
        CType(Me.ColumnHeaderSection1, GrapeCity.Win.MultiRow.Section).Cells.Add(Me.HeaderCell3)
        CType(Me.ColumnHeaderSection1, GrapeCity.Win.MultiRow.Section).Cells.Add(Me.HeaderCell4)
        CType(Me.ColumnHeaderSection1, GrapeCity.Win.MultiRow.Section).Cells.Add(Me.HeaderCell5)
        CType(Me.ColumnHeaderSection1, GrapeCity.Win.MultiRow.Section).Cells.Add(Me.HeaderCell6)
        CType(Me.ColumnHeaderSection1, GrapeCity.Win.MultiRow.Section).Cells.Add(Me.HeaderCell7)
        CType(Me.ColumnHeaderSection1, GrapeCity.Win.MultiRow.Section).Cells.Add(Me.HeaderCell8)
        CType(Me.ColumnHeaderSection1, GrapeCity.Win.MultiRow.Section).Cells.Add(Me.HeaderCell9)
        CType(Me.ColumnHeaderSection1, GrapeCity.Win.MultiRow.Section).Cells.Add(Me.HeaderCell10)
        CType(Me.ColumnHeaderSection1, GrapeCity.Win.MultiRow.Section).Cells.Add(Me.HeaderCell11)
        CType(Me.ColumnHeaderSection1, GrapeCity.Win.MultiRow.Section).Cells.Add(Me.HeaderCell12)
        CType(Me.ColumnHeaderSection1, GrapeCity.Win.MultiRow.Section).Cells.Add(Me.HeaderCell13)
        CType(Me.ColumnHeaderSection1, GrapeCity.Win.MultiRow.Section).Cells.Add(Me.HeaderCell14)
        CType(Me.ColumnHeaderSection1, GrapeCity.Win.MultiRow.Section).Cells.Add(Me.HeaderCell15)
        CType(Me.ColumnHeaderSection1, GrapeCity.Win.MultiRow.Section).Cells.Add(Me.HeaderCell16)
        CType(Me.ColumnHeaderSection1, GrapeCity.Win.MultiRow.Section).Cells.Add(Me.HeaderCell17)
        CType(Me.ColumnHeaderSection1, GrapeCity.Win.MultiRow.Section).Cells.Add(Me.HeaderCell18)
        CType(Me.ColumnHeaderSection1, GrapeCity.Win.MultiRow.Section).Cells.Add(Me.HeaderCell19)
        CType(Me.ColumnHeaderSection1, GrapeCity.Win.MultiRow.Section).Cells.Add(Me.HeaderCell20)
        CType(Me.ColumnHeaderSection1, GrapeCity.Win.MultiRow.Section).Cells.Add(Me.HeaderCell21)
        CType(Me.ColumnHeaderSection1, GrapeCity.Win.MultiRow.Section).Cells.Add(Me.HeaderCell22)
        CellStyle1.SelectionBackColor = System.Drawing.Color.Transparent
        CType(Me.ColumnHeaderSection1, GrapeCity.Win.MultiRow.Section).DefaultCellStyle = CellStyle1
        CType(Me.ColumnHeaderSection1, GrapeCity.Win.MultiRow.Section).Height = 42
        Me.ColumnHeaderSection1.Name = "ColumnHeaderSection1"
        Me.HeaderCell1.Location = New System.Drawing.Point(0, 0)
        Me.HeaderCell1.Name = "HeaderCell1"
        Me.HeaderCell1.Size = New System.Drawing.Size(83, 21)
        CellStyle2.BackColor = System.Drawing.Color.LightSteelBlue
        Me.HeaderCell1.Style = CellStyle2
        Me.HeaderCell1.TabIndex = 0
        Me.HeaderCell2.Location = New System.Drawing.Point(0, 21)
        Me.HeaderCell2.Name = "HeaderCell2"
        Me.HeaderCell2.Size = New System.Drawing.Size(83, 21)
        CellStyle3.BackColor = System.Drawing.Color.LightSteelBlue
        Me.HeaderCell2.Style = CellStyle3
        Me.HeaderCell2.TabIndex = 1
        Me.HeaderCell3.Location = New System.Drawing.Point(83, 0)
        Me.HeaderCell3.Name = "HeaderCell3"
        Me.HeaderCell3.Size = New System.Drawing.Size(84, 21)
        CellStyle4.BackColor = System.Drawing.Color.LightSteelBlue
        Me.HeaderCell3.Style = CellStyle4
        Me.HeaderCell3.TabIndex = 2
        Me.HeaderCell4.Location = New System.Drawing.Point(83, 21)
        Me.HeaderCell4.Name = "HeaderCell4"
        Me.HeaderCell4.Size = New System.Drawing.Size(84, 21)
        CellStyle5.BackColor = System.Drawing.Color.LightSteelBlue
        Me.HeaderCell4.Style = CellStyle5
        Me.HeaderCell4.TabIndex = 3
        Me.HeaderCell5.Location = New System.Drawing.Point(167, 0)
        Me.HeaderCell5.Name = "HeaderCell5"
        Me.HeaderCell5.Size = New System.Drawing.Size(84, 21)
        CellStyle6.BackColor = System.Drawing.Color.LightSteelBlue
        Me.HeaderCell5.Style = CellStyle6
        Me.HeaderCell5.TabIndex = 4
        Me.HeaderCell6.Location = New System.Drawing.Point(167, 21)
        Me.HeaderCell6.Name = "HeaderCell6"
        Me.HeaderCell6.Size = New System.Drawing.Size(84, 21)
        CellStyle7.BackColor = System.Drawing.Color.LightSteelBlue
        Me.HeaderCell6.Style = CellStyle7
        Me.HeaderCell6.TabIndex = 5
        Me.HeaderCell7.Location = New System.Drawing.Point(251, 0)
        Me.HeaderCell7.Name = "HeaderCell7"
        Me.HeaderCell7.Size = New System.Drawing.Size(84, 21)
        CellStyle8.BackColor = System.Drawing.Color.LightSteelBlue
        Me.HeaderCell7.Style = CellStyle8
        Me.HeaderCell7.TabIndex = 6
        Me.HeaderCell8.Location = New System.Drawing.Point(251, 21)
        Me.HeaderCell8.Name = "HeaderCell8"
        Me.HeaderCell8.Size = New System.Drawing.Size(84, 21)
        CellStyle9.BackColor = System.Drawing.Color.LightSteelBlue
        Me.HeaderCell8.Style = CellStyle9
        Me.HeaderCell8.TabIndex = 7
        Me.HeaderCell9.Location = New System.Drawing.Point(335, 0)
        Me.HeaderCell9.Name = "HeaderCell9"
        Me.HeaderCell9.Size = New System.Drawing.Size(84, 21)
        CellStyle10.BackColor = System.Drawing.Color.LightSteelBlue
        Me.HeaderCell9.Style = CellStyle10
        Me.HeaderCell9.TabIndex = 8
        Me.HeaderCell10.Location = New System.Drawing.Point(335, 21)
        Me.HeaderCell10.Name = "HeaderCell10"
        Me.HeaderCell10.Size = New System.Drawing.Size(84, 21)
        CellStyle11.BackColor = System.Drawing.Color.LightSteelBlue
        Me.HeaderCell10.Style = CellStyle11
        Me.HeaderCell10.TabIndex = 9
        Me.HeaderCell11.Location = New System.Drawing.Point(419, 0)
        Me.HeaderCell11.Name = "HeaderCell11"
        Me.HeaderCell11.Size = New System.Drawing.Size(84, 21)
        CellStyle12.BackColor = System.Drawing.Color.LightSteelBlue
        Me.HeaderCell11.Style = CellStyle12
        Me.HeaderCell11.TabIndex = 10
        Me.HeaderCell12.Location = New System.Drawing.Point(419, 21)
        Me.HeaderCell12.Name = "HeaderCell12"
        Me.HeaderCell12.Size = New System.Drawing.Size(84, 21)
        CellStyle13.BackColor = System.Drawing.Color.LightSteelBlue
        Me.HeaderCell12.Style = CellStyle13
        Me.HeaderCell12.TabIndex = 11
        Me.HeaderCell13.Location = New System.Drawing.Point(503, 0)
        Me.HeaderCell13.Name = "HeaderCell13"
        Me.HeaderCell13.Size = New System.Drawing.Size(84, 21)
        CellStyle14.BackColor = System.Drawing.Color.LightSteelBlue
        Me.HeaderCell13.Style = CellStyle14
        Me.HeaderCell13.TabIndex = 12
        Me.HeaderCell14.Location = New System.Drawing.Point(503, 21)
        Me.HeaderCell14.Name = "HeaderCell14"
        Me.HeaderCell14.Size = New System.Drawing.Size(84, 21)
        CellStyle15.BackColor = System.Drawing.Color.LightSteelBlue
        Me.HeaderCell14.Style = CellStyle15
        Me.HeaderCell14.TabIndex = 13
        Me.HeaderCell15.Location = New System.Drawing.Point(587, 0)
        Me.HeaderCell15.Name = "HeaderCell15"
        Me.HeaderCell15.Size = New System.Drawing.Size(84, 21)
        CellStyle16.BackColor = System.Drawing.Color.LightSteelBlue
        Me.HeaderCell15.Style = CellStyle16
        Me.HeaderCell15.TabIndex = 14
        Me.HeaderCell16.Location = New System.Drawing.Point(587, 21)
        Me.HeaderCell16.Name = "HeaderCell16"
        Me.HeaderCell16.Size = New System.Drawing.Size(84, 21)
        CellStyle17.BackColor = System.Drawing.Color.LightSteelBlue
        Me.HeaderCell16.Style = CellStyle17
        Me.HeaderCell16.TabIndex = 15
        Me.HeaderCell17.Location = New System.Drawing.Point(671, 0)
        Me.HeaderCell17.Name = "HeaderCell17"
        Me.HeaderCell17.Size = New System.Drawing.Size(84, 21)
        CellStyle18.BackColor = System.Drawing.Color.LightSteelBlue
        Me.HeaderCell17.Style = CellStyle18
        Me.HeaderCell17.TabIndex = 16
        Me.HeaderCell18.Location = New System.Drawing.Point(671, 21)
        Me.HeaderCell18.Name = "HeaderCell18"
        Me.HeaderCell18.Size = New System.Drawing.Size(84, 21)
        CellStyle19.BackColor = System.Drawing.Color.LightSteelBlue
        Me.HeaderCell18.Style = CellStyle19
        Me.HeaderCell18.TabIndex = 17
        Me.HeaderCell19.Location = New System.Drawing.Point(755, 0)
        Me.HeaderCell19.Name = "HeaderCell19"
        Me.HeaderCell19.Size = New System.Drawing.Size(84, 21)
        CellStyle20.BackColor = System.Drawing.Color.LightSteelBlue
        Me.HeaderCell19.Style = CellStyle20
        Me.HeaderCell19.TabIndex = 18
        Me.HeaderCell20.Location = New System.Drawing.Point(755, 21)
        Me.HeaderCell20.Name = "HeaderCell20"
        Me.HeaderCell20.Size = New System.Drawing.Size(84, 21)
        CellStyle21.BackColor = System.Drawing.Color.LightSteelBlue
        Me.HeaderCell20.Style = CellStyle21
        Me.HeaderCell20.TabIndex = 19
        Me.HeaderCell21.Location = New System.Drawing.Point(839, 0)
        Me.HeaderCell21.Name = "HeaderCell21"
        Me.HeaderCell21.Size = New System.Drawing.Size(84, 21)
        CellStyle22.BackColor = System.Drawing.Color.LightSteelBlue
        Me.HeaderCell21.Style = CellStyle22
        Me.HeaderCell21.TabIndex = 20
        Me.HeaderCell22.Location = New System.Drawing.Point(839, 21)
        Me.HeaderCell22.Name = "HeaderCell22"
        Me.HeaderCell22.Size = New System.Drawing.Size(84, 21)
        CellStyle23.BackColor = System.Drawing.Color.LightSteelBlue
        Me.HeaderCell22.Style = CellStyle23
        Me.HeaderCell22.TabIndex = 21
        Me.Txt_Cell1.DataField = "Column2"
        Me.Txt_Cell1.Location = New System.Drawing.Point(0, 0)
        Me.Txt_Cell1.Name = "Txt_Cell1"
        Me.Txt_Cell1.Size = New System.Drawing.Size(83, 21)
        CellStyle24.Format = "C2"
        CellStyle24.UseCompatibleTextRendering = GrapeCity.Win.MultiRow.MultiRowTriState.[True]
        Me.Txt_Cell1.Style = CellStyle24
        Me.Txt_Cell1.TabIndex = 0
        Me.Txt_Cell2.DataField = "Column2"
        Me.Txt_Cell2.Location = New System.Drawing.Point(0, 21)
        Me.Txt_Cell2.Name = "Txt_Cell2"
        Me.Txt_Cell2.Size = New System.Drawing.Size(83, 21)
        CellStyle25.Format = "C2"
        CellStyle25.UseCompatibleTextRendering = GrapeCity.Win.MultiRow.MultiRowTriState.[True]
        Me.Txt_Cell2.Style = CellStyle25
        Me.Txt_Cell2.TabIndex = 1
        Me.Txt_Cell3.DataField = "Column2"
        Me.Txt_Cell3.Location = New System.Drawing.Point(83, 0)
        Me.Txt_Cell3.Name = "Txt_Cell3"
        Me.Txt_Cell3.Size = New System.Drawing.Size(84, 21)
        CellStyle26.Format = "C2"
        CellStyle26.UseCompatibleTextRendering = GrapeCity.Win.MultiRow.MultiRowTriState.[True]
        Me.Txt_Cell3.Style = CellStyle26
        Me.Txt_Cell3.TabIndex = 2
        Me.Txt_Cell4.DataField = "Column2"
        Me.Txt_Cell4.Location = New System.Drawing.Point(83, 21)
        Me.Txt_Cell4.Name = "Txt_Cell4"
        Me.Txt_Cell4.Size = New System.Drawing.Size(84, 21)
        CellStyle27.Format = "C2"
        CellStyle27.UseCompatibleTextRendering = GrapeCity.Win.MultiRow.MultiRowTriState.[True]
        Me.Txt_Cell4.Style = CellStyle27
        Me.Txt_Cell4.TabIndex = 3
        Me.Txt_Cell5.DataField = "Column2"
        Me.Txt_Cell5.Location = New System.Drawing.Point(167, 0)
        Me.Txt_Cell5.Name = "Txt_Cell5"
        Me.Txt_Cell5.Size = New System.Drawing.Size(84, 21)
        CellStyle28.Format = "C2"
        CellStyle28.UseCompatibleTextRendering = GrapeCity.Win.MultiRow.MultiRowTriState.[True]
        Me.Txt_Cell5.Style = CellStyle28
        Me.Txt_Cell5.TabIndex = 4
        Me.Txt_Cell6.DataField = "Column2"
        Me.Txt_Cell6.Location = New System.Drawing.Point(167, 21)
        Me.Txt_Cell6.Name = "Txt_Cell6"
        Me.Txt_Cell6.Size = New System.Drawing.Size(84, 21)
        CellStyle29.Format = "C2"
        CellStyle29.UseCompatibleTextRendering = GrapeCity.Win.MultiRow.MultiRowTriState.[True]
        Me.Txt_Cell6.Style = CellStyle29
        Me.Txt_Cell6.TabIndex = 5
        Me.Txt_Cell7.DataField = "Column2"
        Me.Txt_Cell7.Location = New System.Drawing.Point(251, 0)
        Me.Txt_Cell7.Name = "Txt_Cell7"
        Me.Txt_Cell7.Size = New System.Drawing.Size(84, 21)
        CellStyle30.Format = "C2"
        CellStyle30.UseCompatibleTextRendering = GrapeCity.Win.MultiRow.MultiRowTriState.[True]
        Me.Txt_Cell7.Style = CellStyle30
        Me.Txt_Cell7.TabIndex = 6
        Me.Txt_Cell8.DataField = "Column2"
        Me.Txt_Cell8.Location = New System.Drawing.Point(251, 21)
        Me.Txt_Cell8.Name = "Txt_Cell8"
        Me.Txt_Cell8.Size = New System.Drawing.Size(84, 21)
        CellStyle31.Format = "C2"
        CellStyle31.UseCompatibleTextRendering = GrapeCity.Win.MultiRow.MultiRowTriState.[True]
        Me.Txt_Cell8.Style = CellStyle31
        Me.Txt_Cell8.TabIndex = 7
        Me.Txt_Cell9.DataField = "Column2"
        Me.Txt_Cell9.Location = New System.Drawing.Point(335, 0)
        Me.Txt_Cell9.Name = "Txt_Cell9"
        Me.Txt_Cell9.Size = New System.Drawing.Size(84, 21)
        CellStyle32.Format = "C2"
        CellStyle32.UseCompatibleTextRendering = GrapeCity.Win.MultiRow.MultiRowTriState.[True]
        Me.Txt_Cell9.Style = CellStyle32
        Me.Txt_Cell9.TabIndex = 8
        Me.Txt_Cell10.DataField = "Column2"
        Me.Txt_Cell10.Location = New System.Drawing.Point(335, 21)
        Me.Txt_Cell10.Name = "Txt_Cell10"
        Me.Txt_Cell10.Size = New System.Drawing.Size(84, 21)
        CellStyle33.Format = "C2"
        CellStyle33.UseCompatibleTextRendering = GrapeCity.Win.MultiRow.MultiRowTriState.[True]
        Me.Txt_Cell10.Style = CellStyle33
        Me.Txt_Cell10.TabIndex = 9
        Me.Txt_Cell11.DataField = "Column2"
        Me.Txt_Cell11.Location = New System.Drawing.Point(419, 0)
        Me.Txt_Cell11.Name = "Txt_Cell11"
        Me.Txt_Cell11.Size = New System.Drawing.Size(84, 21)
        CellStyle34.Format = "C2"
        CellStyle34.UseCompatibleTextRendering = GrapeCity.Win.MultiRow.MultiRowTriState.[True]
        Me.Txt_Cell11.Style = CellStyle34
        Me.Txt_Cell11.TabIndex = 10
        Me.Txt_Cell12.DataField = "Column2"
        Me.Txt_Cell12.Location = New System.Drawing.Point(419, 21)
        Me.Txt_Cell12.Name = "Txt_Cell12"
        Me.Txt_Cell12.Size = New System.Drawing.Size(84, 21)
        CellStyle35.Format = "C2"
        CellStyle35.UseCompatibleTextRendering = GrapeCity.Win.MultiRow.MultiRowTriState.[True]
        Me.Txt_Cell12.Style = CellStyle35
        Me.Txt_Cell12.TabIndex = 11
        Me.Txt_Cell13.DataField = "Column2"
        Me.Txt_Cell13.Location = New System.Drawing.Point(503, 0)
        Me.Txt_Cell13.Name = "Txt_Cell13"
        Me.Txt_Cell13.Size = New System.Drawing.Size(84, 21)
        CellStyle36.Format = "C2"
        CellStyle36.UseCompatibleTextRendering = GrapeCity.Win.MultiRow.MultiRowTriState.[True]
        Me.Txt_Cell13.Style = CellStyle36
        Me.Txt_Cell13.TabIndex = 12
        Me.Txt_Cell14.DataField = "Column2"
        Me.Txt_Cell14.Location = New System.Drawing.Point(503, 21)
        Me.Txt_Cell14.Name = "Txt_Cell14"
        Me.Txt_Cell14.Size = New System.Drawing.Size(84, 21)
        CellStyle37.Format = "C2"
        CellStyle37.UseCompatibleTextRendering = GrapeCity.Win.MultiRow.MultiRowTriState.[True]
        Me.Txt_Cell14.Style = CellStyle37
        Me.Txt_Cell14.TabIndex = 13
        Me.Txt_Cell15.DataField = "Column2"
        Me.Txt_Cell15.Location = New System.Drawing.Point(587, 0)
        Me.Txt_Cell15.Name = "Txt_Cell15"
        Me.Txt_Cell15.Size = New System.Drawing.Size(84, 21)
        CellStyle38.Format = "C2"
        CellStyle38.UseCompatibleTextRendering = GrapeCity.Win.MultiRow.MultiRowTriState.[True]
        Me.Txt_Cell15.Style = CellStyle38
        Me.Txt_Cell15.TabIndex = 14
        Me.Txt_Cell16.DataField = "Column2"
        Me.Txt_Cell16.Location = New System.Drawing.Point(587, 21)
        Me.Txt_Cell16.Name = "Txt_Cell16"
        Me.Txt_Cell16.Size = New System.Drawing.Size(84, 21)
        CellStyle39.Format = "C2"
        CellStyle39.UseCompatibleTextRendering = GrapeCity.Win.MultiRow.MultiRowTriState.[True]
        Me.Txt_Cell16.Style = CellStyle39
        Me.Txt_Cell16.TabIndex = 15
        Me.Txt_Cell17.DataField = "Column2"
        Me.Txt_Cell17.Location = New System.Drawing.Point(671, 0)
        Me.Txt_Cell17.Name = "Txt_Cell17"
        Me.Txt_Cell17.Size = New System.Drawing.Size(84, 21)
        CellStyle40.Format = "C2"
        CellStyle40.UseCompatibleTextRendering = GrapeCity.Win.MultiRow.MultiRowTriState.[True]
        Me.Txt_Cell17.Style = CellStyle40
        Me.Txt_Cell17.TabIndex = 16
        Me.Txt_Cell18.DataField = "Column2"
        Me.Txt_Cell18.Location = New System.Drawing.Point(671, 21)
        Me.Txt_Cell18.Name = "Txt_Cell18"
        Me.Txt_Cell18.Size = New System.Drawing.Size(84, 21)
        CellStyle41.Format = "C2"
        CellStyle41.UseCompatibleTextRendering = GrapeCity.Win.MultiRow.MultiRowTriState.[True]
        Me.Txt_Cell18.Style = CellStyle41
        Me.Txt_Cell18.TabIndex = 17
        Me.Txt_Cell19.DataField = "Column2"
        Me.Txt_Cell19.Location = New System.Drawing.Point(755, 0)
        Me.Txt_Cell19.Name = "Txt_Cell19"
        Me.Txt_Cell19.Size = New System.Drawing.Size(84, 21)
        CellStyle42.Format = "C2"
        CellStyle42.UseCompatibleTextRendering = GrapeCity.Win.MultiRow.MultiRowTriState.[True]
        Me.Txt_Cell19.Style = CellStyle42
        Me.Txt_Cell19.TabIndex = 18
        Me.Txt_Cell20.DataField = "Column2"
        Me.Txt_Cell20.Location = New System.Drawing.Point(755, 21)
        Me.Txt_Cell20.Name = "Txt_Cell20"
        Me.Txt_Cell20.Size = New System.Drawing.Size(84, 21)
        CellStyle44.Format = "C2"
        CellStyle44.UseCompatibleTextRendering = GrapeCity.Win.MultiRow.MultiRowTriState.[True]
        Me.Txt_Cell20.Style = CellStyle44
        Me.Txt_Cell20.TabIndex = 19
        Me.Txt_Cell21.DataField = "Column2"
        Me.Txt_Cell21.Location = New System.Drawing.Point(839, 0)
        Me.Txt_Cell21.Name = "Txt_Cell21"
        Me.Txt_Cell21.Size = New System.Drawing.Size(84, 21)
        CellStyle45.Format = "C2"
        CellStyle45.UseCompatibleTextRendering = GrapeCity.Win.MultiRow.MultiRowTriState.[True]
        Me.Txt_Cell21.Style = CellStyle45
        Me.Txt_Cell21.TabIndex = 20
        Me.Txt_Cell22.DataField = "Column2"
        Me.Txt_Cell22.Location = New System.Drawing.Point(839, 21)
        Me.Txt_Cell22.Name = "Txt_Cell22"
        Me.Txt_Cell22.Size = New System.Drawing.Size(84, 21)
        CellStyle46.Format = "C2"
        CellStyle46.UseCompatibleTextRendering = GrapeCity.Win.MultiRow.MultiRowTriState.[True]
        Me.Txt_Cell22.Style = CellStyle46
        Me.Txt_Cell22.TabIndex = 21
        Me.ColumnHeaders.AddRange(New GrapeCity.Win.MultiRow.ColumnHeaderSection() {Me.ColumnHeaderSection1})
        Me.Width = 923

    End Sub
    Friend WithEvents Txt_Cell1 As GrapeCity.Win.MultiRow.TextBoxCell
    Friend WithEvents HeaderCell1 As GrapeCity.Win.MultiRow.HeaderCell
    Friend WithEvents HeaderCell2 As GrapeCity.Win.MultiRow.HeaderCell
    Friend WithEvents HeaderCell3 As GrapeCity.Win.MultiRow.HeaderCell
    Friend WithEvents HeaderCell4 As GrapeCity.Win.MultiRow.HeaderCell
    Friend WithEvents HeaderCell5 As GrapeCity.Win.MultiRow.HeaderCell
    Friend WithEvents HeaderCell6 As GrapeCity.Win.MultiRow.HeaderCell
    Friend WithEvents HeaderCell7 As GrapeCity.Win.MultiRow.HeaderCell
    Friend WithEvents HeaderCell8 As GrapeCity.Win.MultiRow.HeaderCell
    Friend WithEvents HeaderCell9 As GrapeCity.Win.MultiRow.HeaderCell
    Friend WithEvents HeaderCell10 As GrapeCity.Win.MultiRow.HeaderCell
    Friend WithEvents HeaderCell11 As GrapeCity.Win.MultiRow.HeaderCell
    Friend WithEvents HeaderCell12 As GrapeCity.Win.MultiRow.HeaderCell
    Friend WithEvents HeaderCell13 As GrapeCity.Win.MultiRow.HeaderCell
    Friend WithEvents HeaderCell14 As GrapeCity.Win.MultiRow.HeaderCell
    Friend WithEvents HeaderCell15 As GrapeCity.Win.MultiRow.HeaderCell
    Friend WithEvents HeaderCell16 As GrapeCity.Win.MultiRow.HeaderCell
    Friend WithEvents HeaderCell17 As GrapeCity.Win.MultiRow.HeaderCell
    Friend WithEvents HeaderCell18 As GrapeCity.Win.MultiRow.HeaderCell
    Friend WithEvents HeaderCell19 As GrapeCity.Win.MultiRow.HeaderCell
    Friend WithEvents HeaderCell20 As GrapeCity.Win.MultiRow.HeaderCell
    Friend WithEvents HeaderCell21 As GrapeCity.Win.MultiRow.HeaderCell
    Friend WithEvents HeaderCell22 As GrapeCity.Win.MultiRow.HeaderCell
    Private WithEvents ColumnHeaderSection1 As GrapeCity.Win.MultiRow.ColumnHeaderSection
    Friend WithEvents Txt_Cell2 As GrapeCity.Win.MultiRow.TextBoxCell
    Friend WithEvents Txt_Cell3 As GrapeCity.Win.MultiRow.TextBoxCell
    Friend WithEvents Txt_Cell4 As GrapeCity.Win.MultiRow.TextBoxCell
    Friend WithEvents Txt_Cell5 As GrapeCity.Win.MultiRow.TextBoxCell
    Friend WithEvents Txt_Cell6 As GrapeCity.Win.MultiRow.TextBoxCell
    Friend WithEvents Txt_Cell7 As GrapeCity.Win.MultiRow.TextBoxCell
    Friend WithEvents Txt_Cell8 As GrapeCity.Win.MultiRow.TextBoxCell
    Friend WithEvents Txt_Cell9 As GrapeCity.Win.MultiRow.TextBoxCell
    Friend WithEvents Txt_Cell10 As GrapeCity.Win.MultiRow.TextBoxCell
    Friend WithEvents Txt_Cell11 As GrapeCity.Win.MultiRow.TextBoxCell
    Friend WithEvents Txt_Cell12 As GrapeCity.Win.MultiRow.TextBoxCell
    Friend WithEvents Txt_Cell13 As GrapeCity.Win.MultiRow.TextBoxCell
    Friend WithEvents Txt_Cell14 As GrapeCity.Win.MultiRow.TextBoxCell
    Friend WithEvents Txt_Cell15 As GrapeCity.Win.MultiRow.TextBoxCell
    Friend WithEvents Txt_Cell16 As GrapeCity.Win.MultiRow.TextBoxCell
    Friend WithEvents Txt_Cell17 As GrapeCity.Win.MultiRow.TextBoxCell
    Friend WithEvents Txt_Cell18 As GrapeCity.Win.MultiRow.TextBoxCell
    Friend WithEvents Txt_Cell19 As GrapeCity.Win.MultiRow.TextBoxCell
    Friend WithEvents Txt_Cell20 As GrapeCity.Win.MultiRow.TextBoxCell
    Friend WithEvents Txt_Cell21 As GrapeCity.Win.MultiRow.TextBoxCell
    Friend WithEvents Txt_Cell22 As GrapeCity.Win.MultiRow.TextBoxCell

End Class
