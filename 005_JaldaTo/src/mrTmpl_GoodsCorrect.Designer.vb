<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class mrTmpl_GoodsCorrect
    Inherits GrapeCity.Win.MultiRow.Template

    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'コンポーネント デザイナで必要です。
    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim CellStyle1 As GrapeCity.Win.MultiRow.CellStyle = New GrapeCity.Win.MultiRow.CellStyle
        Dim CellStyle2 As GrapeCity.Win.MultiRow.CellStyle = New GrapeCity.Win.MultiRow.CellStyle
        Dim CellStyle3 As GrapeCity.Win.MultiRow.CellStyle = New GrapeCity.Win.MultiRow.CellStyle
        Dim CellStyle4 As GrapeCity.Win.MultiRow.CellStyle = New GrapeCity.Win.MultiRow.CellStyle
        Dim CellStyle5 As GrapeCity.Win.MultiRow.CellStyle = New GrapeCity.Win.MultiRow.CellStyle
        Dim CellStyle6 As GrapeCity.Win.MultiRow.CellStyle = New GrapeCity.Win.MultiRow.CellStyle
        Dim CellStyle7 As GrapeCity.Win.MultiRow.CellStyle = New GrapeCity.Win.MultiRow.CellStyle
        Dim CellStyle8 As GrapeCity.Win.MultiRow.CellStyle = New GrapeCity.Win.MultiRow.CellStyle
        Dim CellStyle9 As GrapeCity.Win.MultiRow.CellStyle = New GrapeCity.Win.MultiRow.CellStyle
        Dim CellStyle10 As GrapeCity.Win.MultiRow.CellStyle = New GrapeCity.Win.MultiRow.CellStyle
        Dim CellStyle11 As GrapeCity.Win.MultiRow.CellStyle = New GrapeCity.Win.MultiRow.CellStyle
        Dim CellStyle12 As GrapeCity.Win.MultiRow.CellStyle = New GrapeCity.Win.MultiRow.CellStyle
        Dim CellStyle13 As GrapeCity.Win.MultiRow.CellStyle = New GrapeCity.Win.MultiRow.CellStyle
        Dim CellStyle14 As GrapeCity.Win.MultiRow.CellStyle = New GrapeCity.Win.MultiRow.CellStyle
        Dim CellStyle15 As GrapeCity.Win.MultiRow.CellStyle = New GrapeCity.Win.MultiRow.CellStyle
        Dim CellStyle16 As GrapeCity.Win.MultiRow.CellStyle = New GrapeCity.Win.MultiRow.CellStyle
        Dim CellStyle17 As GrapeCity.Win.MultiRow.CellStyle = New GrapeCity.Win.MultiRow.CellStyle
        Dim CellStyle18 As GrapeCity.Win.MultiRow.CellStyle = New GrapeCity.Win.MultiRow.CellStyle
        Dim CellStyle19 As GrapeCity.Win.MultiRow.CellStyle = New GrapeCity.Win.MultiRow.CellStyle
        Dim CellStyle20 As GrapeCity.Win.MultiRow.CellStyle = New GrapeCity.Win.MultiRow.CellStyle
        Dim CellStyle21 As GrapeCity.Win.MultiRow.CellStyle = New GrapeCity.Win.MultiRow.CellStyle
        Dim CellStyle22 As GrapeCity.Win.MultiRow.CellStyle = New GrapeCity.Win.MultiRow.CellStyle
        Dim CellStyle23 As GrapeCity.Win.MultiRow.CellStyle = New GrapeCity.Win.MultiRow.CellStyle
        Dim CellStyle24 As GrapeCity.Win.MultiRow.CellStyle = New GrapeCity.Win.MultiRow.CellStyle
        Dim CellStyle25 As GrapeCity.Win.MultiRow.CellStyle = New GrapeCity.Win.MultiRow.CellStyle
        Dim CellStyle26 As GrapeCity.Win.MultiRow.CellStyle = New GrapeCity.Win.MultiRow.CellStyle
        Dim CellStyle27 As GrapeCity.Win.MultiRow.CellStyle = New GrapeCity.Win.MultiRow.CellStyle
        Dim CellStyle28 As GrapeCity.Win.MultiRow.CellStyle = New GrapeCity.Win.MultiRow.CellStyle
        Dim CellStyle29 As GrapeCity.Win.MultiRow.CellStyle = New GrapeCity.Win.MultiRow.CellStyle
        Dim CellStyle30 As GrapeCity.Win.MultiRow.CellStyle = New GrapeCity.Win.MultiRow.CellStyle
        Dim CellStyle31 As GrapeCity.Win.MultiRow.CellStyle = New GrapeCity.Win.MultiRow.CellStyle
        Dim CellStyle32 As GrapeCity.Win.MultiRow.CellStyle = New GrapeCity.Win.MultiRow.CellStyle
        Me.ColumnHeaderSection1 = New GrapeCity.Win.MultiRow.ColumnHeaderSection
        Me.HeaderCell1 = New GrapeCity.Win.MultiRow.HeaderCell
        Me.HeaderCell2 = New GrapeCity.Win.MultiRow.HeaderCell
        Me.HeaderCell3 = New GrapeCity.Win.MultiRow.HeaderCell
        Me.HeaderCell4 = New GrapeCity.Win.MultiRow.HeaderCell
        Me.HeaderCell5 = New GrapeCity.Win.MultiRow.HeaderCell
        Me.HeaderCell6 = New GrapeCity.Win.MultiRow.HeaderCell
        Me.HeaderCell7 = New GrapeCity.Win.MultiRow.HeaderCell
        Me.HeaderCell8 = New GrapeCity.Win.MultiRow.HeaderCell
        Me.HeaderCell9 = New GrapeCity.Win.MultiRow.HeaderCell
        Me.HeaderCell10 = New GrapeCity.Win.MultiRow.HeaderCell
        Me.HeaderCell11 = New GrapeCity.Win.MultiRow.HeaderCell
        Me.HeaderCell12 = New GrapeCity.Win.MultiRow.HeaderCell
        Me.HeaderCell13 = New GrapeCity.Win.MultiRow.HeaderCell
        Me.HeaderCell14 = New GrapeCity.Win.MultiRow.HeaderCell
        Me.HeaderCell15 = New GrapeCity.Win.MultiRow.HeaderCell
        Me.HeaderCell16 = New GrapeCity.Win.MultiRow.HeaderCell
        Me.HeaderCell17 = New GrapeCity.Win.MultiRow.HeaderCell
        Me.HeaderCell18 = New GrapeCity.Win.MultiRow.HeaderCell
        Me.HeaderCell19 = New GrapeCity.Win.MultiRow.HeaderCell
        Me.HeaderCell20 = New GrapeCity.Win.MultiRow.HeaderCell
        Me.HeaderCell21 = New GrapeCity.Win.MultiRow.HeaderCell
        Me.HeaderCell22 = New GrapeCity.Win.MultiRow.HeaderCell
        Me.HeaderCell23 = New GrapeCity.Win.MultiRow.HeaderCell
        Me.HeaderCell24 = New GrapeCity.Win.MultiRow.HeaderCell
        Me.HeaderCell25 = New GrapeCity.Win.MultiRow.HeaderCell
        Me.HeaderCell26 = New GrapeCity.Win.MultiRow.HeaderCell
        Me.HeaderCell27 = New GrapeCity.Win.MultiRow.HeaderCell
        Me.HeaderCell28 = New GrapeCity.Win.MultiRow.HeaderCell
        Me.HeaderCell29 = New GrapeCity.Win.MultiRow.HeaderCell
        Me.HeaderCell30 = New GrapeCity.Win.MultiRow.HeaderCell
        Me.Txt_Cell1 = New GrapeCity.Win.MultiRow.TextBoxCell
        Me.Txt_Cell2 = New GrapeCity.Win.MultiRow.TextBoxCell
        Me.Txt_Cell3 = New GrapeCity.Win.MultiRow.TextBoxCell
        Me.Txt_Cell4 = New GrapeCity.Win.MultiRow.TextBoxCell
        Me.Txt_Cell5 = New GrapeCity.Win.MultiRow.TextBoxCell
        Me.Txt_Cell6 = New GrapeCity.Win.MultiRow.TextBoxCell
        Me.Txt_Cell7 = New GrapeCity.Win.MultiRow.TextBoxCell
        Me.Txt_Cell8 = New GrapeCity.Win.MultiRow.TextBoxCell
        Me.Txt_Cell9 = New GrapeCity.Win.MultiRow.TextBoxCell
        Me.Txt_Cell10 = New GrapeCity.Win.MultiRow.TextBoxCell
        Me.Txt_Cell11 = New GrapeCity.Win.MultiRow.TextBoxCell
        Me.Txt_Cell12 = New GrapeCity.Win.MultiRow.TextBoxCell
        Me.Txt_Cell13 = New GrapeCity.Win.MultiRow.TextBoxCell
        Me.Txt_Cell14 = New GrapeCity.Win.MultiRow.TextBoxCell
        Me.Txt_Cell15 = New GrapeCity.Win.MultiRow.TextBoxCell
        Me.Txt_Cell16 = New GrapeCity.Win.MultiRow.TextBoxCell
        Me.Txt_Cell17 = New GrapeCity.Win.MultiRow.TextBoxCell
        Me.Txt_Cell18 = New GrapeCity.Win.MultiRow.TextBoxCell
        Me.Txt_Cell19 = New GrapeCity.Win.MultiRow.TextBoxCell
        Me.Txt_Cell20 = New GrapeCity.Win.MultiRow.TextBoxCell
        Me.Txt_Cell21 = New GrapeCity.Win.MultiRow.TextBoxCell
        Me.Txt_Cell22 = New GrapeCity.Win.MultiRow.TextBoxCell
        Me.Txt_Cell23 = New GrapeCity.Win.MultiRow.TextBoxCell
        Me.Txt_Cell24 = New GrapeCity.Win.MultiRow.TextBoxCell
        Me.Cbo_Cell26 = New GrapeCity.Win.MultiRow.ComboBoxCell
        Me.Txt_Cell25 = New GrapeCity.Win.MultiRow.TextBoxCell
        Me.Txt_Cell27 = New GrapeCity.Win.MultiRow.TextBoxCell
        Me.Txt_Cell28 = New GrapeCity.Win.MultiRow.TextBoxCell
        Me.Txt_Cell29 = New GrapeCity.Win.MultiRow.TextBoxCell
        Me.Btn_Cell30 = New GrapeCity.Win.MultiRow.ButtonCell
        Me.Cbo_Cell9 = New GrapeCity.Win.MultiRow.ComboBoxCell
        Me.Cbo_Cell10 = New GrapeCity.Win.MultiRow.ComboBoxCell
        Me.Cbo_Cell11 = New GrapeCity.Win.MultiRow.ComboBoxCell
        Me.Cbo_Cell12 = New GrapeCity.Win.MultiRow.ComboBoxCell
        Me.Cbo_Cell13 = New GrapeCity.Win.MultiRow.ComboBoxCell
        Me.Cbo_Cell14 = New GrapeCity.Win.MultiRow.ComboBoxCell
        Me.Cbo_Cell15 = New GrapeCity.Win.MultiRow.ComboBoxCell
        Me.Cbo_Cell16 = New GrapeCity.Win.MultiRow.ComboBoxCell
        Me.Cbo_Cell17 = New GrapeCity.Win.MultiRow.ComboBoxCell
        Me.Cbo_Cell18 = New GrapeCity.Win.MultiRow.ComboBoxCell
        Me.Cbo_Cell19 = New GrapeCity.Win.MultiRow.ComboBoxCell
        Me.Cbo_Cell20 = New GrapeCity.Win.MultiRow.ComboBoxCell
        Me.Cbo_Cell21 = New GrapeCity.Win.MultiRow.ComboBoxCell
        Me.Cbo_Cell22 = New GrapeCity.Win.MultiRow.ComboBoxCell
        Me.Cbo_Cell23 = New GrapeCity.Win.MultiRow.ComboBoxCell
        Me.Cbo_Cell24 = New GrapeCity.Win.MultiRow.ComboBoxCell
        Me.Cbo_Cell25 = New GrapeCity.Win.MultiRow.ComboBoxCell
        Me.Cbo_Cell27 = New GrapeCity.Win.MultiRow.ComboBoxCell
        Me.Cbo_Cell28 = New GrapeCity.Win.MultiRow.ComboBoxCell
        Me.Cbo_Cell29 = New GrapeCity.Win.MultiRow.ComboBoxCell
        Me.Txt_Cell26 = New GrapeCity.Win.MultiRow.TextBoxCell
        CType(Me.Row, GrapeCity.Win.MultiRow.Section).Cells.Add(Me.Txt_Cell1)
        CType(Me.Row, GrapeCity.Win.MultiRow.Section).Cells.Add(Me.Txt_Cell2)
        CType(Me.Row, GrapeCity.Win.MultiRow.Section).Cells.Add(Me.Txt_Cell3)
        CType(Me.Row, GrapeCity.Win.MultiRow.Section).Cells.Add(Me.Txt_Cell4)
        CType(Me.Row, GrapeCity.Win.MultiRow.Section).Cells.Add(Me.Txt_Cell5)
        CType(Me.Row, GrapeCity.Win.MultiRow.Section).Cells.Add(Me.Txt_Cell6)
        CType(Me.Row, GrapeCity.Win.MultiRow.Section).Cells.Add(Me.Txt_Cell7)
        CType(Me.Row, GrapeCity.Win.MultiRow.Section).Cells.Add(Me.Txt_Cell8)
        CType(Me.Row, GrapeCity.Win.MultiRow.Section).Cells.Add(Me.Txt_Cell9)
        CType(Me.Row, GrapeCity.Win.MultiRow.Section).Cells.Add(Me.Cbo_Cell9)
        CType(Me.Row, GrapeCity.Win.MultiRow.Section).Cells.Add(Me.Txt_Cell10)
        CType(Me.Row, GrapeCity.Win.MultiRow.Section).Cells.Add(Me.Cbo_Cell10)
        CType(Me.Row, GrapeCity.Win.MultiRow.Section).Cells.Add(Me.Txt_Cell11)
        CType(Me.Row, GrapeCity.Win.MultiRow.Section).Cells.Add(Me.Cbo_Cell11)
        CType(Me.Row, GrapeCity.Win.MultiRow.Section).Cells.Add(Me.Txt_Cell12)
        CType(Me.Row, GrapeCity.Win.MultiRow.Section).Cells.Add(Me.Cbo_Cell12)
        CType(Me.Row, GrapeCity.Win.MultiRow.Section).Cells.Add(Me.Txt_Cell13)
        CType(Me.Row, GrapeCity.Win.MultiRow.Section).Cells.Add(Me.Cbo_Cell13)
        CType(Me.Row, GrapeCity.Win.MultiRow.Section).Cells.Add(Me.Txt_Cell14)
        CType(Me.Row, GrapeCity.Win.MultiRow.Section).Cells.Add(Me.Cbo_Cell14)
        CType(Me.Row, GrapeCity.Win.MultiRow.Section).Cells.Add(Me.Txt_Cell15)
        CType(Me.Row, GrapeCity.Win.MultiRow.Section).Cells.Add(Me.Cbo_Cell15)
        CType(Me.Row, GrapeCity.Win.MultiRow.Section).Cells.Add(Me.Txt_Cell16)
        CType(Me.Row, GrapeCity.Win.MultiRow.Section).Cells.Add(Me.Cbo_Cell16)
        CType(Me.Row, GrapeCity.Win.MultiRow.Section).Cells.Add(Me.Txt_Cell17)
        CType(Me.Row, GrapeCity.Win.MultiRow.Section).Cells.Add(Me.Cbo_Cell17)
        CType(Me.Row, GrapeCity.Win.MultiRow.Section).Cells.Add(Me.Txt_Cell18)
        CType(Me.Row, GrapeCity.Win.MultiRow.Section).Cells.Add(Me.Cbo_Cell18)
        CType(Me.Row, GrapeCity.Win.MultiRow.Section).Cells.Add(Me.Txt_Cell19)
        CType(Me.Row, GrapeCity.Win.MultiRow.Section).Cells.Add(Me.Cbo_Cell19)
        CType(Me.Row, GrapeCity.Win.MultiRow.Section).Cells.Add(Me.Txt_Cell20)
        CType(Me.Row, GrapeCity.Win.MultiRow.Section).Cells.Add(Me.Cbo_Cell20)
        CType(Me.Row, GrapeCity.Win.MultiRow.Section).Cells.Add(Me.Txt_Cell21)
        CType(Me.Row, GrapeCity.Win.MultiRow.Section).Cells.Add(Me.Cbo_Cell21)
        CType(Me.Row, GrapeCity.Win.MultiRow.Section).Cells.Add(Me.Txt_Cell22)
        CType(Me.Row, GrapeCity.Win.MultiRow.Section).Cells.Add(Me.Cbo_Cell22)
        CType(Me.Row, GrapeCity.Win.MultiRow.Section).Cells.Add(Me.Txt_Cell23)
        CType(Me.Row, GrapeCity.Win.MultiRow.Section).Cells.Add(Me.Cbo_Cell23)
        CType(Me.Row, GrapeCity.Win.MultiRow.Section).Cells.Add(Me.Txt_Cell24)
        CType(Me.Row, GrapeCity.Win.MultiRow.Section).Cells.Add(Me.Cbo_Cell24)
        CType(Me.Row, GrapeCity.Win.MultiRow.Section).Cells.Add(Me.Txt_Cell25)
        CType(Me.Row, GrapeCity.Win.MultiRow.Section).Cells.Add(Me.Cbo_Cell25)
        CType(Me.Row, GrapeCity.Win.MultiRow.Section).Cells.Add(Me.Txt_Cell26)
        CType(Me.Row, GrapeCity.Win.MultiRow.Section).Cells.Add(Me.Cbo_Cell26)
        CType(Me.Row, GrapeCity.Win.MultiRow.Section).Cells.Add(Me.Txt_Cell27)
        CType(Me.Row, GrapeCity.Win.MultiRow.Section).Cells.Add(Me.Cbo_Cell27)
        CType(Me.Row, GrapeCity.Win.MultiRow.Section).Cells.Add(Me.Txt_Cell28)
        CType(Me.Row, GrapeCity.Win.MultiRow.Section).Cells.Add(Me.Cbo_Cell28)
        CType(Me.Row, GrapeCity.Win.MultiRow.Section).Cells.Add(Me.Txt_Cell29)
        CType(Me.Row, GrapeCity.Win.MultiRow.Section).Cells.Add(Me.Cbo_Cell29)
        CType(Me.Row, GrapeCity.Win.MultiRow.Section).Cells.Add(Me.Btn_Cell30)
        CellStyle1.SelectionBackColor = System.Drawing.Color.Transparent
        CType(Me.Row, GrapeCity.Win.MultiRow.Section).DefaultCellStyle = CellStyle1
        Me.Row.Height = 63
        CType(Me.Row, GrapeCity.Win.MultiRow.Section).Width = 935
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
        CType(Me.ColumnHeaderSection1, GrapeCity.Win.MultiRow.Section).Cells.Add(Me.HeaderCell23)
        CType(Me.ColumnHeaderSection1, GrapeCity.Win.MultiRow.Section).Cells.Add(Me.HeaderCell24)
        CType(Me.ColumnHeaderSection1, GrapeCity.Win.MultiRow.Section).Cells.Add(Me.HeaderCell25)
        CType(Me.ColumnHeaderSection1, GrapeCity.Win.MultiRow.Section).Cells.Add(Me.HeaderCell26)
        CType(Me.ColumnHeaderSection1, GrapeCity.Win.MultiRow.Section).Cells.Add(Me.HeaderCell27)
        CType(Me.ColumnHeaderSection1, GrapeCity.Win.MultiRow.Section).Cells.Add(Me.HeaderCell28)
        CType(Me.ColumnHeaderSection1, GrapeCity.Win.MultiRow.Section).Cells.Add(Me.HeaderCell29)
        CType(Me.ColumnHeaderSection1, GrapeCity.Win.MultiRow.Section).Cells.Add(Me.HeaderCell30)
        CellStyle2.SelectionBackColor = System.Drawing.Color.Transparent
        CType(Me.ColumnHeaderSection1, GrapeCity.Win.MultiRow.Section).DefaultCellStyle = CellStyle2
        CType(Me.ColumnHeaderSection1, GrapeCity.Win.MultiRow.Section).Height = 63
        Me.ColumnHeaderSection1.Name = "ColumnHeaderSection1"
        CType(Me.ColumnHeaderSection1, GrapeCity.Win.MultiRow.Section).Width = 935
        Me.HeaderCell1.Location = New System.Drawing.Point(0, 0)
        Me.HeaderCell1.Name = "HeaderCell1"
        Me.HeaderCell1.Size = New System.Drawing.Size(100, 21)
        CellStyle3.BackColor = System.Drawing.Color.LightSteelBlue
        CellStyle3.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.HeaderCell1.Style = CellStyle3
        Me.HeaderCell1.TabIndex = 0
        Me.HeaderCell2.Location = New System.Drawing.Point(100, 0)
        Me.HeaderCell2.Name = "HeaderCell2"
        Me.HeaderCell2.Size = New System.Drawing.Size(100, 21)
        CellStyle4.BackColor = System.Drawing.Color.LightSteelBlue
        CellStyle4.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.HeaderCell2.Style = CellStyle4
        Me.HeaderCell2.TabIndex = 1
        Me.HeaderCell3.Location = New System.Drawing.Point(0, 21)
        Me.HeaderCell3.Name = "HeaderCell3"
        Me.HeaderCell3.Size = New System.Drawing.Size(200, 21)
        CellStyle5.BackColor = System.Drawing.Color.LightSteelBlue
        CellStyle5.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.HeaderCell3.Style = CellStyle5
        Me.HeaderCell3.TabIndex = 2
        Me.HeaderCell4.Location = New System.Drawing.Point(0, 42)
        Me.HeaderCell4.Name = "HeaderCell4"
        Me.HeaderCell4.Size = New System.Drawing.Size(100, 21)
        CellStyle6.BackColor = System.Drawing.Color.LightSteelBlue
        CellStyle6.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.HeaderCell4.Style = CellStyle6
        Me.HeaderCell4.TabIndex = 3
        Me.HeaderCell5.Location = New System.Drawing.Point(100, 42)
        Me.HeaderCell5.Name = "HeaderCell5"
        Me.HeaderCell5.Size = New System.Drawing.Size(100, 21)
        CellStyle7.BackColor = System.Drawing.Color.LightSteelBlue
        CellStyle7.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.HeaderCell5.Style = CellStyle7
        Me.HeaderCell5.TabIndex = 4
        Me.HeaderCell6.Location = New System.Drawing.Point(200, 0)
        Me.HeaderCell6.Name = "HeaderCell6"
        Me.HeaderCell6.Size = New System.Drawing.Size(85, 21)
        CellStyle8.BackColor = System.Drawing.Color.LightSteelBlue
        CellStyle8.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.HeaderCell6.Style = CellStyle8
        Me.HeaderCell6.TabIndex = 5
        Me.HeaderCell7.Location = New System.Drawing.Point(200, 21)
        Me.HeaderCell7.Name = "HeaderCell7"
        Me.HeaderCell7.Size = New System.Drawing.Size(85, 21)
        CellStyle9.BackColor = System.Drawing.Color.LightSteelBlue
        CellStyle9.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.HeaderCell7.Style = CellStyle9
        Me.HeaderCell7.TabIndex = 6
        Me.HeaderCell8.Location = New System.Drawing.Point(200, 42)
        Me.HeaderCell8.Name = "HeaderCell8"
        Me.HeaderCell8.Size = New System.Drawing.Size(85, 21)
        CellStyle10.BackColor = System.Drawing.Color.LightSteelBlue
        CellStyle10.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.HeaderCell8.Style = CellStyle10
        Me.HeaderCell8.TabIndex = 7
        Me.HeaderCell9.Location = New System.Drawing.Point(285, 0)
        Me.HeaderCell9.Name = "HeaderCell9"
        Me.HeaderCell9.Size = New System.Drawing.Size(85, 21)
        CellStyle11.BackColor = System.Drawing.Color.LightSteelBlue
        CellStyle11.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.HeaderCell9.Style = CellStyle11
        Me.HeaderCell9.TabIndex = 8
        Me.HeaderCell10.Location = New System.Drawing.Point(285, 21)
        Me.HeaderCell10.Name = "HeaderCell10"
        Me.HeaderCell10.Size = New System.Drawing.Size(85, 21)
        CellStyle12.BackColor = System.Drawing.Color.LightSteelBlue
        CellStyle12.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.HeaderCell10.Style = CellStyle12
        Me.HeaderCell10.TabIndex = 9
        Me.HeaderCell11.Location = New System.Drawing.Point(285, 42)
        Me.HeaderCell11.Name = "HeaderCell11"
        Me.HeaderCell11.Size = New System.Drawing.Size(85, 21)
        CellStyle13.BackColor = System.Drawing.Color.LightSteelBlue
        CellStyle13.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.HeaderCell11.Style = CellStyle13
        Me.HeaderCell11.TabIndex = 10
        Me.HeaderCell12.Location = New System.Drawing.Point(370, 0)
        Me.HeaderCell12.Name = "HeaderCell12"
        Me.HeaderCell12.Size = New System.Drawing.Size(85, 21)
        CellStyle14.BackColor = System.Drawing.Color.LightSteelBlue
        CellStyle14.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.HeaderCell12.Style = CellStyle14
        Me.HeaderCell12.TabIndex = 11
        Me.HeaderCell13.Location = New System.Drawing.Point(370, 21)
        Me.HeaderCell13.Name = "HeaderCell13"
        Me.HeaderCell13.Size = New System.Drawing.Size(85, 21)
        CellStyle15.BackColor = System.Drawing.Color.LightSteelBlue
        CellStyle15.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.HeaderCell13.Style = CellStyle15
        Me.HeaderCell13.TabIndex = 12
        Me.HeaderCell14.Location = New System.Drawing.Point(370, 42)
        Me.HeaderCell14.Name = "HeaderCell14"
        Me.HeaderCell14.Size = New System.Drawing.Size(85, 21)
        CellStyle16.BackColor = System.Drawing.Color.LightSteelBlue
        CellStyle16.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.HeaderCell14.Style = CellStyle16
        Me.HeaderCell14.TabIndex = 13
        Me.HeaderCell15.Location = New System.Drawing.Point(455, 0)
        Me.HeaderCell15.Name = "HeaderCell15"
        Me.HeaderCell15.Size = New System.Drawing.Size(85, 21)
        CellStyle17.BackColor = System.Drawing.Color.LightSteelBlue
        CellStyle17.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.HeaderCell15.Style = CellStyle17
        Me.HeaderCell15.TabIndex = 14
        Me.HeaderCell16.Location = New System.Drawing.Point(455, 21)
        Me.HeaderCell16.Name = "HeaderCell16"
        Me.HeaderCell16.Size = New System.Drawing.Size(85, 21)
        CellStyle18.BackColor = System.Drawing.Color.LightSteelBlue
        CellStyle18.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.HeaderCell16.Style = CellStyle18
        Me.HeaderCell16.TabIndex = 15
        Me.HeaderCell17.Location = New System.Drawing.Point(455, 42)
        Me.HeaderCell17.Name = "HeaderCell17"
        Me.HeaderCell17.Size = New System.Drawing.Size(85, 21)
        CellStyle19.BackColor = System.Drawing.Color.LightSteelBlue
        CellStyle19.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.HeaderCell17.Style = CellStyle19
        Me.HeaderCell17.TabIndex = 16
        Me.HeaderCell18.Location = New System.Drawing.Point(540, 0)
        Me.HeaderCell18.Name = "HeaderCell18"
        Me.HeaderCell18.Size = New System.Drawing.Size(85, 21)
        CellStyle20.BackColor = System.Drawing.Color.LightSteelBlue
        CellStyle20.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.HeaderCell18.Style = CellStyle20
        Me.HeaderCell18.TabIndex = 17
        Me.HeaderCell19.Location = New System.Drawing.Point(540, 21)
        Me.HeaderCell19.Name = "HeaderCell19"
        Me.HeaderCell19.Size = New System.Drawing.Size(85, 21)
        CellStyle21.BackColor = System.Drawing.Color.LightSteelBlue
        CellStyle21.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.HeaderCell19.Style = CellStyle21
        Me.HeaderCell19.TabIndex = 18
        Me.HeaderCell20.Location = New System.Drawing.Point(540, 42)
        Me.HeaderCell20.Name = "HeaderCell20"
        Me.HeaderCell20.Size = New System.Drawing.Size(85, 21)
        CellStyle22.BackColor = System.Drawing.Color.LightSteelBlue
        CellStyle22.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.HeaderCell20.Style = CellStyle22
        Me.HeaderCell20.TabIndex = 19
        Me.HeaderCell21.Location = New System.Drawing.Point(625, 0)
        Me.HeaderCell21.Name = "HeaderCell21"
        Me.HeaderCell21.Size = New System.Drawing.Size(85, 21)
        CellStyle23.BackColor = System.Drawing.Color.LightSteelBlue
        CellStyle23.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.HeaderCell21.Style = CellStyle23
        Me.HeaderCell21.TabIndex = 20
        Me.HeaderCell22.Location = New System.Drawing.Point(625, 21)
        Me.HeaderCell22.Name = "HeaderCell22"
        Me.HeaderCell22.Size = New System.Drawing.Size(85, 21)
        CellStyle24.BackColor = System.Drawing.Color.LightSteelBlue
        CellStyle24.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.HeaderCell22.Style = CellStyle24
        Me.HeaderCell22.TabIndex = 21
        Me.HeaderCell23.Location = New System.Drawing.Point(625, 42)
        Me.HeaderCell23.Name = "HeaderCell23"
        Me.HeaderCell23.Size = New System.Drawing.Size(85, 21)
        CellStyle25.BackColor = System.Drawing.Color.LightSteelBlue
        CellStyle25.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.HeaderCell23.Style = CellStyle25
        Me.HeaderCell23.TabIndex = 22
        Me.HeaderCell24.Location = New System.Drawing.Point(710, 0)
        Me.HeaderCell24.Name = "HeaderCell24"
        Me.HeaderCell24.Size = New System.Drawing.Size(85, 21)
        CellStyle26.BackColor = System.Drawing.Color.LightSteelBlue
        CellStyle26.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.HeaderCell24.Style = CellStyle26
        Me.HeaderCell24.TabIndex = 23
        Me.HeaderCell25.Location = New System.Drawing.Point(710, 21)
        Me.HeaderCell25.Name = "HeaderCell25"
        Me.HeaderCell25.Size = New System.Drawing.Size(85, 21)
        CellStyle27.BackColor = System.Drawing.Color.LightSteelBlue
        CellStyle27.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.HeaderCell25.Style = CellStyle27
        Me.HeaderCell25.TabIndex = 24
        Me.HeaderCell26.Location = New System.Drawing.Point(710, 42)
        Me.HeaderCell26.Name = "HeaderCell26"
        Me.HeaderCell26.Size = New System.Drawing.Size(85, 21)
        CellStyle28.BackColor = System.Drawing.Color.LightSteelBlue
        CellStyle28.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.HeaderCell26.Style = CellStyle28
        Me.HeaderCell26.TabIndex = 25
        Me.HeaderCell27.Location = New System.Drawing.Point(795, 0)
        Me.HeaderCell27.Name = "HeaderCell27"
        Me.HeaderCell27.Size = New System.Drawing.Size(85, 21)
        CellStyle29.BackColor = System.Drawing.Color.LightSteelBlue
        CellStyle29.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.HeaderCell27.Style = CellStyle29
        Me.HeaderCell27.TabIndex = 26
        Me.HeaderCell28.Location = New System.Drawing.Point(795, 21)
        Me.HeaderCell28.Name = "HeaderCell28"
        Me.HeaderCell28.Size = New System.Drawing.Size(85, 21)
        CellStyle30.BackColor = System.Drawing.Color.LightSteelBlue
        CellStyle30.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.HeaderCell28.Style = CellStyle30
        Me.HeaderCell28.TabIndex = 27
        Me.HeaderCell29.Location = New System.Drawing.Point(795, 42)
        Me.HeaderCell29.Name = "HeaderCell29"
        Me.HeaderCell29.Size = New System.Drawing.Size(85, 21)
        CellStyle31.BackColor = System.Drawing.Color.LightSteelBlue
        CellStyle31.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.HeaderCell29.Style = CellStyle31
        Me.HeaderCell29.TabIndex = 28
        Me.HeaderCell30.Location = New System.Drawing.Point(880, 0)
        Me.HeaderCell30.Name = "HeaderCell30"
        Me.HeaderCell30.Size = New System.Drawing.Size(55, 63)
        CellStyle32.BackColor = System.Drawing.Color.LightSteelBlue
        CellStyle32.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.HeaderCell30.Style = CellStyle32
        Me.HeaderCell30.TabIndex = 29
        Me.Txt_Cell1.DataField = "Column1"
        Me.Txt_Cell1.Location = New System.Drawing.Point(0, 0)
        Me.Txt_Cell1.Name = "Txt_Cell1"
        Me.Txt_Cell1.Size = New System.Drawing.Size(100, 21)
        Me.Txt_Cell1.TabIndex = 0
        Me.Txt_Cell2.DataField = "Column2"
        Me.Txt_Cell2.Location = New System.Drawing.Point(100, 0)
        Me.Txt_Cell2.Name = "Txt_Cell2"
        Me.Txt_Cell2.Size = New System.Drawing.Size(100, 21)
        Me.Txt_Cell2.TabIndex = 1
        Me.Txt_Cell3.DataField = "Column3"
        Me.Txt_Cell3.Location = New System.Drawing.Point(0, 21)
        Me.Txt_Cell3.Name = "Txt_Cell3"
        Me.Txt_Cell3.Size = New System.Drawing.Size(200, 21)
        Me.Txt_Cell3.TabIndex = 2
        Me.Txt_Cell4.DataField = "Column4"
        Me.Txt_Cell4.Location = New System.Drawing.Point(0, 42)
        Me.Txt_Cell4.Name = "Txt_Cell4"
        Me.Txt_Cell4.Size = New System.Drawing.Size(100, 21)
        Me.Txt_Cell4.TabIndex = 3
        Me.Txt_Cell5.DataField = "Column5"
        Me.Txt_Cell5.Location = New System.Drawing.Point(100, 42)
        Me.Txt_Cell5.Name = "Txt_Cell5"
        Me.Txt_Cell5.Size = New System.Drawing.Size(100, 21)
        Me.Txt_Cell5.TabIndex = 4
        Me.Txt_Cell6.DataField = "Column6"
        Me.Txt_Cell6.Location = New System.Drawing.Point(200, 0)
        Me.Txt_Cell6.Name = "Txt_Cell6"
        Me.Txt_Cell6.Size = New System.Drawing.Size(85, 21)
        Me.Txt_Cell6.TabIndex = 5
        Me.Txt_Cell7.DataField = "Column7"
        Me.Txt_Cell7.Location = New System.Drawing.Point(200, 21)
        Me.Txt_Cell7.Name = "Txt_Cell7"
        Me.Txt_Cell7.Size = New System.Drawing.Size(85, 21)
        Me.Txt_Cell7.TabIndex = 6
        Me.Txt_Cell8.DataField = "Column8"
        Me.Txt_Cell8.Location = New System.Drawing.Point(200, 42)
        Me.Txt_Cell8.Name = "Txt_Cell8"
        Me.Txt_Cell8.Size = New System.Drawing.Size(85, 21)
        Me.Txt_Cell8.TabIndex = 7
        Me.Txt_Cell9.DataField = "Column9"
        Me.Txt_Cell9.Location = New System.Drawing.Point(285, 0)
        Me.Txt_Cell9.Name = "Txt_Cell9"
        Me.Txt_Cell9.Size = New System.Drawing.Size(85, 21)
        Me.Txt_Cell9.TabIndex = 8
        Me.Txt_Cell10.DataField = "Column10"
        Me.Txt_Cell10.Location = New System.Drawing.Point(285, 21)
        Me.Txt_Cell10.Name = "Txt_Cell10"
        Me.Txt_Cell10.Size = New System.Drawing.Size(85, 21)
        Me.Txt_Cell10.TabIndex = 9
        Me.Txt_Cell11.DataField = "Column11"
        Me.Txt_Cell11.Location = New System.Drawing.Point(285, 42)
        Me.Txt_Cell11.Name = "Txt_Cell11"
        Me.Txt_Cell11.Size = New System.Drawing.Size(85, 21)
        Me.Txt_Cell11.TabIndex = 10
        Me.Txt_Cell12.DataField = "Column12"
        Me.Txt_Cell12.Location = New System.Drawing.Point(370, 0)
        Me.Txt_Cell12.Name = "Txt_Cell12"
        Me.Txt_Cell12.Size = New System.Drawing.Size(85, 21)
        Me.Txt_Cell12.TabIndex = 11
        Me.Txt_Cell13.DataField = "Column13"
        Me.Txt_Cell13.Location = New System.Drawing.Point(370, 21)
        Me.Txt_Cell13.Name = "Txt_Cell13"
        Me.Txt_Cell13.Size = New System.Drawing.Size(85, 21)
        Me.Txt_Cell13.TabIndex = 12
        Me.Txt_Cell14.DataField = "Column14"
        Me.Txt_Cell14.Location = New System.Drawing.Point(370, 42)
        Me.Txt_Cell14.Name = "Txt_Cell14"
        Me.Txt_Cell14.Size = New System.Drawing.Size(85, 21)
        Me.Txt_Cell14.TabIndex = 13
        Me.Txt_Cell15.DataField = "Column15"
        Me.Txt_Cell15.Location = New System.Drawing.Point(455, 0)
        Me.Txt_Cell15.Name = "Txt_Cell15"
        Me.Txt_Cell15.Size = New System.Drawing.Size(85, 21)
        Me.Txt_Cell15.TabIndex = 14
        Me.Txt_Cell16.DataField = "Column16"
        Me.Txt_Cell16.Location = New System.Drawing.Point(455, 21)
        Me.Txt_Cell16.Name = "Txt_Cell16"
        Me.Txt_Cell16.Size = New System.Drawing.Size(85, 21)
        Me.Txt_Cell16.TabIndex = 15
        Me.Txt_Cell17.DataField = "Column17"
        Me.Txt_Cell17.Location = New System.Drawing.Point(455, 42)
        Me.Txt_Cell17.Name = "Txt_Cell17"
        Me.Txt_Cell17.Size = New System.Drawing.Size(85, 21)
        Me.Txt_Cell17.TabIndex = 16
        Me.Txt_Cell18.DataField = "Column18"
        Me.Txt_Cell18.Location = New System.Drawing.Point(540, 0)
        Me.Txt_Cell18.Name = "Txt_Cell18"
        Me.Txt_Cell18.Size = New System.Drawing.Size(85, 21)
        Me.Txt_Cell18.TabIndex = 17
        Me.Txt_Cell19.DataField = "Column19"
        Me.Txt_Cell19.Location = New System.Drawing.Point(540, 21)
        Me.Txt_Cell19.Name = "Txt_Cell19"
        Me.Txt_Cell19.Size = New System.Drawing.Size(85, 21)
        Me.Txt_Cell19.TabIndex = 18
        Me.Txt_Cell20.DataField = "Column20"
        Me.Txt_Cell20.Location = New System.Drawing.Point(540, 42)
        Me.Txt_Cell20.Name = "Txt_Cell20"
        Me.Txt_Cell20.Size = New System.Drawing.Size(85, 21)
        Me.Txt_Cell20.TabIndex = 19
        Me.Txt_Cell21.DataField = "Column21"
        Me.Txt_Cell21.Location = New System.Drawing.Point(625, 0)
        Me.Txt_Cell21.Name = "Txt_Cell21"
        Me.Txt_Cell21.Size = New System.Drawing.Size(85, 21)
        Me.Txt_Cell21.TabIndex = 20
        Me.Txt_Cell22.DataField = "Column22"
        Me.Txt_Cell22.Location = New System.Drawing.Point(625, 21)
        Me.Txt_Cell22.Name = "Txt_Cell22"
        Me.Txt_Cell22.Size = New System.Drawing.Size(85, 21)
        Me.Txt_Cell22.TabIndex = 21
        Me.Txt_Cell23.DataField = "Column23"
        Me.Txt_Cell23.Location = New System.Drawing.Point(625, 42)
        Me.Txt_Cell23.Name = "Txt_Cell23"
        Me.Txt_Cell23.Size = New System.Drawing.Size(85, 21)
        Me.Txt_Cell23.TabIndex = 22
        Me.Txt_Cell24.DataField = "Column24"
        Me.Txt_Cell24.Location = New System.Drawing.Point(710, 0)
        Me.Txt_Cell24.Name = "Txt_Cell24"
        Me.Txt_Cell24.Size = New System.Drawing.Size(85, 21)
        Me.Txt_Cell24.TabIndex = 23
        Me.Cbo_Cell26.DataField = "Column26"
        Me.Cbo_Cell26.Location = New System.Drawing.Point(710, 42)
        Me.Cbo_Cell26.Name = "Cbo_Cell26"
        Me.Cbo_Cell26.Size = New System.Drawing.Size(85, 21)
        Me.Cbo_Cell26.TabIndex = 25
        Me.Txt_Cell25.DataField = "Column25"
        Me.Txt_Cell25.Location = New System.Drawing.Point(710, 21)
        Me.Txt_Cell25.Name = "Txt_Cell25"
        Me.Txt_Cell25.Size = New System.Drawing.Size(85, 21)
        Me.Txt_Cell25.TabIndex = 24
        Me.Txt_Cell27.DataField = "Column27"
        Me.Txt_Cell27.Location = New System.Drawing.Point(795, 0)
        Me.Txt_Cell27.Name = "Txt_Cell27"
        Me.Txt_Cell27.Size = New System.Drawing.Size(85, 21)
        Me.Txt_Cell27.TabIndex = 26
        Me.Txt_Cell28.DataField = "Column28"
        Me.Txt_Cell28.Location = New System.Drawing.Point(795, 21)
        Me.Txt_Cell28.Name = "Txt_Cell28"
        Me.Txt_Cell28.Size = New System.Drawing.Size(85, 21)
        Me.Txt_Cell28.TabIndex = 27
        Me.Txt_Cell29.DataField = "Column29"
        Me.Txt_Cell29.Location = New System.Drawing.Point(795, 42)
        Me.Txt_Cell29.Name = "Txt_Cell29"
        Me.Txt_Cell29.Size = New System.Drawing.Size(85, 21)
        Me.Txt_Cell29.TabIndex = 28
        Me.Btn_Cell30.DataField = "Column30"
        Me.Btn_Cell30.FlatStyle = System.Windows.Forms.FlatStyle.Standard
        Me.Btn_Cell30.Location = New System.Drawing.Point(880, 0)
        Me.Btn_Cell30.Name = "Btn_Cell30"
        Me.Btn_Cell30.Size = New System.Drawing.Size(55, 63)
        Me.Btn_Cell30.TabIndex = 29
        Me.Btn_Cell30.UseVisualStyleBackColor = False
        Me.Cbo_Cell9.DataField = "Column9"
        Me.Cbo_Cell9.Location = New System.Drawing.Point(285, 0)
        Me.Cbo_Cell9.Name = "Cbo_Cell9"
        Me.Cbo_Cell9.Size = New System.Drawing.Size(85, 21)
        Me.Cbo_Cell9.TabIndex = 8
        Me.Cbo_Cell10.DataField = "Column10"
        Me.Cbo_Cell10.Location = New System.Drawing.Point(285, 21)
        Me.Cbo_Cell10.Name = "Cbo_Cell10"
        Me.Cbo_Cell10.Size = New System.Drawing.Size(85, 21)
        Me.Cbo_Cell10.TabIndex = 9
        Me.Cbo_Cell11.DataField = "Column11"
        Me.Cbo_Cell11.Location = New System.Drawing.Point(285, 42)
        Me.Cbo_Cell11.Name = "Cbo_Cell11"
        Me.Cbo_Cell11.Size = New System.Drawing.Size(85, 21)
        Me.Cbo_Cell11.TabIndex = 10
        Me.Cbo_Cell12.DataField = "Column12"
        Me.Cbo_Cell12.Location = New System.Drawing.Point(370, 0)
        Me.Cbo_Cell12.Name = "Cbo_Cell12"
        Me.Cbo_Cell12.Size = New System.Drawing.Size(85, 21)
        Me.Cbo_Cell12.TabIndex = 11
        Me.Cbo_Cell13.DataField = "Column13"
        Me.Cbo_Cell13.Location = New System.Drawing.Point(370, 21)
        Me.Cbo_Cell13.Name = "Cbo_Cell13"
        Me.Cbo_Cell13.Size = New System.Drawing.Size(85, 21)
        Me.Cbo_Cell13.TabIndex = 12
        Me.Cbo_Cell14.DataField = "Column14"
        Me.Cbo_Cell14.Location = New System.Drawing.Point(370, 42)
        Me.Cbo_Cell14.Name = "Cbo_Cell14"
        Me.Cbo_Cell14.Size = New System.Drawing.Size(85, 21)
        Me.Cbo_Cell14.TabIndex = 13
        Me.Cbo_Cell15.DataField = "Column15"
        Me.Cbo_Cell15.Location = New System.Drawing.Point(455, 0)
        Me.Cbo_Cell15.Name = "Cbo_Cell15"
        Me.Cbo_Cell15.Size = New System.Drawing.Size(85, 21)
        Me.Cbo_Cell15.TabIndex = 14
        Me.Cbo_Cell16.DataField = "Column16"
        Me.Cbo_Cell16.Location = New System.Drawing.Point(455, 21)
        Me.Cbo_Cell16.Name = "Cbo_Cell16"
        Me.Cbo_Cell16.Size = New System.Drawing.Size(85, 21)
        Me.Cbo_Cell16.TabIndex = 15
        Me.Cbo_Cell17.DataField = "Column17"
        Me.Cbo_Cell17.Location = New System.Drawing.Point(455, 42)
        Me.Cbo_Cell17.Name = "Cbo_Cell17"
        Me.Cbo_Cell17.Size = New System.Drawing.Size(85, 21)
        Me.Cbo_Cell17.TabIndex = 16
        Me.Cbo_Cell18.DataField = "Column18"
        Me.Cbo_Cell18.Location = New System.Drawing.Point(540, 0)
        Me.Cbo_Cell18.Name = "Cbo_Cell18"
        Me.Cbo_Cell18.Size = New System.Drawing.Size(85, 21)
        Me.Cbo_Cell18.TabIndex = 17
        Me.Cbo_Cell19.DataField = "Column19"
        Me.Cbo_Cell19.Location = New System.Drawing.Point(540, 21)
        Me.Cbo_Cell19.Name = "Cbo_Cell19"
        Me.Cbo_Cell19.Size = New System.Drawing.Size(85, 21)
        Me.Cbo_Cell19.TabIndex = 18
        Me.Cbo_Cell20.DataField = "Column20"
        Me.Cbo_Cell20.Location = New System.Drawing.Point(540, 42)
        Me.Cbo_Cell20.Name = "Cbo_Cell20"
        Me.Cbo_Cell20.Size = New System.Drawing.Size(85, 21)
        Me.Cbo_Cell20.TabIndex = 19
        Me.Cbo_Cell21.DataField = "Column21"
        Me.Cbo_Cell21.Location = New System.Drawing.Point(625, 0)
        Me.Cbo_Cell21.Name = "Cbo_Cell21"
        Me.Cbo_Cell21.Size = New System.Drawing.Size(85, 21)
        Me.Cbo_Cell21.TabIndex = 20
        Me.Cbo_Cell22.DataField = "Column22"
        Me.Cbo_Cell22.Location = New System.Drawing.Point(625, 21)
        Me.Cbo_Cell22.Name = "Cbo_Cell22"
        Me.Cbo_Cell22.Size = New System.Drawing.Size(85, 21)
        Me.Cbo_Cell22.TabIndex = 21
        Me.Cbo_Cell23.DataField = "Column23"
        Me.Cbo_Cell23.Location = New System.Drawing.Point(625, 42)
        Me.Cbo_Cell23.Name = "Cbo_Cell23"
        Me.Cbo_Cell23.Size = New System.Drawing.Size(85, 21)
        Me.Cbo_Cell23.TabIndex = 22
        Me.Cbo_Cell24.DataField = "Column24"
        Me.Cbo_Cell24.Location = New System.Drawing.Point(710, 0)
        Me.Cbo_Cell24.Name = "Cbo_Cell24"
        Me.Cbo_Cell24.Size = New System.Drawing.Size(85, 21)
        Me.Cbo_Cell24.TabIndex = 23
        Me.Cbo_Cell25.DataField = "Column25"
        Me.Cbo_Cell25.Location = New System.Drawing.Point(710, 21)
        Me.Cbo_Cell25.Name = "Cbo_Cell25"
        Me.Cbo_Cell25.Size = New System.Drawing.Size(85, 21)
        Me.Cbo_Cell25.TabIndex = 24
        Me.Cbo_Cell27.DataField = "Column27"
        Me.Cbo_Cell27.Location = New System.Drawing.Point(795, 0)
        Me.Cbo_Cell27.Name = "Cbo_Cell27"
        Me.Cbo_Cell27.Size = New System.Drawing.Size(85, 21)
        Me.Cbo_Cell27.TabIndex = 26
        Me.Cbo_Cell28.DataField = "Column28"
        Me.Cbo_Cell28.Location = New System.Drawing.Point(795, 21)
        Me.Cbo_Cell28.Name = "Cbo_Cell28"
        Me.Cbo_Cell28.Size = New System.Drawing.Size(85, 21)
        Me.Cbo_Cell28.TabIndex = 27
        Me.Cbo_Cell29.DataField = "Column29"
        Me.Cbo_Cell29.Location = New System.Drawing.Point(795, 42)
        Me.Cbo_Cell29.Name = "Cbo_Cell29"
        Me.Cbo_Cell29.Size = New System.Drawing.Size(85, 21)
        Me.Cbo_Cell29.TabIndex = 28
        Me.Txt_Cell26.DataField = "Column26"
        Me.Txt_Cell26.Location = New System.Drawing.Point(710, 42)
        Me.Txt_Cell26.Name = "Txt_Cell26"
        Me.Txt_Cell26.Size = New System.Drawing.Size(85, 21)
        Me.Txt_Cell26.TabIndex = 25
        Me.ColumnHeaders.AddRange(New GrapeCity.Win.MultiRow.ColumnHeaderSection() {Me.ColumnHeaderSection1})
        Me.Height = 126
        Me.Width = 935
    End Sub

    Private ColumnHeaderSection1 As GrapeCity.Win.MultiRow.ColumnHeaderSection
    Friend WithEvents Txt_Cell1 As GrapeCity.Win.MultiRow.TextBoxCell
    Friend WithEvents HeaderCell1 As GrapeCity.Win.MultiRow.HeaderCell
    Friend WithEvents HeaderCell2 As GrapeCity.Win.MultiRow.HeaderCell
    Friend WithEvents HeaderCell3 As GrapeCity.Win.MultiRow.HeaderCell
    Friend WithEvents HeaderCell4 As GrapeCity.Win.MultiRow.HeaderCell
    Friend WithEvents HeaderCell5 As GrapeCity.Win.MultiRow.HeaderCell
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
    Friend WithEvents HeaderCell23 As GrapeCity.Win.MultiRow.HeaderCell
    Friend WithEvents HeaderCell24 As GrapeCity.Win.MultiRow.HeaderCell
    Friend WithEvents HeaderCell25 As GrapeCity.Win.MultiRow.HeaderCell
    Friend WithEvents HeaderCell26 As GrapeCity.Win.MultiRow.HeaderCell
    Friend WithEvents HeaderCell27 As GrapeCity.Win.MultiRow.HeaderCell
    Friend WithEvents HeaderCell28 As GrapeCity.Win.MultiRow.HeaderCell
    Friend WithEvents HeaderCell29 As GrapeCity.Win.MultiRow.HeaderCell
    Friend WithEvents HeaderCell30 As GrapeCity.Win.MultiRow.HeaderCell
    Friend WithEvents Txt_Cell16 As GrapeCity.Win.MultiRow.TextBoxCell
    Friend WithEvents Txt_Cell17 As GrapeCity.Win.MultiRow.TextBoxCell
    Friend WithEvents Txt_Cell18 As GrapeCity.Win.MultiRow.TextBoxCell
    Friend WithEvents Txt_Cell19 As GrapeCity.Win.MultiRow.TextBoxCell
    Friend WithEvents Txt_Cell20 As GrapeCity.Win.MultiRow.TextBoxCell
    Friend WithEvents Txt_Cell21 As GrapeCity.Win.MultiRow.TextBoxCell
    Friend WithEvents Txt_Cell22 As GrapeCity.Win.MultiRow.TextBoxCell
    Friend WithEvents Txt_Cell23 As GrapeCity.Win.MultiRow.TextBoxCell
    Friend WithEvents Txt_Cell24 As GrapeCity.Win.MultiRow.TextBoxCell
    Friend WithEvents Cbo_Cell26 As GrapeCity.Win.MultiRow.ComboBoxCell
    Friend WithEvents Txt_Cell25 As GrapeCity.Win.MultiRow.TextBoxCell
    Friend WithEvents Txt_Cell27 As GrapeCity.Win.MultiRow.TextBoxCell
    Friend WithEvents Txt_Cell28 As GrapeCity.Win.MultiRow.TextBoxCell
    Friend WithEvents Txt_Cell29 As GrapeCity.Win.MultiRow.TextBoxCell
    Friend WithEvents Btn_Cell30 As GrapeCity.Win.MultiRow.ButtonCell
    Friend WithEvents Cbo_Cell9 As GrapeCity.Win.MultiRow.ComboBoxCell
    Friend WithEvents Cbo_Cell10 As GrapeCity.Win.MultiRow.ComboBoxCell
    Friend WithEvents Cbo_Cell11 As GrapeCity.Win.MultiRow.ComboBoxCell
    Friend WithEvents Cbo_Cell12 As GrapeCity.Win.MultiRow.ComboBoxCell
    Friend WithEvents Cbo_Cell13 As GrapeCity.Win.MultiRow.ComboBoxCell
    Friend WithEvents Cbo_Cell14 As GrapeCity.Win.MultiRow.ComboBoxCell
    Friend WithEvents Cbo_Cell15 As GrapeCity.Win.MultiRow.ComboBoxCell
    Friend WithEvents Cbo_Cell16 As GrapeCity.Win.MultiRow.ComboBoxCell
    Friend WithEvents Cbo_Cell17 As GrapeCity.Win.MultiRow.ComboBoxCell
    Friend WithEvents Cbo_Cell18 As GrapeCity.Win.MultiRow.ComboBoxCell
    Friend WithEvents Cbo_Cell19 As GrapeCity.Win.MultiRow.ComboBoxCell
    Friend WithEvents Cbo_Cell20 As GrapeCity.Win.MultiRow.ComboBoxCell
    Friend WithEvents Cbo_Cell21 As GrapeCity.Win.MultiRow.ComboBoxCell
    Friend WithEvents Cbo_Cell22 As GrapeCity.Win.MultiRow.ComboBoxCell
    Friend WithEvents Cbo_Cell23 As GrapeCity.Win.MultiRow.ComboBoxCell
    Friend WithEvents Cbo_Cell24 As GrapeCity.Win.MultiRow.ComboBoxCell
    Friend WithEvents Cbo_Cell25 As GrapeCity.Win.MultiRow.ComboBoxCell
    Friend WithEvents Cbo_Cell27 As GrapeCity.Win.MultiRow.ComboBoxCell
    Friend WithEvents Cbo_Cell28 As GrapeCity.Win.MultiRow.ComboBoxCell
    Friend WithEvents Cbo_Cell29 As GrapeCity.Win.MultiRow.ComboBoxCell
    Friend WithEvents Txt_Cell26 As GrapeCity.Win.MultiRow.TextBoxCell

End Class
