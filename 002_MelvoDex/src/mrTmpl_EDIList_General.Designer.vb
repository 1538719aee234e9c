<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
<Global.System.ComponentModel.ToolboxItem(True)> _
Partial Public Class mrTmpl_EDIList_General
    Inherits GrapeCity.Win.MultiRow.Template

    'Template overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Template のデザイナーで必要です。
    Private components As System.ComponentModel.IContainer

    'Template のデザイナーで必要です。
    'デザイナーを使用して変更できます。
    'コード エディターを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim Border1 As GrapeCity.Win.MultiRow.Border = New GrapeCity.Win.MultiRow.Border()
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
        Me.Chk_Cell1 = New GrapeCity.Win.MultiRow.CheckBoxCell()
        Me.ColumnHeaderSection1 = New GrapeCity.Win.MultiRow.ColumnHeaderSection()
        Me.HeaderCell1 = New GrapeCity.Win.MultiRow.HeaderCell()
        Me.HeaderCell2 = New GrapeCity.Win.MultiRow.HeaderCell()
        Me.HeaderCell4 = New GrapeCity.Win.MultiRow.HeaderCell()
        Me.HeaderCell6 = New GrapeCity.Win.MultiRow.HeaderCell()
        Me.HeaderCell8 = New GrapeCity.Win.MultiRow.HeaderCell()
        Me.HeaderCell10 = New GrapeCity.Win.MultiRow.HeaderCell()
        Me.HeaderCell12 = New GrapeCity.Win.MultiRow.HeaderCell()
        Me.HeaderCell14 = New GrapeCity.Win.MultiRow.HeaderCell()
        Me.HeaderCell16 = New GrapeCity.Win.MultiRow.HeaderCell()
        Me.HeaderCell18 = New GrapeCity.Win.MultiRow.HeaderCell()
        Me.HeaderCell20 = New GrapeCity.Win.MultiRow.HeaderCell()
        Me.HeaderCell22 = New GrapeCity.Win.MultiRow.HeaderCell()
        Me.HeaderCell5 = New GrapeCity.Win.MultiRow.HeaderCell()
        Me.HeaderCell7 = New GrapeCity.Win.MultiRow.HeaderCell()
        Me.HeaderCell9 = New GrapeCity.Win.MultiRow.HeaderCell()
        Me.HeaderCell11 = New GrapeCity.Win.MultiRow.HeaderCell()
        Me.HeaderCell13 = New GrapeCity.Win.MultiRow.HeaderCell()
        Me.HeaderCell15 = New GrapeCity.Win.MultiRow.HeaderCell()
        Me.HeaderCell17 = New GrapeCity.Win.MultiRow.HeaderCell()
        Me.HeaderCell19 = New GrapeCity.Win.MultiRow.HeaderCell()
        Me.HeaderCell21 = New GrapeCity.Win.MultiRow.HeaderCell()
        Me.HeaderCell3 = New GrapeCity.Win.MultiRow.HeaderCell()
        Me.Cbo_Cell4 = New GrapeCity.Win.MultiRow.ComboBoxCell()
        Me.Cbo_Cell5 = New GrapeCity.Win.MultiRow.ComboBoxCell()
        Me.Cbo_Cell6 = New GrapeCity.Win.MultiRow.ComboBoxCell()
        Me.Cbo_Cell9 = New GrapeCity.Win.MultiRow.ComboBoxCell()
        Me.Cbo_Cell10 = New GrapeCity.Win.MultiRow.ComboBoxCell()
        Me.Cbo_Cell11 = New GrapeCity.Win.MultiRow.ComboBoxCell()
        Me.Btn_Cell22 = New GrapeCity.Win.MultiRow.ButtonCell()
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
        Me.Txt_Cell3 = New GrapeCity.Win.MultiRow.TextBoxCell()
        Me.Cbo_Cell2 = New GrapeCity.Win.MultiRow.ComboBoxCell()
        Me.Cbo_Cell3 = New GrapeCity.Win.MultiRow.ComboBoxCell()
        Me.Txt_Cell4 = New GrapeCity.Win.MultiRow.TextBoxCell()
        Me.Txt_Cell5 = New GrapeCity.Win.MultiRow.TextBoxCell()
        Me.Txt_Cell6 = New GrapeCity.Win.MultiRow.TextBoxCell()
        Me.Txt_Cell12 = New GrapeCity.Win.MultiRow.TextBoxCell()
        Me.Cbo_Cell7 = New GrapeCity.Win.MultiRow.ComboBoxCell()
        Me.Cbo_Cell8 = New GrapeCity.Win.MultiRow.ComboBoxCell()
        Me.Cbo_Cell12 = New GrapeCity.Win.MultiRow.ComboBoxCell()
        Me.Cbo_Cell13 = New GrapeCity.Win.MultiRow.ComboBoxCell()
        Me.Cbo_Cell14 = New GrapeCity.Win.MultiRow.ComboBoxCell()
        Me.Cbo_Cell15 = New GrapeCity.Win.MultiRow.ComboBoxCell()
        Me.Cbo_Cell16 = New GrapeCity.Win.MultiRow.ComboBoxCell()
        Me.Cbo_Cell17 = New GrapeCity.Win.MultiRow.ComboBoxCell()
        Me.Cbo_Cell18 = New GrapeCity.Win.MultiRow.ComboBoxCell()
        Me.Cbo_Cell19 = New GrapeCity.Win.MultiRow.ComboBoxCell()
        Me.Cbo_Cell21 = New GrapeCity.Win.MultiRow.ComboBoxCell()
        Border1.Bottom = New GrapeCity.Win.MultiRow.Line(CType(6, GrapeCity.Win.MultiRow.LineStyle), System.Drawing.Color.Blue)
        Me.Row.Border = Border1
        Me.Row.Cells.Add(Me.Chk_Cell1)
        Me.Row.Cells.Add(Me.Txt_Cell2)
        Me.Row.Cells.Add(Me.Cbo_Cell2)
        Me.Row.Cells.Add(Me.Txt_Cell3)
        Me.Row.Cells.Add(Me.Cbo_Cell3)
        Me.Row.Cells.Add(Me.Txt_Cell4)
        Me.Row.Cells.Add(Me.Cbo_Cell4)
        Me.Row.Cells.Add(Me.Txt_Cell5)
        Me.Row.Cells.Add(Me.Cbo_Cell5)
        Me.Row.Cells.Add(Me.Txt_Cell6)
        Me.Row.Cells.Add(Me.Cbo_Cell6)
        Me.Row.Cells.Add(Me.Txt_Cell7)
        Me.Row.Cells.Add(Me.Cbo_Cell7)
        Me.Row.Cells.Add(Me.Txt_Cell8)
        Me.Row.Cells.Add(Me.Cbo_Cell8)
        Me.Row.Cells.Add(Me.Txt_Cell9)
        Me.Row.Cells.Add(Me.Cbo_Cell9)
        Me.Row.Cells.Add(Me.Txt_Cell10)
        Me.Row.Cells.Add(Me.Cbo_Cell10)
        Me.Row.Cells.Add(Me.Txt_Cell11)
        Me.Row.Cells.Add(Me.Cbo_Cell11)
        Me.Row.Cells.Add(Me.Txt_Cell12)
        Me.Row.Cells.Add(Me.Cbo_Cell12)
        Me.Row.Cells.Add(Me.Txt_Cell13)
        Me.Row.Cells.Add(Me.Cbo_Cell13)
        Me.Row.Cells.Add(Me.Txt_Cell14)
        Me.Row.Cells.Add(Me.Cbo_Cell14)
        Me.Row.Cells.Add(Me.Txt_Cell15)
        Me.Row.Cells.Add(Me.Cbo_Cell15)
        Me.Row.Cells.Add(Me.Txt_Cell16)
        Me.Row.Cells.Add(Me.Cbo_Cell16)
        Me.Row.Cells.Add(Me.Txt_Cell17)
        Me.Row.Cells.Add(Me.Cbo_Cell17)
        Me.Row.Cells.Add(Me.Txt_Cell18)
        Me.Row.Cells.Add(Me.Cbo_Cell18)
        Me.Row.Cells.Add(Me.Txt_Cell19)
        Me.Row.Cells.Add(Me.Cbo_Cell19)
        Me.Row.Cells.Add(Me.Txt_Cell20)
        Me.Row.Cells.Add(Me.Cbo_Cell20)
        Me.Row.Cells.Add(Me.Txt_Cell21)
        Me.Row.Cells.Add(Me.Cbo_Cell21)
        Me.Row.Cells.Add(Me.Btn_Cell22)
        CellStyle13.SelectionBackColor = System.Drawing.Color.Transparent
        Me.Row.DefaultCellStyle = CellStyle13
        Me.Row.Height = 42
        '
        'Chk_Cell1
        '
        Me.Chk_Cell1.CheckAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.Chk_Cell1.DataField = "Column1"
        Me.Chk_Cell1.Location = New System.Drawing.Point(0, 0)
        Me.Chk_Cell1.Name = "Chk_Cell1"
        Me.Chk_Cell1.Size = New System.Drawing.Size(33, 42)
        Me.Chk_Cell1.Style = CellStyle14
        Me.Chk_Cell1.TabIndex = 23
        '
        'ColumnHeaderSection1
        '
        Me.ColumnHeaderSection1.Cells.Add(Me.HeaderCell1)
        Me.ColumnHeaderSection1.Cells.Add(Me.HeaderCell2)
        Me.ColumnHeaderSection1.Cells.Add(Me.HeaderCell4)
        Me.ColumnHeaderSection1.Cells.Add(Me.HeaderCell6)
        Me.ColumnHeaderSection1.Cells.Add(Me.HeaderCell8)
        Me.ColumnHeaderSection1.Cells.Add(Me.HeaderCell10)
        Me.ColumnHeaderSection1.Cells.Add(Me.HeaderCell12)
        Me.ColumnHeaderSection1.Cells.Add(Me.HeaderCell14)
        Me.ColumnHeaderSection1.Cells.Add(Me.HeaderCell16)
        Me.ColumnHeaderSection1.Cells.Add(Me.HeaderCell18)
        Me.ColumnHeaderSection1.Cells.Add(Me.HeaderCell20)
        Me.ColumnHeaderSection1.Cells.Add(Me.HeaderCell22)
        Me.ColumnHeaderSection1.Cells.Add(Me.HeaderCell5)
        Me.ColumnHeaderSection1.Cells.Add(Me.HeaderCell7)
        Me.ColumnHeaderSection1.Cells.Add(Me.HeaderCell9)
        Me.ColumnHeaderSection1.Cells.Add(Me.HeaderCell11)
        Me.ColumnHeaderSection1.Cells.Add(Me.HeaderCell13)
        Me.ColumnHeaderSection1.Cells.Add(Me.HeaderCell15)
        Me.ColumnHeaderSection1.Cells.Add(Me.HeaderCell17)
        Me.ColumnHeaderSection1.Cells.Add(Me.HeaderCell19)
        Me.ColumnHeaderSection1.Cells.Add(Me.HeaderCell21)
        Me.ColumnHeaderSection1.Cells.Add(Me.HeaderCell3)
        CellStyle15.SelectionBackColor = System.Drawing.Color.Transparent
        Me.ColumnHeaderSection1.DefaultCellStyle = CellStyle15
        Me.ColumnHeaderSection1.Height = 42
        Me.ColumnHeaderSection1.Name = "ColumnHeaderSection1"
        '
        'HeaderCell1
        '
        Me.HeaderCell1.Location = New System.Drawing.Point(0, 0)
        Me.HeaderCell1.Name = "HeaderCell1"
        Me.HeaderCell1.Size = New System.Drawing.Size(33, 42)
        CellStyle16.BackColor = System.Drawing.Color.LightSteelBlue
        Me.HeaderCell1.Style = CellStyle16
        Me.HeaderCell1.TabIndex = 1
        '
        'HeaderCell2
        '
        Me.HeaderCell2.Location = New System.Drawing.Point(33, 0)
        Me.HeaderCell2.Name = "HeaderCell2"
        Me.HeaderCell2.Size = New System.Drawing.Size(68, 21)
        CellStyle17.BackColor = System.Drawing.Color.LightSteelBlue
        Me.HeaderCell2.Style = CellStyle17
        Me.HeaderCell2.TabIndex = 2
        '
        'HeaderCell4
        '
        Me.HeaderCell4.Location = New System.Drawing.Point(101, 0)
        Me.HeaderCell4.Name = "HeaderCell4"
        Me.HeaderCell4.Size = New System.Drawing.Size(87, 21)
        CellStyle18.BackColor = System.Drawing.Color.LightSteelBlue
        Me.HeaderCell4.Style = CellStyle18
        Me.HeaderCell4.TabIndex = 4
        '
        'HeaderCell6
        '
        Me.HeaderCell6.Location = New System.Drawing.Point(188, 0)
        Me.HeaderCell6.Name = "HeaderCell6"
        Me.HeaderCell6.Size = New System.Drawing.Size(87, 21)
        CellStyle19.BackColor = System.Drawing.Color.LightSteelBlue
        Me.HeaderCell6.Style = CellStyle19
        Me.HeaderCell6.TabIndex = 6
        '
        'HeaderCell8
        '
        Me.HeaderCell8.Location = New System.Drawing.Point(275, 0)
        Me.HeaderCell8.Name = "HeaderCell8"
        Me.HeaderCell8.Size = New System.Drawing.Size(87, 21)
        CellStyle20.BackColor = System.Drawing.Color.LightSteelBlue
        Me.HeaderCell8.Style = CellStyle20
        Me.HeaderCell8.TabIndex = 8
        '
        'HeaderCell10
        '
        Me.HeaderCell10.Location = New System.Drawing.Point(362, 0)
        Me.HeaderCell10.Name = "HeaderCell10"
        Me.HeaderCell10.Size = New System.Drawing.Size(87, 21)
        CellStyle21.BackColor = System.Drawing.Color.LightSteelBlue
        Me.HeaderCell10.Style = CellStyle21
        Me.HeaderCell10.TabIndex = 10
        '
        'HeaderCell12
        '
        Me.HeaderCell12.Location = New System.Drawing.Point(449, 0)
        Me.HeaderCell12.Name = "HeaderCell12"
        Me.HeaderCell12.Size = New System.Drawing.Size(87, 21)
        CellStyle22.BackColor = System.Drawing.Color.LightSteelBlue
        Me.HeaderCell12.Style = CellStyle22
        Me.HeaderCell12.TabIndex = 12
        '
        'HeaderCell14
        '
        Me.HeaderCell14.Location = New System.Drawing.Point(536, 0)
        Me.HeaderCell14.Name = "HeaderCell14"
        Me.HeaderCell14.Size = New System.Drawing.Size(87, 21)
        CellStyle23.BackColor = System.Drawing.Color.LightSteelBlue
        Me.HeaderCell14.Style = CellStyle23
        Me.HeaderCell14.TabIndex = 14
        '
        'HeaderCell16
        '
        Me.HeaderCell16.Location = New System.Drawing.Point(623, 0)
        Me.HeaderCell16.Name = "HeaderCell16"
        Me.HeaderCell16.Size = New System.Drawing.Size(87, 21)
        CellStyle24.BackColor = System.Drawing.Color.LightSteelBlue
        Me.HeaderCell16.Style = CellStyle24
        Me.HeaderCell16.TabIndex = 16
        '
        'HeaderCell18
        '
        Me.HeaderCell18.Location = New System.Drawing.Point(710, 0)
        Me.HeaderCell18.Name = "HeaderCell18"
        Me.HeaderCell18.Size = New System.Drawing.Size(87, 21)
        CellStyle25.BackColor = System.Drawing.Color.LightSteelBlue
        Me.HeaderCell18.Style = CellStyle25
        Me.HeaderCell18.TabIndex = 18
        '
        'HeaderCell20
        '
        Me.HeaderCell20.Location = New System.Drawing.Point(797, 0)
        Me.HeaderCell20.Name = "HeaderCell20"
        Me.HeaderCell20.Size = New System.Drawing.Size(87, 21)
        CellStyle26.BackColor = System.Drawing.Color.LightSteelBlue
        Me.HeaderCell20.Style = CellStyle26
        Me.HeaderCell20.TabIndex = 20
        '
        'HeaderCell22
        '
        Me.HeaderCell22.Location = New System.Drawing.Point(884, 0)
        Me.HeaderCell22.Name = "HeaderCell22"
        Me.HeaderCell22.Size = New System.Drawing.Size(38, 42)
        CellStyle27.BackColor = System.Drawing.Color.LightSteelBlue
        Me.HeaderCell22.Style = CellStyle27
        Me.HeaderCell22.TabIndex = 22
        '
        'HeaderCell5
        '
        Me.HeaderCell5.Location = New System.Drawing.Point(101, 21)
        Me.HeaderCell5.Name = "HeaderCell5"
        Me.HeaderCell5.Size = New System.Drawing.Size(87, 21)
        CellStyle28.BackColor = System.Drawing.Color.LightSteelBlue
        Me.HeaderCell5.Style = CellStyle28
        Me.HeaderCell5.TabIndex = 5
        '
        'HeaderCell7
        '
        Me.HeaderCell7.Location = New System.Drawing.Point(188, 21)
        Me.HeaderCell7.Name = "HeaderCell7"
        Me.HeaderCell7.Size = New System.Drawing.Size(87, 21)
        CellStyle29.BackColor = System.Drawing.Color.LightSteelBlue
        Me.HeaderCell7.Style = CellStyle29
        Me.HeaderCell7.TabIndex = 7
        '
        'HeaderCell9
        '
        Me.HeaderCell9.Location = New System.Drawing.Point(275, 21)
        Me.HeaderCell9.Name = "HeaderCell9"
        Me.HeaderCell9.Size = New System.Drawing.Size(87, 21)
        CellStyle30.BackColor = System.Drawing.Color.LightSteelBlue
        Me.HeaderCell9.Style = CellStyle30
        Me.HeaderCell9.TabIndex = 9
        '
        'HeaderCell11
        '
        Me.HeaderCell11.Location = New System.Drawing.Point(362, 21)
        Me.HeaderCell11.Name = "HeaderCell11"
        Me.HeaderCell11.Size = New System.Drawing.Size(87, 21)
        CellStyle31.BackColor = System.Drawing.Color.LightSteelBlue
        Me.HeaderCell11.Style = CellStyle31
        Me.HeaderCell11.TabIndex = 11
        '
        'HeaderCell13
        '
        Me.HeaderCell13.Location = New System.Drawing.Point(449, 21)
        Me.HeaderCell13.Name = "HeaderCell13"
        Me.HeaderCell13.Size = New System.Drawing.Size(87, 21)
        CellStyle32.BackColor = System.Drawing.Color.LightSteelBlue
        Me.HeaderCell13.Style = CellStyle32
        Me.HeaderCell13.TabIndex = 13
        '
        'HeaderCell15
        '
        Me.HeaderCell15.Location = New System.Drawing.Point(536, 21)
        Me.HeaderCell15.Name = "HeaderCell15"
        Me.HeaderCell15.Size = New System.Drawing.Size(87, 21)
        CellStyle33.BackColor = System.Drawing.Color.LightSteelBlue
        Me.HeaderCell15.Style = CellStyle33
        Me.HeaderCell15.TabIndex = 15
        '
        'HeaderCell17
        '
        Me.HeaderCell17.Location = New System.Drawing.Point(623, 21)
        Me.HeaderCell17.Name = "HeaderCell17"
        Me.HeaderCell17.Size = New System.Drawing.Size(87, 21)
        CellStyle34.BackColor = System.Drawing.Color.LightSteelBlue
        Me.HeaderCell17.Style = CellStyle34
        Me.HeaderCell17.TabIndex = 17
        '
        'HeaderCell19
        '
        Me.HeaderCell19.Location = New System.Drawing.Point(710, 21)
        Me.HeaderCell19.Name = "HeaderCell19"
        Me.HeaderCell19.Size = New System.Drawing.Size(87, 21)
        CellStyle35.BackColor = System.Drawing.Color.LightSteelBlue
        Me.HeaderCell19.Style = CellStyle35
        Me.HeaderCell19.TabIndex = 19
        '
        'HeaderCell21
        '
        Me.HeaderCell21.Location = New System.Drawing.Point(797, 21)
        Me.HeaderCell21.Name = "HeaderCell21"
        Me.HeaderCell21.Size = New System.Drawing.Size(87, 21)
        CellStyle36.BackColor = System.Drawing.Color.LightSteelBlue
        Me.HeaderCell21.Style = CellStyle36
        Me.HeaderCell21.TabIndex = 21
        '
        'HeaderCell3
        '
        Me.HeaderCell3.Location = New System.Drawing.Point(33, 21)
        Me.HeaderCell3.Name = "HeaderCell3"
        Me.HeaderCell3.Size = New System.Drawing.Size(68, 21)
        CellStyle37.BackColor = System.Drawing.Color.LightSteelBlue
        Me.HeaderCell3.Style = CellStyle37
        Me.HeaderCell3.TabIndex = 3
        '
        'Cbo_Cell4
        '
        Me.Cbo_Cell4.Location = New System.Drawing.Point(101, 0)
        Me.Cbo_Cell4.Name = "Cbo_Cell4"
        Me.Cbo_Cell4.Size = New System.Drawing.Size(87, 21)
        Me.Cbo_Cell4.TabIndex = 26
        '
        'Cbo_Cell5
        '
        Me.Cbo_Cell5.Location = New System.Drawing.Point(101, 21)
        Me.Cbo_Cell5.Name = "Cbo_Cell5"
        Me.Cbo_Cell5.Size = New System.Drawing.Size(87, 21)
        Me.Cbo_Cell5.TabIndex = 27
        '
        'Cbo_Cell6
        '
        Me.Cbo_Cell6.Location = New System.Drawing.Point(188, 0)
        Me.Cbo_Cell6.Name = "Cbo_Cell6"
        Me.Cbo_Cell6.Size = New System.Drawing.Size(87, 21)
        Me.Cbo_Cell6.TabIndex = 28
        '
        'Cbo_Cell9
        '
        Me.Cbo_Cell9.Location = New System.Drawing.Point(275, 21)
        Me.Cbo_Cell9.Name = "Cbo_Cell9"
        Me.Cbo_Cell9.Size = New System.Drawing.Size(87, 21)
        Me.Cbo_Cell9.TabIndex = 31
        '
        'Cbo_Cell10
        '
        Me.Cbo_Cell10.Location = New System.Drawing.Point(362, 0)
        Me.Cbo_Cell10.Name = "Cbo_Cell10"
        Me.Cbo_Cell10.Size = New System.Drawing.Size(87, 21)
        Me.Cbo_Cell10.TabIndex = 32
        '
        'Cbo_Cell11
        '
        Me.Cbo_Cell11.Location = New System.Drawing.Point(362, 21)
        Me.Cbo_Cell11.Name = "Cbo_Cell11"
        Me.Cbo_Cell11.Size = New System.Drawing.Size(87, 21)
        Me.Cbo_Cell11.TabIndex = 33
        '
        'Btn_Cell22
        '
        Me.Btn_Cell22.Location = New System.Drawing.Point(884, 0)
        Me.Btn_Cell22.Name = "Btn_Cell22"
        Me.Btn_Cell22.Size = New System.Drawing.Size(38, 42)
        Me.Btn_Cell22.TabIndex = 44
        '
        'Cbo_Cell20
        '
        Me.Cbo_Cell20.Location = New System.Drawing.Point(797, 0)
        Me.Cbo_Cell20.Name = "Cbo_Cell20"
        Me.Cbo_Cell20.Size = New System.Drawing.Size(87, 21)
        Me.Cbo_Cell20.TabIndex = 42
        '
        'Txt_Cell2
        '
        Me.Txt_Cell2.Location = New System.Drawing.Point(33, 0)
        Me.Txt_Cell2.Name = "Txt_Cell2"
        Me.Txt_Cell2.Size = New System.Drawing.Size(68, 21)
        Me.Txt_Cell2.TabIndex = 24
        '
        'Txt_Cell7
        '
        Me.Txt_Cell7.Location = New System.Drawing.Point(188, 21)
        Me.Txt_Cell7.Name = "Txt_Cell7"
        Me.Txt_Cell7.Size = New System.Drawing.Size(87, 21)
        Me.Txt_Cell7.TabIndex = 29
        '
        'Txt_Cell8
        '
        Me.Txt_Cell8.Location = New System.Drawing.Point(275, 0)
        Me.Txt_Cell8.Name = "Txt_Cell8"
        Me.Txt_Cell8.Size = New System.Drawing.Size(87, 21)
        Me.Txt_Cell8.TabIndex = 30
        '
        'Txt_Cell13
        '
        Me.Txt_Cell13.Location = New System.Drawing.Point(449, 21)
        Me.Txt_Cell13.Name = "Txt_Cell13"
        Me.Txt_Cell13.Size = New System.Drawing.Size(87, 21)
        Me.Txt_Cell13.TabIndex = 35
        '
        'Txt_Cell14
        '
        Me.Txt_Cell14.Location = New System.Drawing.Point(536, 0)
        Me.Txt_Cell14.Name = "Txt_Cell14"
        Me.Txt_Cell14.Size = New System.Drawing.Size(87, 21)
        Me.Txt_Cell14.TabIndex = 36
        '
        'Txt_Cell15
        '
        Me.Txt_Cell15.Location = New System.Drawing.Point(536, 21)
        Me.Txt_Cell15.Name = "Txt_Cell15"
        Me.Txt_Cell15.Size = New System.Drawing.Size(87, 21)
        Me.Txt_Cell15.TabIndex = 37
        '
        'Txt_Cell16
        '
        Me.Txt_Cell16.Location = New System.Drawing.Point(623, 0)
        Me.Txt_Cell16.Name = "Txt_Cell16"
        Me.Txt_Cell16.Size = New System.Drawing.Size(87, 21)
        Me.Txt_Cell16.TabIndex = 38
        '
        'Txt_Cell17
        '
        Me.Txt_Cell17.Location = New System.Drawing.Point(623, 21)
        Me.Txt_Cell17.Name = "Txt_Cell17"
        Me.Txt_Cell17.Size = New System.Drawing.Size(87, 21)
        Me.Txt_Cell17.TabIndex = 39
        '
        'Txt_Cell18
        '
        Me.Txt_Cell18.Location = New System.Drawing.Point(710, 0)
        Me.Txt_Cell18.Name = "Txt_Cell18"
        Me.Txt_Cell18.Size = New System.Drawing.Size(87, 21)
        Me.Txt_Cell18.TabIndex = 40
        '
        'Txt_Cell19
        '
        Me.Txt_Cell19.Location = New System.Drawing.Point(710, 21)
        Me.Txt_Cell19.Name = "Txt_Cell19"
        Me.Txt_Cell19.Size = New System.Drawing.Size(87, 21)
        Me.Txt_Cell19.TabIndex = 41
        '
        'Txt_Cell21
        '
        Me.Txt_Cell21.Location = New System.Drawing.Point(797, 21)
        Me.Txt_Cell21.Name = "Txt_Cell21"
        Me.Txt_Cell21.Size = New System.Drawing.Size(87, 21)
        Me.Txt_Cell21.TabIndex = 43
        '
        'Txt_Cell9
        '
        Me.Txt_Cell9.Location = New System.Drawing.Point(275, 21)
        Me.Txt_Cell9.Name = "Txt_Cell9"
        Me.Txt_Cell9.Size = New System.Drawing.Size(87, 21)
        Me.Txt_Cell9.TabIndex = 31
        '
        'Txt_Cell10
        '
        Me.Txt_Cell10.Location = New System.Drawing.Point(362, 0)
        Me.Txt_Cell10.Name = "Txt_Cell10"
        Me.Txt_Cell10.Size = New System.Drawing.Size(87, 21)
        Me.Txt_Cell10.TabIndex = 32
        '
        'Txt_Cell11
        '
        Me.Txt_Cell11.Location = New System.Drawing.Point(362, 21)
        Me.Txt_Cell11.Name = "Txt_Cell11"
        Me.Txt_Cell11.Size = New System.Drawing.Size(87, 21)
        Me.Txt_Cell11.TabIndex = 33
        '
        'Txt_Cell20
        '
        Me.Txt_Cell20.Location = New System.Drawing.Point(797, 0)
        Me.Txt_Cell20.Name = "Txt_Cell20"
        Me.Txt_Cell20.Size = New System.Drawing.Size(87, 21)
        Me.Txt_Cell20.TabIndex = 42
        '
        'Txt_Cell3
        '
        Me.Txt_Cell3.Location = New System.Drawing.Point(33, 21)
        Me.Txt_Cell3.Name = "Txt_Cell3"
        Me.Txt_Cell3.Size = New System.Drawing.Size(68, 21)
        Me.Txt_Cell3.TabIndex = 25
        '
        'Cbo_Cell2
        '
        Me.Cbo_Cell2.Location = New System.Drawing.Point(33, 0)
        Me.Cbo_Cell2.Name = "Cbo_Cell2"
        Me.Cbo_Cell2.Size = New System.Drawing.Size(68, 21)
        Me.Cbo_Cell2.TabIndex = 24
        '
        'Cbo_Cell3
        '
        Me.Cbo_Cell3.Location = New System.Drawing.Point(33, 21)
        Me.Cbo_Cell3.Name = "Cbo_Cell3"
        Me.Cbo_Cell3.Size = New System.Drawing.Size(68, 21)
        Me.Cbo_Cell3.TabIndex = 25
        '
        'Txt_Cell4
        '
        Me.Txt_Cell4.Location = New System.Drawing.Point(101, 0)
        Me.Txt_Cell4.Name = "Txt_Cell4"
        Me.Txt_Cell4.Size = New System.Drawing.Size(87, 21)
        Me.Txt_Cell4.TabIndex = 26
        '
        'Txt_Cell5
        '
        Me.Txt_Cell5.Location = New System.Drawing.Point(101, 21)
        Me.Txt_Cell5.Name = "Txt_Cell5"
        Me.Txt_Cell5.Size = New System.Drawing.Size(87, 21)
        Me.Txt_Cell5.TabIndex = 27
        '
        'Txt_Cell6
        '
        Me.Txt_Cell6.Location = New System.Drawing.Point(188, 0)
        Me.Txt_Cell6.Name = "Txt_Cell6"
        Me.Txt_Cell6.Size = New System.Drawing.Size(87, 21)
        Me.Txt_Cell6.TabIndex = 28
        '
        'Txt_Cell12
        '
        Me.Txt_Cell12.Location = New System.Drawing.Point(449, 0)
        Me.Txt_Cell12.Name = "Txt_Cell12"
        Me.Txt_Cell12.Size = New System.Drawing.Size(87, 21)
        Me.Txt_Cell12.TabIndex = 34
        '
        'Cbo_Cell7
        '
        Me.Cbo_Cell7.Location = New System.Drawing.Point(188, 21)
        Me.Cbo_Cell7.Name = "Cbo_Cell7"
        Me.Cbo_Cell7.Size = New System.Drawing.Size(87, 21)
        Me.Cbo_Cell7.TabIndex = 29
        '
        'Cbo_Cell8
        '
        Me.Cbo_Cell8.Location = New System.Drawing.Point(275, 0)
        Me.Cbo_Cell8.Name = "Cbo_Cell8"
        Me.Cbo_Cell8.Size = New System.Drawing.Size(87, 21)
        Me.Cbo_Cell8.TabIndex = 30
        '
        'Cbo_Cell12
        '
        Me.Cbo_Cell12.Location = New System.Drawing.Point(449, 0)
        Me.Cbo_Cell12.Name = "Cbo_Cell12"
        Me.Cbo_Cell12.Size = New System.Drawing.Size(87, 21)
        Me.Cbo_Cell12.TabIndex = 34
        '
        'Cbo_Cell13
        '
        Me.Cbo_Cell13.Location = New System.Drawing.Point(449, 21)
        Me.Cbo_Cell13.Name = "Cbo_Cell13"
        Me.Cbo_Cell13.Size = New System.Drawing.Size(87, 21)
        Me.Cbo_Cell13.TabIndex = 35
        '
        'Cbo_Cell14
        '
        Me.Cbo_Cell14.Location = New System.Drawing.Point(536, 0)
        Me.Cbo_Cell14.Name = "Cbo_Cell14"
        Me.Cbo_Cell14.Size = New System.Drawing.Size(87, 21)
        Me.Cbo_Cell14.TabIndex = 36
        '
        'Cbo_Cell15
        '
        Me.Cbo_Cell15.Location = New System.Drawing.Point(536, 21)
        Me.Cbo_Cell15.Name = "Cbo_Cell15"
        Me.Cbo_Cell15.Size = New System.Drawing.Size(87, 21)
        Me.Cbo_Cell15.TabIndex = 37
        '
        'Cbo_Cell16
        '
        Me.Cbo_Cell16.Location = New System.Drawing.Point(623, 0)
        Me.Cbo_Cell16.Name = "Cbo_Cell16"
        Me.Cbo_Cell16.Size = New System.Drawing.Size(87, 21)
        Me.Cbo_Cell16.TabIndex = 38
        '
        'Cbo_Cell17
        '
        Me.Cbo_Cell17.Location = New System.Drawing.Point(623, 21)
        Me.Cbo_Cell17.Name = "Cbo_Cell17"
        Me.Cbo_Cell17.Size = New System.Drawing.Size(87, 21)
        Me.Cbo_Cell17.TabIndex = 39
        '
        'Cbo_Cell18
        '
        Me.Cbo_Cell18.Location = New System.Drawing.Point(710, 0)
        Me.Cbo_Cell18.Name = "Cbo_Cell18"
        Me.Cbo_Cell18.Size = New System.Drawing.Size(87, 21)
        Me.Cbo_Cell18.TabIndex = 40
        '
        'Cbo_Cell19
        '
        Me.Cbo_Cell19.Location = New System.Drawing.Point(710, 21)
        Me.Cbo_Cell19.Name = "Cbo_Cell19"
        Me.Cbo_Cell19.Size = New System.Drawing.Size(87, 21)
        Me.Cbo_Cell19.TabIndex = 41
        '
        'Cbo_Cell21
        '
        Me.Cbo_Cell21.Location = New System.Drawing.Point(797, 21)
        Me.Cbo_Cell21.Name = "Cbo_Cell21"
        Me.Cbo_Cell21.Size = New System.Drawing.Size(87, 21)
        Me.Cbo_Cell21.TabIndex = 43
        '
        'mrTmpl_EDIList_General
        '
        Me.ColumnHeaders.AddRange(New GrapeCity.Win.MultiRow.ColumnHeaderSection() {Me.ColumnHeaderSection1})
        Me.Width = 922

    End Sub
    Friend WithEvents Chk_Cell1 As GrapeCity.Win.MultiRow.CheckBoxCell
    Friend WithEvents ColumnHeaderSection1 As GrapeCity.Win.MultiRow.ColumnHeaderSection
    Friend WithEvents HeaderCell1 As GrapeCity.Win.MultiRow.HeaderCell
    Friend WithEvents HeaderCell2 As GrapeCity.Win.MultiRow.HeaderCell
    Friend WithEvents HeaderCell4 As GrapeCity.Win.MultiRow.HeaderCell
    Friend WithEvents HeaderCell6 As GrapeCity.Win.MultiRow.HeaderCell
    Friend WithEvents HeaderCell8 As GrapeCity.Win.MultiRow.HeaderCell
    Friend WithEvents HeaderCell10 As GrapeCity.Win.MultiRow.HeaderCell
    Friend WithEvents HeaderCell12 As GrapeCity.Win.MultiRow.HeaderCell
    Friend WithEvents HeaderCell14 As GrapeCity.Win.MultiRow.HeaderCell
    Friend WithEvents HeaderCell16 As GrapeCity.Win.MultiRow.HeaderCell
    Friend WithEvents HeaderCell18 As GrapeCity.Win.MultiRow.HeaderCell
    Friend WithEvents HeaderCell5 As GrapeCity.Win.MultiRow.HeaderCell
    Friend WithEvents HeaderCell7 As GrapeCity.Win.MultiRow.HeaderCell
    Friend WithEvents HeaderCell9 As GrapeCity.Win.MultiRow.HeaderCell
    Friend WithEvents HeaderCell11 As GrapeCity.Win.MultiRow.HeaderCell
    Friend WithEvents HeaderCell13 As GrapeCity.Win.MultiRow.HeaderCell
    Friend WithEvents HeaderCell15 As GrapeCity.Win.MultiRow.HeaderCell
    Friend WithEvents HeaderCell17 As GrapeCity.Win.MultiRow.HeaderCell
    Friend WithEvents HeaderCell19 As GrapeCity.Win.MultiRow.HeaderCell
    Friend WithEvents Cbo_Cell4 As GrapeCity.Win.MultiRow.ComboBoxCell
    Friend WithEvents Cbo_Cell5 As GrapeCity.Win.MultiRow.ComboBoxCell
    Friend WithEvents Cbo_Cell6 As GrapeCity.Win.MultiRow.ComboBoxCell
    Friend WithEvents Cbo_Cell9 As GrapeCity.Win.MultiRow.ComboBoxCell
    Friend WithEvents Cbo_Cell10 As GrapeCity.Win.MultiRow.ComboBoxCell
    Friend WithEvents Cbo_Cell11 As GrapeCity.Win.MultiRow.ComboBoxCell
    Friend WithEvents Btn_Cell22 As GrapeCity.Win.MultiRow.ButtonCell
    Friend WithEvents Cbo_Cell20 As GrapeCity.Win.MultiRow.ComboBoxCell
    Friend WithEvents HeaderCell20 As GrapeCity.Win.MultiRow.HeaderCell
    Friend WithEvents HeaderCell21 As GrapeCity.Win.MultiRow.HeaderCell
    Friend WithEvents HeaderCell22 As GrapeCity.Win.MultiRow.HeaderCell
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
    Friend WithEvents HeaderCell3 As GrapeCity.Win.MultiRow.HeaderCell
    Friend WithEvents Txt_Cell9 As GrapeCity.Win.MultiRow.TextBoxCell
    Friend WithEvents Txt_Cell10 As GrapeCity.Win.MultiRow.TextBoxCell
    Friend WithEvents Txt_Cell11 As GrapeCity.Win.MultiRow.TextBoxCell
    Friend WithEvents Txt_Cell20 As GrapeCity.Win.MultiRow.TextBoxCell
    Friend WithEvents Txt_Cell3 As GrapeCity.Win.MultiRow.TextBoxCell
    Friend WithEvents Cbo_Cell2 As GrapeCity.Win.MultiRow.ComboBoxCell
    Friend WithEvents Cbo_Cell3 As GrapeCity.Win.MultiRow.ComboBoxCell
    Friend WithEvents Txt_Cell4 As GrapeCity.Win.MultiRow.TextBoxCell
    Friend WithEvents Txt_Cell5 As GrapeCity.Win.MultiRow.TextBoxCell
    Friend WithEvents Txt_Cell6 As GrapeCity.Win.MultiRow.TextBoxCell
    Friend WithEvents Txt_Cell12 As GrapeCity.Win.MultiRow.TextBoxCell
    Friend WithEvents Cbo_Cell7 As GrapeCity.Win.MultiRow.ComboBoxCell
    Friend WithEvents Cbo_Cell8 As GrapeCity.Win.MultiRow.ComboBoxCell
    Friend WithEvents Cbo_Cell12 As GrapeCity.Win.MultiRow.ComboBoxCell
    Friend WithEvents Cbo_Cell13 As GrapeCity.Win.MultiRow.ComboBoxCell
    Friend WithEvents Cbo_Cell14 As GrapeCity.Win.MultiRow.ComboBoxCell
    Friend WithEvents Cbo_Cell15 As GrapeCity.Win.MultiRow.ComboBoxCell
    Friend WithEvents Cbo_Cell16 As GrapeCity.Win.MultiRow.ComboBoxCell
    Friend WithEvents Cbo_Cell17 As GrapeCity.Win.MultiRow.ComboBoxCell
    Friend WithEvents Cbo_Cell18 As GrapeCity.Win.MultiRow.ComboBoxCell
    Friend WithEvents Cbo_Cell19 As GrapeCity.Win.MultiRow.ComboBoxCell
    Friend WithEvents Cbo_Cell21 As GrapeCity.Win.MultiRow.ComboBoxCell

End Class
