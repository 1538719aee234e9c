<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class mrTmpl_EDIList
    Inherits GrapeCity.Win.MultiRow.Template

    'Component 覆寫 Dispose 以清除元件清單。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    '為 Windows Form 設計工具的必要項
    Private components As System.ComponentModel.IContainer

    '注意: 以下為 Windows Form 設計工具所需的程序
    '可以使用 Windows Form 設計工具進行修改。
    '請不要使用程式碼編輯器進行修改。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim Border2 As GrapeCity.Win.MultiRow.Border = New GrapeCity.Win.MultiRow.Border()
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
        Me.Chk_Cell1 = New GrapeCity.Win.MultiRow.CheckBoxCell()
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
        Me.HeaderCell13 = New GrapeCity.Win.MultiRow.HeaderCell()
        Me.HeaderCell14 = New GrapeCity.Win.MultiRow.HeaderCell()
        Me.HeaderCell15 = New GrapeCity.Win.MultiRow.HeaderCell()
        Me.HeaderCell16 = New GrapeCity.Win.MultiRow.HeaderCell()
        Me.HeaderCell17 = New GrapeCity.Win.MultiRow.HeaderCell()
        Me.HeaderCell18 = New GrapeCity.Win.MultiRow.HeaderCell()
        Me.HeaderCell19 = New GrapeCity.Win.MultiRow.HeaderCell()
        Me.HeaderCell20 = New GrapeCity.Win.MultiRow.HeaderCell()
        Me.HeaderCell11 = New GrapeCity.Win.MultiRow.HeaderCell()
        Me.HeaderCell21 = New GrapeCity.Win.MultiRow.HeaderCell()
        Me.HeaderCell12 = New GrapeCity.Win.MultiRow.HeaderCell()
        Me.HeaderCell22 = New GrapeCity.Win.MultiRow.HeaderCell()
        Me.Cbo_Cell4 = New GrapeCity.Win.MultiRow.ComboBoxCell()
        Me.Cbo_Cell5 = New GrapeCity.Win.MultiRow.ComboBoxCell()
        Me.Cbo_Cell6 = New GrapeCity.Win.MultiRow.ComboBoxCell()
        Me.Cbo_Cell9 = New GrapeCity.Win.MultiRow.ComboBoxCell()
        Me.Cbo_Cell10 = New GrapeCity.Win.MultiRow.ComboBoxCell()
        Me.Cbo_Cell11 = New GrapeCity.Win.MultiRow.ComboBoxCell()
        Me.Btn_Cell12 = New GrapeCity.Win.MultiRow.ButtonCell()
        Me.Cbo_Cell20 = New GrapeCity.Win.MultiRow.ComboBoxCell()
        Me.Txt_Cell2 = New GrapeCity.Win.MultiRow.TextBoxCell()
        Me.Txt_Cell7 = New GrapeCity.Win.MultiRow.TextBoxCell()
        Me.Txt_Cell8 = New GrapeCity.Win.MultiRow.TextBoxCell()
        Me.Txt_Cell13 = New GrapeCity.Win.MultiRow.TextBoxCell()
        Me.Txt_Cell14 = New GrapeCity.Win.MultiRow.TextBoxCell()
        Me.Txt_Cell15 = New GrapeCity.Win.MultiRow.TextBoxCell()
        Me.Txt_Cell16 = New GrapeCity.Win.MultiRow.TextBoxCell()
        Me.Txt_Cell17 = New GrapeCity.Win.MultiRow.TextBoxCell()
        Me.Txt_Cell18 = New GrapeCity.Win.MultiRow.TextBoxCell()
        Me.Txt_Cell19 = New GrapeCity.Win.MultiRow.TextBoxCell()
        Me.Txt_Cell21 = New GrapeCity.Win.MultiRow.TextBoxCell()
        Me.Txt_Cell9 = New GrapeCity.Win.MultiRow.TextBoxCell()
        Me.Txt_Cell10 = New GrapeCity.Win.MultiRow.TextBoxCell()
        Me.Txt_Cell11 = New GrapeCity.Win.MultiRow.TextBoxCell()
        Me.Txt_Cell20 = New GrapeCity.Win.MultiRow.TextBoxCell()
        Me.Txt_Cell22 = New GrapeCity.Win.MultiRow.TextBoxCell()
        Me.Txt_Cell3 = New GrapeCity.Win.MultiRow.TextBoxCell()
        '
        'Row
        '
        Border2.Bottom = New GrapeCity.Win.MultiRow.Line(CType(6, GrapeCity.Win.MultiRow.LineStyle), System.Drawing.Color.Blue)
        CType(Me.Row, GrapeCity.Win.MultiRow.Section).Border = Border2
        CType(Me.Row, GrapeCity.Win.MultiRow.Section).Cells.Add(Me.Chk_Cell1)
        CType(Me.Row, GrapeCity.Win.MultiRow.Section).Cells.Add(Me.Txt_Cell2)
        CType(Me.Row, GrapeCity.Win.MultiRow.Section).Cells.Add(Me.Txt_Cell22)
        CType(Me.Row, GrapeCity.Win.MultiRow.Section).Cells.Add(Me.Txt_Cell3)
        CType(Me.Row, GrapeCity.Win.MultiRow.Section).Cells.Add(Me.Txt_Cell13)
        CType(Me.Row, GrapeCity.Win.MultiRow.Section).Cells.Add(Me.Cbo_Cell4)
        CType(Me.Row, GrapeCity.Win.MultiRow.Section).Cells.Add(Me.Txt_Cell14)
        CType(Me.Row, GrapeCity.Win.MultiRow.Section).Cells.Add(Me.Cbo_Cell5)
        CType(Me.Row, GrapeCity.Win.MultiRow.Section).Cells.Add(Me.Txt_Cell15)
        CType(Me.Row, GrapeCity.Win.MultiRow.Section).Cells.Add(Me.Cbo_Cell6)
        CType(Me.Row, GrapeCity.Win.MultiRow.Section).Cells.Add(Me.Txt_Cell16)
        CType(Me.Row, GrapeCity.Win.MultiRow.Section).Cells.Add(Me.Txt_Cell7)
        CType(Me.Row, GrapeCity.Win.MultiRow.Section).Cells.Add(Me.Txt_Cell17)
        CType(Me.Row, GrapeCity.Win.MultiRow.Section).Cells.Add(Me.Txt_Cell8)
        CType(Me.Row, GrapeCity.Win.MultiRow.Section).Cells.Add(Me.Txt_Cell18)
        CType(Me.Row, GrapeCity.Win.MultiRow.Section).Cells.Add(Me.Txt_Cell9)
        CType(Me.Row, GrapeCity.Win.MultiRow.Section).Cells.Add(Me.Cbo_Cell9)
        CType(Me.Row, GrapeCity.Win.MultiRow.Section).Cells.Add(Me.Txt_Cell19)
        CType(Me.Row, GrapeCity.Win.MultiRow.Section).Cells.Add(Me.Cbo_Cell10)
        CType(Me.Row, GrapeCity.Win.MultiRow.Section).Cells.Add(Me.Txt_Cell10)
        CType(Me.Row, GrapeCity.Win.MultiRow.Section).Cells.Add(Me.Txt_Cell20)
        CType(Me.Row, GrapeCity.Win.MultiRow.Section).Cells.Add(Me.Cbo_Cell20)
        CType(Me.Row, GrapeCity.Win.MultiRow.Section).Cells.Add(Me.Txt_Cell11)
        CType(Me.Row, GrapeCity.Win.MultiRow.Section).Cells.Add(Me.Cbo_Cell11)
        CType(Me.Row, GrapeCity.Win.MultiRow.Section).Cells.Add(Me.Txt_Cell21)
        CType(Me.Row, GrapeCity.Win.MultiRow.Section).Cells.Add(Me.Btn_Cell12)
        CellStyle1.SelectionBackColor = System.Drawing.Color.Transparent
        CType(Me.Row, GrapeCity.Win.MultiRow.Section).DefaultCellStyle = CellStyle1
        Me.Row.Height = 42
        '
        'Chk_Cell1
        '
        Me.Chk_Cell1.CheckAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.Chk_Cell1.DataField = "Column1"
        Me.Chk_Cell1.Location = New System.Drawing.Point(0, 0)
        Me.Chk_Cell1.Name = "Chk_Cell1"
        Me.Chk_Cell1.Size = New System.Drawing.Size(33, 42)
        Me.Chk_Cell1.Style = CellStyle2
        Me.Chk_Cell1.TabIndex = 1
        '
        'ColumnHeaderSection1
        '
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
        CType(Me.ColumnHeaderSection1, GrapeCity.Win.MultiRow.Section).Cells.Add(Me.HeaderCell13)
        CType(Me.ColumnHeaderSection1, GrapeCity.Win.MultiRow.Section).Cells.Add(Me.HeaderCell14)
        CType(Me.ColumnHeaderSection1, GrapeCity.Win.MultiRow.Section).Cells.Add(Me.HeaderCell15)
        CType(Me.ColumnHeaderSection1, GrapeCity.Win.MultiRow.Section).Cells.Add(Me.HeaderCell16)
        CType(Me.ColumnHeaderSection1, GrapeCity.Win.MultiRow.Section).Cells.Add(Me.HeaderCell17)
        CType(Me.ColumnHeaderSection1, GrapeCity.Win.MultiRow.Section).Cells.Add(Me.HeaderCell18)
        CType(Me.ColumnHeaderSection1, GrapeCity.Win.MultiRow.Section).Cells.Add(Me.HeaderCell19)
        CType(Me.ColumnHeaderSection1, GrapeCity.Win.MultiRow.Section).Cells.Add(Me.HeaderCell20)
        CType(Me.ColumnHeaderSection1, GrapeCity.Win.MultiRow.Section).Cells.Add(Me.HeaderCell11)
        CType(Me.ColumnHeaderSection1, GrapeCity.Win.MultiRow.Section).Cells.Add(Me.HeaderCell21)
        CType(Me.ColumnHeaderSection1, GrapeCity.Win.MultiRow.Section).Cells.Add(Me.HeaderCell12)
        CType(Me.ColumnHeaderSection1, GrapeCity.Win.MultiRow.Section).Cells.Add(Me.HeaderCell22)
        CellStyle3.SelectionBackColor = System.Drawing.Color.Transparent
        CType(Me.ColumnHeaderSection1, GrapeCity.Win.MultiRow.Section).DefaultCellStyle = CellStyle3
        CType(Me.ColumnHeaderSection1, GrapeCity.Win.MultiRow.Section).Height = 42
        Me.ColumnHeaderSection1.Name = "ColumnHeaderSection1"
        '
        'HeaderCell1
        '
        Me.HeaderCell1.Location = New System.Drawing.Point(0, 0)
        Me.HeaderCell1.Name = "HeaderCell1"
        Me.HeaderCell1.Size = New System.Drawing.Size(33, 42)
        CellStyle4.BackColor = System.Drawing.Color.LightSteelBlue
        Me.HeaderCell1.Style = CellStyle4
        Me.HeaderCell1.TabIndex = 1
        '
        'HeaderCell2
        '
        Me.HeaderCell2.Location = New System.Drawing.Point(33, 0)
        Me.HeaderCell2.Name = "HeaderCell2"
        Me.HeaderCell2.Size = New System.Drawing.Size(65, 21)
        CellStyle5.BackColor = System.Drawing.Color.LightSteelBlue
        Me.HeaderCell2.Style = CellStyle5
        Me.HeaderCell2.TabIndex = 2
        '
        'HeaderCell3
        '
        Me.HeaderCell3.Location = New System.Drawing.Point(98, 0)
        Me.HeaderCell3.Name = "HeaderCell3"
        Me.HeaderCell3.Size = New System.Drawing.Size(78, 21)
        CellStyle6.BackColor = System.Drawing.Color.LightSteelBlue
        Me.HeaderCell3.Style = CellStyle6
        Me.HeaderCell3.TabIndex = 4
        '
        'HeaderCell4
        '
        Me.HeaderCell4.Location = New System.Drawing.Point(176, 0)
        Me.HeaderCell4.Name = "HeaderCell4"
        Me.HeaderCell4.Size = New System.Drawing.Size(100, 21)
        CellStyle7.BackColor = System.Drawing.Color.LightSteelBlue
        Me.HeaderCell4.Style = CellStyle7
        Me.HeaderCell4.TabIndex = 6
        '
        'HeaderCell5
        '
        Me.HeaderCell5.Location = New System.Drawing.Point(276, 0)
        Me.HeaderCell5.Name = "HeaderCell5"
        Me.HeaderCell5.Size = New System.Drawing.Size(98, 21)
        CellStyle8.BackColor = System.Drawing.Color.LightSteelBlue
        Me.HeaderCell5.Style = CellStyle8
        Me.HeaderCell5.TabIndex = 8
        '
        'HeaderCell6
        '
        Me.HeaderCell6.Location = New System.Drawing.Point(374, 0)
        Me.HeaderCell6.Name = "HeaderCell6"
        Me.HeaderCell6.Size = New System.Drawing.Size(98, 21)
        CellStyle9.BackColor = System.Drawing.Color.LightSteelBlue
        Me.HeaderCell6.Style = CellStyle9
        Me.HeaderCell6.TabIndex = 10
        '
        'HeaderCell7
        '
        Me.HeaderCell7.Location = New System.Drawing.Point(472, 0)
        Me.HeaderCell7.Name = "HeaderCell7"
        Me.HeaderCell7.Size = New System.Drawing.Size(81, 21)
        CellStyle10.BackColor = System.Drawing.Color.LightSteelBlue
        Me.HeaderCell7.Style = CellStyle10
        Me.HeaderCell7.TabIndex = 12
        '
        'HeaderCell8
        '
        Me.HeaderCell8.Location = New System.Drawing.Point(553, 0)
        Me.HeaderCell8.Name = "HeaderCell8"
        Me.HeaderCell8.Size = New System.Drawing.Size(63, 21)
        CellStyle11.BackColor = System.Drawing.Color.LightSteelBlue
        Me.HeaderCell8.Style = CellStyle11
        Me.HeaderCell8.TabIndex = 14
        '
        'HeaderCell9
        '
        Me.HeaderCell9.Location = New System.Drawing.Point(616, 0)
        Me.HeaderCell9.Name = "HeaderCell9"
        Me.HeaderCell9.Size = New System.Drawing.Size(90, 21)
        CellStyle12.BackColor = System.Drawing.Color.LightSteelBlue
        Me.HeaderCell9.Style = CellStyle12
        Me.HeaderCell9.TabIndex = 16
        '
        'HeaderCell10
        '
        Me.HeaderCell10.Location = New System.Drawing.Point(706, 0)
        Me.HeaderCell10.Name = "HeaderCell10"
        Me.HeaderCell10.Size = New System.Drawing.Size(90, 21)
        CellStyle13.BackColor = System.Drawing.Color.LightSteelBlue
        Me.HeaderCell10.Style = CellStyle13
        Me.HeaderCell10.TabIndex = 18
        '
        'HeaderCell13
        '
        Me.HeaderCell13.Location = New System.Drawing.Point(98, 21)
        Me.HeaderCell13.Name = "HeaderCell13"
        Me.HeaderCell13.Size = New System.Drawing.Size(78, 21)
        CellStyle14.BackColor = System.Drawing.Color.LightSteelBlue
        Me.HeaderCell13.Style = CellStyle14
        Me.HeaderCell13.TabIndex = 5
        '
        'HeaderCell14
        '
        Me.HeaderCell14.Location = New System.Drawing.Point(176, 21)
        Me.HeaderCell14.Name = "HeaderCell14"
        Me.HeaderCell14.Size = New System.Drawing.Size(100, 21)
        CellStyle15.BackColor = System.Drawing.Color.LightSteelBlue
        Me.HeaderCell14.Style = CellStyle15
        Me.HeaderCell14.TabIndex = 7
        '
        'HeaderCell15
        '
        Me.HeaderCell15.Location = New System.Drawing.Point(276, 21)
        Me.HeaderCell15.Name = "HeaderCell15"
        Me.HeaderCell15.Size = New System.Drawing.Size(98, 21)
        CellStyle16.BackColor = System.Drawing.Color.LightSteelBlue
        Me.HeaderCell15.Style = CellStyle16
        Me.HeaderCell15.TabIndex = 9
        '
        'HeaderCell16
        '
        Me.HeaderCell16.Location = New System.Drawing.Point(374, 21)
        Me.HeaderCell16.Name = "HeaderCell16"
        Me.HeaderCell16.Size = New System.Drawing.Size(98, 21)
        CellStyle17.BackColor = System.Drawing.Color.LightSteelBlue
        Me.HeaderCell16.Style = CellStyle17
        Me.HeaderCell16.TabIndex = 11
        '
        'HeaderCell17
        '
        Me.HeaderCell17.Location = New System.Drawing.Point(472, 21)
        Me.HeaderCell17.Name = "HeaderCell17"
        Me.HeaderCell17.Size = New System.Drawing.Size(81, 21)
        CellStyle18.BackColor = System.Drawing.Color.LightSteelBlue
        Me.HeaderCell17.Style = CellStyle18
        Me.HeaderCell17.TabIndex = 13
        '
        'HeaderCell18
        '
        Me.HeaderCell18.Location = New System.Drawing.Point(553, 21)
        Me.HeaderCell18.Name = "HeaderCell18"
        Me.HeaderCell18.Size = New System.Drawing.Size(63, 21)
        CellStyle19.BackColor = System.Drawing.Color.LightSteelBlue
        Me.HeaderCell18.Style = CellStyle19
        Me.HeaderCell18.TabIndex = 15
        '
        'HeaderCell19
        '
        Me.HeaderCell19.Location = New System.Drawing.Point(616, 21)
        Me.HeaderCell19.Name = "HeaderCell19"
        Me.HeaderCell19.Size = New System.Drawing.Size(90, 21)
        CellStyle20.BackColor = System.Drawing.Color.LightSteelBlue
        Me.HeaderCell19.Style = CellStyle20
        Me.HeaderCell19.TabIndex = 17
        '
        'HeaderCell20
        '
        Me.HeaderCell20.Location = New System.Drawing.Point(706, 21)
        Me.HeaderCell20.Name = "HeaderCell20"
        Me.HeaderCell20.Size = New System.Drawing.Size(90, 21)
        CellStyle21.BackColor = System.Drawing.Color.LightSteelBlue
        Me.HeaderCell20.Style = CellStyle21
        Me.HeaderCell20.TabIndex = 19
        '
        'HeaderCell11
        '
        Me.HeaderCell11.Location = New System.Drawing.Point(796, 0)
        Me.HeaderCell11.Name = "HeaderCell11"
        Me.HeaderCell11.Size = New System.Drawing.Size(88, 21)
        CellStyle22.BackColor = System.Drawing.Color.LightSteelBlue
        Me.HeaderCell11.Style = CellStyle22
        Me.HeaderCell11.TabIndex = 20
        '
        'HeaderCell21
        '
        Me.HeaderCell21.Location = New System.Drawing.Point(796, 21)
        Me.HeaderCell21.Name = "HeaderCell21"
        Me.HeaderCell21.Size = New System.Drawing.Size(88, 21)
        CellStyle23.BackColor = System.Drawing.Color.LightSteelBlue
        Me.HeaderCell21.Style = CellStyle23
        Me.HeaderCell21.TabIndex = 21
        '
        'HeaderCell12
        '
        Me.HeaderCell12.Location = New System.Drawing.Point(884, 0)
        Me.HeaderCell12.Name = "HeaderCell12"
        Me.HeaderCell12.Size = New System.Drawing.Size(38, 42)
        CellStyle24.BackColor = System.Drawing.Color.LightSteelBlue
        Me.HeaderCell12.Style = CellStyle24
        Me.HeaderCell12.TabIndex = 22
        '
        'HeaderCell22
        '
        Me.HeaderCell22.Location = New System.Drawing.Point(33, 21)
        Me.HeaderCell22.Name = "HeaderCell22"
        Me.HeaderCell22.Size = New System.Drawing.Size(65, 21)
        CellStyle25.BackColor = System.Drawing.Color.LightSteelBlue
        Me.HeaderCell22.Style = CellStyle25
        Me.HeaderCell22.TabIndex = 3
        '
        'Cbo_Cell4
        '
        Me.Cbo_Cell4.Location = New System.Drawing.Point(176, 0)
        Me.Cbo_Cell4.Name = "Cbo_Cell4"
        Me.Cbo_Cell4.Size = New System.Drawing.Size(100, 21)
        Me.Cbo_Cell4.TabIndex = 6
        '
        'Cbo_Cell5
        '
        Me.Cbo_Cell5.Location = New System.Drawing.Point(276, 0)
        Me.Cbo_Cell5.Name = "Cbo_Cell5"
        Me.Cbo_Cell5.Size = New System.Drawing.Size(98, 21)
        Me.Cbo_Cell5.TabIndex = 8
        '
        'Cbo_Cell6
        '
        Me.Cbo_Cell6.Location = New System.Drawing.Point(374, 0)
        Me.Cbo_Cell6.Name = "Cbo_Cell6"
        Me.Cbo_Cell6.Size = New System.Drawing.Size(98, 21)
        Me.Cbo_Cell6.TabIndex = 10
        '
        'Cbo_Cell9
        '
        Me.Cbo_Cell9.Location = New System.Drawing.Point(616, 0)
        Me.Cbo_Cell9.Name = "Cbo_Cell9"
        Me.Cbo_Cell9.Size = New System.Drawing.Size(90, 21)
        Me.Cbo_Cell9.TabIndex = 16
        '
        'Cbo_Cell10
        '
        Me.Cbo_Cell10.Location = New System.Drawing.Point(706, 0)
        Me.Cbo_Cell10.Name = "Cbo_Cell10"
        Me.Cbo_Cell10.Size = New System.Drawing.Size(90, 21)
        Me.Cbo_Cell10.TabIndex = 18
        '
        'Cbo_Cell11
        '
        Me.Cbo_Cell11.Location = New System.Drawing.Point(796, 0)
        Me.Cbo_Cell11.Name = "Cbo_Cell11"
        Me.Cbo_Cell11.Size = New System.Drawing.Size(88, 21)
        Me.Cbo_Cell11.TabIndex = 20
        '
        'Btn_Cell12
        '
        Me.Btn_Cell12.Location = New System.Drawing.Point(884, 0)
        Me.Btn_Cell12.Name = "Btn_Cell12"
        Me.Btn_Cell12.Size = New System.Drawing.Size(38, 42)
        Me.Btn_Cell12.TabIndex = 22
        '
        'Cbo_Cell20
        '
        Me.Cbo_Cell20.Location = New System.Drawing.Point(706, 21)
        Me.Cbo_Cell20.Name = "Cbo_Cell20"
        Me.Cbo_Cell20.Size = New System.Drawing.Size(90, 21)
        Me.Cbo_Cell20.TabIndex = 19
        '
        'Txt_Cell2
        '
        Me.Txt_Cell2.Location = New System.Drawing.Point(33, 0)
        Me.Txt_Cell2.Name = "Txt_Cell2"
        Me.Txt_Cell2.Size = New System.Drawing.Size(65, 21)
        Me.Txt_Cell2.TabIndex = 2
        '
        'Txt_Cell7
        '
        Me.Txt_Cell7.Location = New System.Drawing.Point(472, 0)
        Me.Txt_Cell7.Name = "Txt_Cell7"
        Me.Txt_Cell7.Size = New System.Drawing.Size(81, 21)
        Me.Txt_Cell7.TabIndex = 12
        '
        'Txt_Cell8
        '
        Me.Txt_Cell8.Location = New System.Drawing.Point(553, 0)
        Me.Txt_Cell8.Name = "Txt_Cell8"
        Me.Txt_Cell8.Size = New System.Drawing.Size(63, 21)
        Me.Txt_Cell8.TabIndex = 14
        '
        'Txt_Cell13
        '
        Me.Txt_Cell13.Location = New System.Drawing.Point(98, 21)
        Me.Txt_Cell13.Name = "Txt_Cell13"
        Me.Txt_Cell13.Size = New System.Drawing.Size(78, 21)
        Me.Txt_Cell13.TabIndex = 5
        '
        'Txt_Cell14
        '
        Me.Txt_Cell14.Location = New System.Drawing.Point(176, 21)
        Me.Txt_Cell14.Name = "Txt_Cell14"
        Me.Txt_Cell14.Size = New System.Drawing.Size(100, 21)
        Me.Txt_Cell14.TabIndex = 7
        '
        'Txt_Cell15
        '
        Me.Txt_Cell15.Location = New System.Drawing.Point(276, 21)
        Me.Txt_Cell15.Name = "Txt_Cell15"
        Me.Txt_Cell15.Size = New System.Drawing.Size(98, 21)
        Me.Txt_Cell15.TabIndex = 9
        '
        'Txt_Cell16
        '
        Me.Txt_Cell16.Location = New System.Drawing.Point(374, 21)
        Me.Txt_Cell16.Name = "Txt_Cell16"
        Me.Txt_Cell16.Size = New System.Drawing.Size(98, 21)
        Me.Txt_Cell16.TabIndex = 11
        '
        'Txt_Cell17
        '
        Me.Txt_Cell17.Location = New System.Drawing.Point(472, 21)
        Me.Txt_Cell17.Name = "Txt_Cell17"
        Me.Txt_Cell17.Size = New System.Drawing.Size(81, 21)
        Me.Txt_Cell17.TabIndex = 13
        '
        'Txt_Cell18
        '
        Me.Txt_Cell18.Location = New System.Drawing.Point(553, 21)
        Me.Txt_Cell18.Name = "Txt_Cell18"
        Me.Txt_Cell18.Size = New System.Drawing.Size(63, 21)
        Me.Txt_Cell18.TabIndex = 15
        '
        'Txt_Cell19
        '
        Me.Txt_Cell19.Location = New System.Drawing.Point(616, 21)
        Me.Txt_Cell19.Name = "Txt_Cell19"
        Me.Txt_Cell19.Size = New System.Drawing.Size(90, 21)
        Me.Txt_Cell19.TabIndex = 17
        '
        'Txt_Cell21
        '
        Me.Txt_Cell21.Location = New System.Drawing.Point(796, 21)
        Me.Txt_Cell21.Name = "Txt_Cell21"
        Me.Txt_Cell21.Size = New System.Drawing.Size(88, 21)
        Me.Txt_Cell21.TabIndex = 21
        '
        'Txt_Cell9
        '
        Me.Txt_Cell9.Location = New System.Drawing.Point(616, 0)
        Me.Txt_Cell9.Name = "Txt_Cell9"
        Me.Txt_Cell9.Size = New System.Drawing.Size(90, 21)
        Me.Txt_Cell9.TabIndex = 9
        '
        'Txt_Cell10
        '
        Me.Txt_Cell10.Location = New System.Drawing.Point(706, 0)
        Me.Txt_Cell10.Name = "Txt_Cell10"
        Me.Txt_Cell10.Size = New System.Drawing.Size(90, 21)
        Me.Txt_Cell10.TabIndex = 10
        '
        'Txt_Cell11
        '
        Me.Txt_Cell11.Location = New System.Drawing.Point(796, 0)
        Me.Txt_Cell11.Name = "Txt_Cell11"
        Me.Txt_Cell11.Size = New System.Drawing.Size(88, 21)
        Me.Txt_Cell11.TabIndex = 11
        '
        'Txt_Cell20
        '
        Me.Txt_Cell20.Location = New System.Drawing.Point(706, 21)
        Me.Txt_Cell20.Name = "Txt_Cell20"
        Me.Txt_Cell20.Size = New System.Drawing.Size(90, 21)
        Me.Txt_Cell20.TabIndex = 20
        '
        'Txt_Cell22
        '
        Me.Txt_Cell22.Location = New System.Drawing.Point(33, 21)
        Me.Txt_Cell22.Name = "Txt_Cell22"
        Me.Txt_Cell22.Size = New System.Drawing.Size(65, 21)
        Me.Txt_Cell22.TabIndex = 43
        Me.Txt_Cell22.TabStop = False
        '
        'Txt_Cell3
        '
        Me.Txt_Cell3.Location = New System.Drawing.Point(98, 0)
        Me.Txt_Cell3.Name = "Txt_Cell3"
        Me.Txt_Cell3.Size = New System.Drawing.Size(78, 21)
        Me.Txt_Cell3.TabIndex = 4
        '
        'mrTmpl_EDIList
        '
        Me.ColumnHeaders.AddRange(New GrapeCity.Win.MultiRow.ColumnHeaderSection() {Me.ColumnHeaderSection1})
        Me.Width = 922

    End Sub
    Friend WithEvents Chk_Cell1 As GrapeCity.Win.MultiRow.CheckBoxCell
    Friend WithEvents ColumnHeaderSection1 As GrapeCity.Win.MultiRow.ColumnHeaderSection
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
    Friend WithEvents HeaderCell13 As GrapeCity.Win.MultiRow.HeaderCell
    Friend WithEvents HeaderCell14 As GrapeCity.Win.MultiRow.HeaderCell
    Friend WithEvents HeaderCell15 As GrapeCity.Win.MultiRow.HeaderCell
    Friend WithEvents HeaderCell16 As GrapeCity.Win.MultiRow.HeaderCell
    Friend WithEvents HeaderCell17 As GrapeCity.Win.MultiRow.HeaderCell
    Friend WithEvents HeaderCell18 As GrapeCity.Win.MultiRow.HeaderCell
    Friend WithEvents HeaderCell19 As GrapeCity.Win.MultiRow.HeaderCell
    Friend WithEvents HeaderCell20 As GrapeCity.Win.MultiRow.HeaderCell
    Friend WithEvents Cbo_Cell4 As GrapeCity.Win.MultiRow.ComboBoxCell
    Friend WithEvents Cbo_Cell5 As GrapeCity.Win.MultiRow.ComboBoxCell
    Friend WithEvents Cbo_Cell6 As GrapeCity.Win.MultiRow.ComboBoxCell
    Friend WithEvents Cbo_Cell9 As GrapeCity.Win.MultiRow.ComboBoxCell
    Friend WithEvents Cbo_Cell10 As GrapeCity.Win.MultiRow.ComboBoxCell
    Friend WithEvents Cbo_Cell11 As GrapeCity.Win.MultiRow.ComboBoxCell
    Friend WithEvents Btn_Cell12 As GrapeCity.Win.MultiRow.ButtonCell
    Friend WithEvents Cbo_Cell20 As GrapeCity.Win.MultiRow.ComboBoxCell
    Friend WithEvents HeaderCell11 As GrapeCity.Win.MultiRow.HeaderCell
    Friend WithEvents HeaderCell21 As GrapeCity.Win.MultiRow.HeaderCell
    Friend WithEvents HeaderCell12 As GrapeCity.Win.MultiRow.HeaderCell
    Friend WithEvents Txt_Cell2 As GrapeCity.Win.MultiRow.TextBoxCell
    Friend WithEvents Txt_Cell7 As GrapeCity.Win.MultiRow.TextBoxCell
    Friend WithEvents Txt_Cell8 As GrapeCity.Win.MultiRow.TextBoxCell
    Friend WithEvents Txt_Cell13 As GrapeCity.Win.MultiRow.TextBoxCell
    Friend WithEvents Txt_Cell14 As GrapeCity.Win.MultiRow.TextBoxCell
    Friend WithEvents Txt_Cell15 As GrapeCity.Win.MultiRow.TextBoxCell
    Friend WithEvents Txt_Cell16 As GrapeCity.Win.MultiRow.TextBoxCell
    Friend WithEvents Txt_Cell17 As GrapeCity.Win.MultiRow.TextBoxCell
    Friend WithEvents Txt_Cell18 As GrapeCity.Win.MultiRow.TextBoxCell
    Friend WithEvents Txt_Cell19 As GrapeCity.Win.MultiRow.TextBoxCell
    Friend WithEvents Txt_Cell21 As GrapeCity.Win.MultiRow.TextBoxCell
    Friend WithEvents HeaderCell22 As GrapeCity.Win.MultiRow.HeaderCell
    Friend WithEvents Txt_Cell9 As GrapeCity.Win.MultiRow.TextBoxCell
    Friend WithEvents Txt_Cell10 As GrapeCity.Win.MultiRow.TextBoxCell
    Friend WithEvents Txt_Cell11 As GrapeCity.Win.MultiRow.TextBoxCell
    Friend WithEvents Txt_Cell20 As GrapeCity.Win.MultiRow.TextBoxCell
    Friend WithEvents Txt_Cell22 As GrapeCity.Win.MultiRow.TextBoxCell
    Friend WithEvents Txt_Cell3 As GrapeCity.Win.MultiRow.TextBoxCell

End Class
