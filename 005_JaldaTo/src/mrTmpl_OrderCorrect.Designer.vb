<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
<Global.System.ComponentModel.ToolboxItem(True)> _
Public Partial Class mrTmpl_OrderCorrect
    Inherits GrapeCity.Win.MultiRow.Template

    'Template 重写 dispose 以清理组件列表。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    '组件设计器所必需的
    Private components As System.ComponentModel.IContainer

    '注意: 以下过程是组件设计器所必需的
    '可以使用组件设计器修改它。
    '不要使用代码编辑器修改它。
    <System.Diagnostics.DebuggerStepThrough()> _
Private Sub InitializeComponent()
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
        Me.Txt_Cell1 = New GrapeCity.Win.MultiRow.TextBoxCell()
        Me.Cbo_Cell1 = New GrapeCity.Win.MultiRow.ComboBoxCell()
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
        Me.Txt_Cell20 = New GrapeCity.Win.MultiRow.TextBoxCell()
        Me.Cbo_Cell2 = New GrapeCity.Win.MultiRow.ComboBoxCell()
        Me.Cbo_Cell3 = New GrapeCity.Win.MultiRow.ComboBoxCell()
        Me.Cbo_Cell6 = New GrapeCity.Win.MultiRow.ComboBoxCell()
        Me.Cbo_Cell7 = New GrapeCity.Win.MultiRow.ComboBoxCell()
        Me.Cbo_Cell8 = New GrapeCity.Win.MultiRow.ComboBoxCell()
        Me.Cbo_Cell9 = New GrapeCity.Win.MultiRow.ComboBoxCell()
        Me.Cbo_Cell10 = New GrapeCity.Win.MultiRow.ComboBoxCell()
        Me.Cbo_Cell11 = New GrapeCity.Win.MultiRow.ComboBoxCell()
        Me.Cbo_Cell12 = New GrapeCity.Win.MultiRow.ComboBoxCell()
        Me.Cbo_Cell13 = New GrapeCity.Win.MultiRow.ComboBoxCell()
        Me.Cbo_Cell14 = New GrapeCity.Win.MultiRow.ComboBoxCell()
        Me.Cbo_Cell15 = New GrapeCity.Win.MultiRow.ComboBoxCell()
        Me.Cbo_Cell16 = New GrapeCity.Win.MultiRow.ComboBoxCell()
        Me.Cbo_Cell17 = New GrapeCity.Win.MultiRow.ComboBoxCell()
        Me.Btn_Cell18 = New GrapeCity.Win.MultiRow.ButtonCell()
        Me.Btn_Cell19 = New GrapeCity.Win.MultiRow.ButtonCell()
        Me.Btn_Cell20 = New GrapeCity.Win.MultiRow.ButtonCell()
        Me.Txt_Cell18 = New GrapeCity.Win.MultiRow.TextBoxCell()
        Me.Txt_Cell19 = New GrapeCity.Win.MultiRow.TextBoxCell()
        Me.Row.Cells.Add(Me.Txt_Cell18)
        Me.Row.Cells.Add(Me.Txt_Cell1)
        Me.Row.Cells.Add(Me.Cbo_Cell1)
        Me.Row.Cells.Add(Me.Txt_Cell2)
        Me.Row.Cells.Add(Me.Txt_Cell3)
        Me.Row.Cells.Add(Me.Txt_Cell4)
        Me.Row.Cells.Add(Me.Txt_Cell5)
        Me.Row.Cells.Add(Me.Txt_Cell6)
        Me.Row.Cells.Add(Me.Txt_Cell7)
        Me.Row.Cells.Add(Me.Txt_Cell8)
        Me.Row.Cells.Add(Me.Txt_Cell9)
        Me.Row.Cells.Add(Me.Txt_Cell10)
        Me.Row.Cells.Add(Me.Txt_Cell11)
        Me.Row.Cells.Add(Me.Txt_Cell12)
        Me.Row.Cells.Add(Me.Txt_Cell13)
        Me.Row.Cells.Add(Me.Txt_Cell14)
        Me.Row.Cells.Add(Me.Txt_Cell15)
        Me.Row.Cells.Add(Me.Txt_Cell16)
        Me.Row.Cells.Add(Me.Txt_Cell17)
        Me.Row.Cells.Add(Me.Txt_Cell20)
        Me.Row.Cells.Add(Me.Cbo_Cell2)
        Me.Row.Cells.Add(Me.Cbo_Cell3)
        Me.Row.Cells.Add(Me.Cbo_Cell6)
        Me.Row.Cells.Add(Me.Cbo_Cell7)
        Me.Row.Cells.Add(Me.Cbo_Cell8)
        Me.Row.Cells.Add(Me.Cbo_Cell9)
        Me.Row.Cells.Add(Me.Cbo_Cell10)
        Me.Row.Cells.Add(Me.Cbo_Cell11)
        Me.Row.Cells.Add(Me.Cbo_Cell12)
        Me.Row.Cells.Add(Me.Cbo_Cell13)
        Me.Row.Cells.Add(Me.Cbo_Cell14)
        Me.Row.Cells.Add(Me.Cbo_Cell15)
        Me.Row.Cells.Add(Me.Cbo_Cell16)
        Me.Row.Cells.Add(Me.Cbo_Cell17)
        Me.Row.Cells.Add(Me.Btn_Cell20)
        Me.Row.Cells.Add(Me.Txt_Cell19)
        Me.Row.Cells.Add(Me.Btn_Cell18)
        Me.Row.Cells.Add(Me.Btn_Cell19)
        Me.Row.Height = 42
        Me.Row.Width = 1010
        '
        'ColumnHeaderSection1
        '
        Me.ColumnHeaderSection1.Cells.Add(Me.HeaderCell1)
        Me.ColumnHeaderSection1.Cells.Add(Me.HeaderCell2)
        Me.ColumnHeaderSection1.Cells.Add(Me.HeaderCell3)
        Me.ColumnHeaderSection1.Cells.Add(Me.HeaderCell4)
        Me.ColumnHeaderSection1.Cells.Add(Me.HeaderCell5)
        Me.ColumnHeaderSection1.Cells.Add(Me.HeaderCell6)
        Me.ColumnHeaderSection1.Cells.Add(Me.HeaderCell7)
        Me.ColumnHeaderSection1.Cells.Add(Me.HeaderCell8)
        Me.ColumnHeaderSection1.Cells.Add(Me.HeaderCell9)
        Me.ColumnHeaderSection1.Cells.Add(Me.HeaderCell10)
        Me.ColumnHeaderSection1.Cells.Add(Me.HeaderCell11)
        Me.ColumnHeaderSection1.Cells.Add(Me.HeaderCell12)
        Me.ColumnHeaderSection1.Cells.Add(Me.HeaderCell13)
        Me.ColumnHeaderSection1.Cells.Add(Me.HeaderCell14)
        Me.ColumnHeaderSection1.Cells.Add(Me.HeaderCell15)
        Me.ColumnHeaderSection1.Cells.Add(Me.HeaderCell16)
        Me.ColumnHeaderSection1.Cells.Add(Me.HeaderCell17)
        Me.ColumnHeaderSection1.Cells.Add(Me.HeaderCell18)
        Me.ColumnHeaderSection1.Cells.Add(Me.HeaderCell19)
        Me.ColumnHeaderSection1.Cells.Add(Me.HeaderCell20)
        Me.ColumnHeaderSection1.Height = 42
        Me.ColumnHeaderSection1.Name = "ColumnHeaderSection1"
        Me.ColumnHeaderSection1.Width = 1010
        '
        'HeaderCell1
        '
        Me.HeaderCell1.Location = New System.Drawing.Point(0, 0)
        Me.HeaderCell1.Name = "HeaderCell1"
        Me.HeaderCell1.Size = New System.Drawing.Size(97, 21)
        CellStyle1.BackColor = System.Drawing.Color.LightSteelBlue
        CellStyle1.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.HeaderCell1.Style = CellStyle1
        Me.HeaderCell1.TabIndex = 0
        '
        'HeaderCell2
        '
        Me.HeaderCell2.Location = New System.Drawing.Point(97, 0)
        Me.HeaderCell2.Name = "HeaderCell2"
        Me.HeaderCell2.Size = New System.Drawing.Size(97, 21)
        CellStyle2.BackColor = System.Drawing.Color.LightSteelBlue
        CellStyle2.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.HeaderCell2.Style = CellStyle2
        Me.HeaderCell2.TabIndex = 1
        '
        'HeaderCell3
        '
        Me.HeaderCell3.Location = New System.Drawing.Point(194, 0)
        Me.HeaderCell3.Name = "HeaderCell3"
        Me.HeaderCell3.Size = New System.Drawing.Size(97, 21)
        CellStyle3.BackColor = System.Drawing.Color.LightSteelBlue
        CellStyle3.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.HeaderCell3.Style = CellStyle3
        Me.HeaderCell3.TabIndex = 2
        '
        'HeaderCell4
        '
        Me.HeaderCell4.Location = New System.Drawing.Point(0, 21)
        Me.HeaderCell4.Name = "HeaderCell4"
        Me.HeaderCell4.Size = New System.Drawing.Size(291, 21)
        CellStyle4.BackColor = System.Drawing.Color.LightSteelBlue
        CellStyle4.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.HeaderCell4.Style = CellStyle4
        Me.HeaderCell4.TabIndex = 3
        '
        'HeaderCell5
        '
        Me.HeaderCell5.Location = New System.Drawing.Point(291, 0)
        Me.HeaderCell5.Name = "HeaderCell5"
        Me.HeaderCell5.Size = New System.Drawing.Size(32, 42)
        CellStyle5.BackColor = System.Drawing.Color.LightSteelBlue
        CellStyle5.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.HeaderCell5.Style = CellStyle5
        Me.HeaderCell5.TabIndex = 4
        '
        'HeaderCell6
        '
        Me.HeaderCell6.Location = New System.Drawing.Point(323, 0)
        Me.HeaderCell6.Name = "HeaderCell6"
        Me.HeaderCell6.Size = New System.Drawing.Size(79, 21)
        CellStyle6.BackColor = System.Drawing.Color.LightSteelBlue
        CellStyle6.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.HeaderCell6.Style = CellStyle6
        Me.HeaderCell6.TabIndex = 5
        '
        'HeaderCell7
        '
        Me.HeaderCell7.Location = New System.Drawing.Point(323, 21)
        Me.HeaderCell7.Name = "HeaderCell7"
        Me.HeaderCell7.Size = New System.Drawing.Size(79, 21)
        CellStyle7.BackColor = System.Drawing.Color.LightSteelBlue
        CellStyle7.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.HeaderCell7.Style = CellStyle7
        Me.HeaderCell7.TabIndex = 6
        '
        'HeaderCell8
        '
        Me.HeaderCell8.Location = New System.Drawing.Point(402, 0)
        Me.HeaderCell8.Name = "HeaderCell8"
        Me.HeaderCell8.Size = New System.Drawing.Size(79, 21)
        CellStyle8.BackColor = System.Drawing.Color.LightSteelBlue
        CellStyle8.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.HeaderCell8.Style = CellStyle8
        Me.HeaderCell8.TabIndex = 7
        '
        'HeaderCell9
        '
        Me.HeaderCell9.Location = New System.Drawing.Point(402, 21)
        Me.HeaderCell9.Name = "HeaderCell9"
        Me.HeaderCell9.Size = New System.Drawing.Size(79, 21)
        CellStyle9.BackColor = System.Drawing.Color.LightSteelBlue
        CellStyle9.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.HeaderCell9.Style = CellStyle9
        Me.HeaderCell9.TabIndex = 8
        '
        'HeaderCell10
        '
        Me.HeaderCell10.Location = New System.Drawing.Point(481, 0)
        Me.HeaderCell10.Name = "HeaderCell10"
        Me.HeaderCell10.Size = New System.Drawing.Size(79, 21)
        CellStyle10.BackColor = System.Drawing.Color.LightSteelBlue
        CellStyle10.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.HeaderCell10.Style = CellStyle10
        Me.HeaderCell10.TabIndex = 9
        '
        'HeaderCell11
        '
        Me.HeaderCell11.Location = New System.Drawing.Point(481, 21)
        Me.HeaderCell11.Name = "HeaderCell11"
        Me.HeaderCell11.Size = New System.Drawing.Size(79, 21)
        CellStyle11.BackColor = System.Drawing.Color.LightSteelBlue
        CellStyle11.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.HeaderCell11.Style = CellStyle11
        Me.HeaderCell11.TabIndex = 10
        '
        'HeaderCell12
        '
        Me.HeaderCell12.Location = New System.Drawing.Point(560, 0)
        Me.HeaderCell12.Name = "HeaderCell12"
        Me.HeaderCell12.Size = New System.Drawing.Size(79, 21)
        CellStyle12.BackColor = System.Drawing.Color.LightSteelBlue
        CellStyle12.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.HeaderCell12.Style = CellStyle12
        Me.HeaderCell12.TabIndex = 11
        '
        'HeaderCell13
        '
        Me.HeaderCell13.Location = New System.Drawing.Point(560, 21)
        Me.HeaderCell13.Name = "HeaderCell13"
        Me.HeaderCell13.Size = New System.Drawing.Size(79, 21)
        CellStyle13.BackColor = System.Drawing.Color.LightSteelBlue
        CellStyle13.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.HeaderCell13.Style = CellStyle13
        Me.HeaderCell13.TabIndex = 12
        '
        'HeaderCell14
        '
        Me.HeaderCell14.Location = New System.Drawing.Point(639, 0)
        Me.HeaderCell14.Name = "HeaderCell14"
        Me.HeaderCell14.Size = New System.Drawing.Size(79, 21)
        CellStyle14.BackColor = System.Drawing.Color.LightSteelBlue
        CellStyle14.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.HeaderCell14.Style = CellStyle14
        Me.HeaderCell14.TabIndex = 13
        '
        'HeaderCell15
        '
        Me.HeaderCell15.Location = New System.Drawing.Point(639, 21)
        Me.HeaderCell15.Name = "HeaderCell15"
        Me.HeaderCell15.Size = New System.Drawing.Size(79, 21)
        CellStyle15.BackColor = System.Drawing.Color.LightSteelBlue
        CellStyle15.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.HeaderCell15.Style = CellStyle15
        Me.HeaderCell15.TabIndex = 14
        '
        'HeaderCell16
        '
        Me.HeaderCell16.Location = New System.Drawing.Point(718, 0)
        Me.HeaderCell16.Name = "HeaderCell16"
        Me.HeaderCell16.Size = New System.Drawing.Size(79, 21)
        CellStyle16.BackColor = System.Drawing.Color.LightSteelBlue
        CellStyle16.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.HeaderCell16.Style = CellStyle16
        Me.HeaderCell16.TabIndex = 15
        '
        'HeaderCell17
        '
        Me.HeaderCell17.Location = New System.Drawing.Point(718, 21)
        Me.HeaderCell17.Name = "HeaderCell17"
        Me.HeaderCell17.Size = New System.Drawing.Size(79, 21)
        CellStyle17.BackColor = System.Drawing.Color.LightSteelBlue
        CellStyle17.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.HeaderCell17.Style = CellStyle17
        Me.HeaderCell17.TabIndex = 16
        '
        'HeaderCell18
        '
        Me.HeaderCell18.Location = New System.Drawing.Point(797, 0)
        Me.HeaderCell18.Name = "HeaderCell18"
        Me.HeaderCell18.Size = New System.Drawing.Size(79, 42)
        CellStyle18.BackColor = System.Drawing.Color.LightSteelBlue
        CellStyle18.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        CellStyle18.Multiline = GrapeCity.Win.MultiRow.MultiRowTriState.[True]
        CellStyle18.WordWrap = GrapeCity.Win.MultiRow.MultiRowTriState.[True]
        Me.HeaderCell18.Style = CellStyle18
        Me.HeaderCell18.TabIndex = 17
        '
        'HeaderCell19
        '
        Me.HeaderCell19.Location = New System.Drawing.Point(876, 0)
        Me.HeaderCell19.Name = "HeaderCell19"
        Me.HeaderCell19.Size = New System.Drawing.Size(79, 42)
        CellStyle19.BackColor = System.Drawing.Color.LightSteelBlue
        CellStyle19.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        CellStyle19.Multiline = GrapeCity.Win.MultiRow.MultiRowTriState.[True]
        CellStyle19.WordWrap = GrapeCity.Win.MultiRow.MultiRowTriState.[True]
        Me.HeaderCell19.Style = CellStyle19
        Me.HeaderCell19.TabIndex = 18
        '
        'HeaderCell20
        '
        Me.HeaderCell20.Location = New System.Drawing.Point(955, 0)
        Me.HeaderCell20.Name = "HeaderCell20"
        Me.HeaderCell20.Size = New System.Drawing.Size(55, 42)
        CellStyle20.BackColor = System.Drawing.Color.LightSteelBlue
        CellStyle20.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        CellStyle20.Multiline = GrapeCity.Win.MultiRow.MultiRowTriState.[True]
        CellStyle20.TextAlign = GrapeCity.Win.MultiRow.MultiRowContentAlignment.MiddleCenter
        CellStyle20.WordWrap = GrapeCity.Win.MultiRow.MultiRowTriState.[True]
        Me.HeaderCell20.Style = CellStyle20
        Me.HeaderCell20.TabIndex = 19
        '
        'Txt_Cell1
        '
        Me.Txt_Cell1.DataField = "Column1"
        Me.Txt_Cell1.Location = New System.Drawing.Point(0, 0)
        Me.Txt_Cell1.Name = "Txt_Cell1"
        Me.Txt_Cell1.Size = New System.Drawing.Size(97, 21)
        Me.Txt_Cell1.TabIndex = 0
        '
        'Cbo_Cell1
        '
        Me.Cbo_Cell1.DataField = "Column9"
        Me.Cbo_Cell1.DropDownStyle = GrapeCity.Win.MultiRow.MultiRowComboBoxStyle.DropDown
        Me.Cbo_Cell1.Location = New System.Drawing.Point(0, 0)
        Me.Cbo_Cell1.Name = "Cbo_Cell1"
        Me.Cbo_Cell1.Size = New System.Drawing.Size(97, 21)
        Me.Cbo_Cell1.TabIndex = 1
        '
        'Txt_Cell2
        '
        Me.Txt_Cell2.DataField = "Column1"
        Me.Txt_Cell2.Location = New System.Drawing.Point(97, 0)
        Me.Txt_Cell2.Name = "Txt_Cell2"
        Me.Txt_Cell2.Size = New System.Drawing.Size(97, 21)
        Me.Txt_Cell2.TabIndex = 2
        '
        'Txt_Cell3
        '
        Me.Txt_Cell3.DataField = "Column1"
        Me.Txt_Cell3.Location = New System.Drawing.Point(194, 0)
        Me.Txt_Cell3.Name = "Txt_Cell3"
        Me.Txt_Cell3.Size = New System.Drawing.Size(97, 21)
        Me.Txt_Cell3.TabIndex = 3
        '
        'Txt_Cell4
        '
        Me.Txt_Cell4.DataField = "Column1"
        Me.Txt_Cell4.Location = New System.Drawing.Point(0, 21)
        Me.Txt_Cell4.Name = "Txt_Cell4"
        Me.Txt_Cell4.Size = New System.Drawing.Size(291, 21)
        Me.Txt_Cell4.TabIndex = 4
        '
        'Txt_Cell5
        '
        Me.Txt_Cell5.DataField = "Column1"
        Me.Txt_Cell5.Location = New System.Drawing.Point(291, 0)
        Me.Txt_Cell5.Name = "Txt_Cell5"
        Me.Txt_Cell5.Size = New System.Drawing.Size(32, 42)
        Me.Txt_Cell5.TabIndex = 5
        '
        'Txt_Cell6
        '
        Me.Txt_Cell6.DataField = "Column1"
        Me.Txt_Cell6.Location = New System.Drawing.Point(323, 0)
        Me.Txt_Cell6.Name = "Txt_Cell6"
        Me.Txt_Cell6.Size = New System.Drawing.Size(79, 21)
        Me.Txt_Cell6.TabIndex = 6
        '
        'Txt_Cell7
        '
        Me.Txt_Cell7.DataField = "Column1"
        Me.Txt_Cell7.Location = New System.Drawing.Point(323, 21)
        Me.Txt_Cell7.Name = "Txt_Cell7"
        Me.Txt_Cell7.Size = New System.Drawing.Size(79, 21)
        Me.Txt_Cell7.TabIndex = 7
        '
        'Txt_Cell8
        '
        Me.Txt_Cell8.DataField = "Column1"
        Me.Txt_Cell8.Location = New System.Drawing.Point(402, 0)
        Me.Txt_Cell8.Name = "Txt_Cell8"
        Me.Txt_Cell8.Size = New System.Drawing.Size(79, 21)
        Me.Txt_Cell8.TabIndex = 8
        '
        'Txt_Cell9
        '
        Me.Txt_Cell9.DataField = "Column1"
        Me.Txt_Cell9.Location = New System.Drawing.Point(402, 21)
        Me.Txt_Cell9.Name = "Txt_Cell9"
        Me.Txt_Cell9.Size = New System.Drawing.Size(79, 21)
        Me.Txt_Cell9.TabIndex = 9
        '
        'Txt_Cell10
        '
        Me.Txt_Cell10.DataField = "Column1"
        Me.Txt_Cell10.Location = New System.Drawing.Point(481, 0)
        Me.Txt_Cell10.Name = "Txt_Cell10"
        Me.Txt_Cell10.Size = New System.Drawing.Size(79, 21)
        Me.Txt_Cell10.TabIndex = 10
        '
        'Txt_Cell11
        '
        Me.Txt_Cell11.DataField = "Column1"
        Me.Txt_Cell11.Location = New System.Drawing.Point(481, 21)
        Me.Txt_Cell11.Name = "Txt_Cell11"
        Me.Txt_Cell11.Size = New System.Drawing.Size(79, 21)
        Me.Txt_Cell11.TabIndex = 11
        '
        'Txt_Cell12
        '
        Me.Txt_Cell12.DataField = "Column1"
        Me.Txt_Cell12.Location = New System.Drawing.Point(560, 0)
        Me.Txt_Cell12.Name = "Txt_Cell12"
        Me.Txt_Cell12.Size = New System.Drawing.Size(79, 21)
        Me.Txt_Cell12.TabIndex = 12
        '
        'Txt_Cell13
        '
        Me.Txt_Cell13.DataField = "Column1"
        Me.Txt_Cell13.Location = New System.Drawing.Point(560, 21)
        Me.Txt_Cell13.Name = "Txt_Cell13"
        Me.Txt_Cell13.Size = New System.Drawing.Size(79, 21)
        Me.Txt_Cell13.TabIndex = 13
        '
        'Txt_Cell14
        '
        Me.Txt_Cell14.DataField = "Column1"
        Me.Txt_Cell14.Location = New System.Drawing.Point(639, 0)
        Me.Txt_Cell14.Name = "Txt_Cell14"
        Me.Txt_Cell14.Size = New System.Drawing.Size(79, 21)
        Me.Txt_Cell14.TabIndex = 14
        '
        'Txt_Cell15
        '
        Me.Txt_Cell15.DataField = "Column1"
        Me.Txt_Cell15.Location = New System.Drawing.Point(639, 21)
        Me.Txt_Cell15.Name = "Txt_Cell15"
        Me.Txt_Cell15.Size = New System.Drawing.Size(79, 21)
        Me.Txt_Cell15.TabIndex = 15
        '
        'Txt_Cell16
        '
        Me.Txt_Cell16.DataField = "Column1"
        Me.Txt_Cell16.Location = New System.Drawing.Point(718, 0)
        Me.Txt_Cell16.Name = "Txt_Cell16"
        Me.Txt_Cell16.Size = New System.Drawing.Size(79, 21)
        Me.Txt_Cell16.TabIndex = 16
        '
        'Txt_Cell17
        '
        Me.Txt_Cell17.DataField = "Column1"
        Me.Txt_Cell17.Location = New System.Drawing.Point(718, 21)
        Me.Txt_Cell17.Name = "Txt_Cell17"
        Me.Txt_Cell17.Size = New System.Drawing.Size(79, 21)
        Me.Txt_Cell17.TabIndex = 17
        '
        'Txt_Cell20
        '
        Me.Txt_Cell20.DataField = "Column1"
        Me.Txt_Cell20.Location = New System.Drawing.Point(955, 0)
        Me.Txt_Cell20.Name = "Txt_Cell20"
        Me.Txt_Cell20.Size = New System.Drawing.Size(55, 42)
        Me.Txt_Cell20.TabIndex = 22
        '
        'Cbo_Cell2
        '
        Me.Cbo_Cell2.DataField = "Column9"
        Me.Cbo_Cell2.DropDownStyle = GrapeCity.Win.MultiRow.MultiRowComboBoxStyle.DropDown
        Me.Cbo_Cell2.Location = New System.Drawing.Point(97, 0)
        Me.Cbo_Cell2.Name = "Cbo_Cell2"
        Me.Cbo_Cell2.Size = New System.Drawing.Size(97, 21)
        Me.Cbo_Cell2.TabIndex = 23
        '
        'Cbo_Cell3
        '
        Me.Cbo_Cell3.DataField = "Column9"
        Me.Cbo_Cell3.DropDownStyle = GrapeCity.Win.MultiRow.MultiRowComboBoxStyle.DropDown
        Me.Cbo_Cell3.Location = New System.Drawing.Point(194, 0)
        Me.Cbo_Cell3.Name = "Cbo_Cell3"
        Me.Cbo_Cell3.Size = New System.Drawing.Size(97, 21)
        Me.Cbo_Cell3.TabIndex = 24
        '
        'Cbo_Cell6
        '
        Me.Cbo_Cell6.DataField = "Column9"
        Me.Cbo_Cell6.DropDownStyle = GrapeCity.Win.MultiRow.MultiRowComboBoxStyle.DropDown
        Me.Cbo_Cell6.Location = New System.Drawing.Point(323, 0)
        Me.Cbo_Cell6.Name = "Cbo_Cell6"
        Me.Cbo_Cell6.Size = New System.Drawing.Size(79, 21)
        Me.Cbo_Cell6.TabIndex = 25
        '
        'Cbo_Cell7
        '
        Me.Cbo_Cell7.DataField = "Column9"
        Me.Cbo_Cell7.DropDownStyle = GrapeCity.Win.MultiRow.MultiRowComboBoxStyle.DropDown
        Me.Cbo_Cell7.Location = New System.Drawing.Point(323, 21)
        Me.Cbo_Cell7.Name = "Cbo_Cell7"
        Me.Cbo_Cell7.Size = New System.Drawing.Size(79, 21)
        Me.Cbo_Cell7.TabIndex = 26
        '
        'Cbo_Cell8
        '
        Me.Cbo_Cell8.DataField = "Column9"
        Me.Cbo_Cell8.DropDownStyle = GrapeCity.Win.MultiRow.MultiRowComboBoxStyle.DropDown
        Me.Cbo_Cell8.Location = New System.Drawing.Point(402, 0)
        Me.Cbo_Cell8.Name = "Cbo_Cell8"
        Me.Cbo_Cell8.Size = New System.Drawing.Size(79, 21)
        Me.Cbo_Cell8.TabIndex = 27
        '
        'Cbo_Cell9
        '
        Me.Cbo_Cell9.DataField = "Column9"
        Me.Cbo_Cell9.DropDownStyle = GrapeCity.Win.MultiRow.MultiRowComboBoxStyle.DropDown
        Me.Cbo_Cell9.Location = New System.Drawing.Point(402, 21)
        Me.Cbo_Cell9.Name = "Cbo_Cell9"
        Me.Cbo_Cell9.Size = New System.Drawing.Size(79, 21)
        Me.Cbo_Cell9.TabIndex = 28
        '
        'Cbo_Cell10
        '
        Me.Cbo_Cell10.DataField = "Column9"
        Me.Cbo_Cell10.DropDownStyle = GrapeCity.Win.MultiRow.MultiRowComboBoxStyle.DropDown
        Me.Cbo_Cell10.Location = New System.Drawing.Point(481, 0)
        Me.Cbo_Cell10.Name = "Cbo_Cell10"
        Me.Cbo_Cell10.Size = New System.Drawing.Size(79, 21)
        Me.Cbo_Cell10.TabIndex = 29
        '
        'Cbo_Cell11
        '
        Me.Cbo_Cell11.DataField = "Column9"
        Me.Cbo_Cell11.DropDownStyle = GrapeCity.Win.MultiRow.MultiRowComboBoxStyle.DropDown
        Me.Cbo_Cell11.Location = New System.Drawing.Point(481, 21)
        Me.Cbo_Cell11.Name = "Cbo_Cell11"
        Me.Cbo_Cell11.Size = New System.Drawing.Size(79, 21)
        Me.Cbo_Cell11.TabIndex = 30
        '
        'Cbo_Cell12
        '
        Me.Cbo_Cell12.DataField = "Column9"
        Me.Cbo_Cell12.DropDownStyle = GrapeCity.Win.MultiRow.MultiRowComboBoxStyle.DropDown
        Me.Cbo_Cell12.Location = New System.Drawing.Point(560, 0)
        Me.Cbo_Cell12.Name = "Cbo_Cell12"
        Me.Cbo_Cell12.Size = New System.Drawing.Size(79, 21)
        Me.Cbo_Cell12.TabIndex = 31
        '
        'Cbo_Cell13
        '
        Me.Cbo_Cell13.DataField = "Column9"
        Me.Cbo_Cell13.DropDownStyle = GrapeCity.Win.MultiRow.MultiRowComboBoxStyle.DropDown
        Me.Cbo_Cell13.Location = New System.Drawing.Point(560, 21)
        Me.Cbo_Cell13.Name = "Cbo_Cell13"
        Me.Cbo_Cell13.Size = New System.Drawing.Size(79, 21)
        Me.Cbo_Cell13.TabIndex = 32
        '
        'Cbo_Cell14
        '
        Me.Cbo_Cell14.DataField = "Column9"
        Me.Cbo_Cell14.DropDownStyle = GrapeCity.Win.MultiRow.MultiRowComboBoxStyle.DropDown
        Me.Cbo_Cell14.Location = New System.Drawing.Point(639, 0)
        Me.Cbo_Cell14.Name = "Cbo_Cell14"
        Me.Cbo_Cell14.Size = New System.Drawing.Size(79, 21)
        Me.Cbo_Cell14.TabIndex = 33
        '
        'Cbo_Cell15
        '
        Me.Cbo_Cell15.DataField = "Column9"
        Me.Cbo_Cell15.DropDownStyle = GrapeCity.Win.MultiRow.MultiRowComboBoxStyle.DropDown
        Me.Cbo_Cell15.Location = New System.Drawing.Point(639, 21)
        Me.Cbo_Cell15.Name = "Cbo_Cell15"
        Me.Cbo_Cell15.Size = New System.Drawing.Size(79, 21)
        Me.Cbo_Cell15.TabIndex = 34
        '
        'Cbo_Cell16
        '
        Me.Cbo_Cell16.DataField = "Column9"
        Me.Cbo_Cell16.DropDownStyle = GrapeCity.Win.MultiRow.MultiRowComboBoxStyle.DropDown
        Me.Cbo_Cell16.Location = New System.Drawing.Point(718, 0)
        Me.Cbo_Cell16.Name = "Cbo_Cell16"
        Me.Cbo_Cell16.Size = New System.Drawing.Size(79, 21)
        Me.Cbo_Cell16.TabIndex = 35
        '
        'Cbo_Cell17
        '
        Me.Cbo_Cell17.DataField = "Column9"
        Me.Cbo_Cell17.DropDownStyle = GrapeCity.Win.MultiRow.MultiRowComboBoxStyle.DropDown
        Me.Cbo_Cell17.Location = New System.Drawing.Point(718, 21)
        Me.Cbo_Cell17.Name = "Cbo_Cell17"
        Me.Cbo_Cell17.Size = New System.Drawing.Size(79, 21)
        Me.Cbo_Cell17.TabIndex = 36
        '
        'Btn_Cell18
        '
        Me.Btn_Cell18.DataField = "Column20"
        Me.Btn_Cell18.FlatStyle = System.Windows.Forms.FlatStyle.Standard
        Me.Btn_Cell18.Location = New System.Drawing.Point(797, 0)
        Me.Btn_Cell18.Name = "Btn_Cell18"
        Me.Btn_Cell18.Size = New System.Drawing.Size(79, 42)
        CellStyle21.BackColor = System.Drawing.Color.Gainsboro
        CellStyle21.ImeMode = System.Windows.Forms.ImeMode.Off
        CellStyle21.Multiline = GrapeCity.Win.MultiRow.MultiRowTriState.[True]
        CellStyle21.SelectionForeColor = System.Drawing.SystemColors.ControlText
        CellStyle21.TextAlign = GrapeCity.Win.MultiRow.MultiRowContentAlignment.MiddleCenter
        CellStyle21.WordWrap = GrapeCity.Win.MultiRow.MultiRowTriState.[True]
        Me.Btn_Cell18.Style = CellStyle21
        Me.Btn_Cell18.TabIndex = 41
        Me.Btn_Cell18.UseVisualStyleBackColor = False
        '
        'Btn_Cell19
        '
        Me.Btn_Cell19.DataField = "Column20"
        Me.Btn_Cell19.FlatStyle = System.Windows.Forms.FlatStyle.Standard
        Me.Btn_Cell19.Location = New System.Drawing.Point(876, 0)
        Me.Btn_Cell19.Name = "Btn_Cell19"
        Me.Btn_Cell19.Size = New System.Drawing.Size(79, 42)
        CellStyle22.BackColor = System.Drawing.Color.Gainsboro
        CellStyle22.ImeMode = System.Windows.Forms.ImeMode.Off
        CellStyle22.Multiline = GrapeCity.Win.MultiRow.MultiRowTriState.[True]
        CellStyle22.SelectionForeColor = System.Drawing.SystemColors.ControlText
        CellStyle22.TextAlign = GrapeCity.Win.MultiRow.MultiRowContentAlignment.MiddleCenter
        CellStyle22.WordWrap = GrapeCity.Win.MultiRow.MultiRowTriState.[True]
        Me.Btn_Cell19.Style = CellStyle22
        Me.Btn_Cell19.TabIndex = 42
        Me.Btn_Cell19.UseVisualStyleBackColor = False
        '
        'Btn_Cell20
        '
        Me.Btn_Cell20.DataField = "Column20"
        Me.Btn_Cell20.FlatStyle = System.Windows.Forms.FlatStyle.Standard
        Me.Btn_Cell20.Location = New System.Drawing.Point(955, 0)
        Me.Btn_Cell20.Name = "Btn_Cell20"
        Me.Btn_Cell20.Size = New System.Drawing.Size(55, 42)
        CellStyle23.BackColor = System.Drawing.Color.Gainsboro
        CellStyle23.ImeMode = System.Windows.Forms.ImeMode.Off
        CellStyle23.Multiline = GrapeCity.Win.MultiRow.MultiRowTriState.[True]
        CellStyle23.SelectionForeColor = System.Drawing.SystemColors.ControlText
        CellStyle23.TextAlign = GrapeCity.Win.MultiRow.MultiRowContentAlignment.MiddleCenter
        CellStyle23.WordWrap = GrapeCity.Win.MultiRow.MultiRowTriState.[True]
        Me.Btn_Cell20.Style = CellStyle23
        Me.Btn_Cell20.TabIndex = 43
        Me.Btn_Cell20.UseVisualStyleBackColor = False
        '
        'Txt_Cell18
        '
        Me.Txt_Cell18.DataField = "Column1"
        Me.Txt_Cell18.Location = New System.Drawing.Point(797, 0)
        Me.Txt_Cell18.Name = "Txt_Cell18"
        Me.Txt_Cell18.Size = New System.Drawing.Size(79, 42)
        Me.Txt_Cell18.TabIndex = 44
        '
        'Txt_Cell19
        '
        Me.Txt_Cell19.DataField = "Column1"
        Me.Txt_Cell19.Location = New System.Drawing.Point(876, 0)
        Me.Txt_Cell19.Name = "Txt_Cell19"
        Me.Txt_Cell19.Size = New System.Drawing.Size(79, 42)
        Me.Txt_Cell19.TabIndex = 45
        '
        'mrTmpl_OrderCorrect
        '
        Me.ColumnHeaders.AddRange(New GrapeCity.Win.MultiRow.ColumnHeaderSection() {Me.ColumnHeaderSection1})
        Me.Height = 84
        Me.Width = 1010

    End Sub

    Private ColumnHeaderSection1 As GrapeCity.Win.MultiRow.ColumnHeaderSection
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
    Friend WithEvents Txt_Cell1 As GrapeCity.Win.MultiRow.TextBoxCell
    Friend WithEvents Cbo_Cell1 As GrapeCity.Win.MultiRow.ComboBoxCell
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
    Friend WithEvents Txt_Cell20 As GrapeCity.Win.MultiRow.TextBoxCell
    Friend WithEvents Cbo_Cell2 As GrapeCity.Win.MultiRow.ComboBoxCell
    Friend WithEvents Cbo_Cell3 As GrapeCity.Win.MultiRow.ComboBoxCell
    Friend WithEvents Cbo_Cell6 As GrapeCity.Win.MultiRow.ComboBoxCell
    Friend WithEvents Cbo_Cell7 As GrapeCity.Win.MultiRow.ComboBoxCell
    Friend WithEvents Cbo_Cell8 As GrapeCity.Win.MultiRow.ComboBoxCell
    Friend WithEvents Cbo_Cell9 As GrapeCity.Win.MultiRow.ComboBoxCell
    Friend WithEvents Cbo_Cell10 As GrapeCity.Win.MultiRow.ComboBoxCell
    Friend WithEvents Cbo_Cell11 As GrapeCity.Win.MultiRow.ComboBoxCell
    Friend WithEvents Cbo_Cell12 As GrapeCity.Win.MultiRow.ComboBoxCell
    Friend WithEvents Cbo_Cell13 As GrapeCity.Win.MultiRow.ComboBoxCell
    Friend WithEvents Cbo_Cell14 As GrapeCity.Win.MultiRow.ComboBoxCell
    Friend WithEvents Cbo_Cell15 As GrapeCity.Win.MultiRow.ComboBoxCell
    Friend WithEvents Cbo_Cell16 As GrapeCity.Win.MultiRow.ComboBoxCell
    Friend WithEvents Cbo_Cell17 As GrapeCity.Win.MultiRow.ComboBoxCell
    Friend WithEvents Btn_Cell18 As GrapeCity.Win.MultiRow.ButtonCell
    Friend WithEvents Btn_Cell19 As GrapeCity.Win.MultiRow.ButtonCell
    Friend WithEvents Btn_Cell20 As GrapeCity.Win.MultiRow.ButtonCell
    Friend WithEvents Txt_Cell18 As GrapeCity.Win.MultiRow.TextBoxCell
    Friend WithEvents Txt_Cell19 As GrapeCity.Win.MultiRow.TextBoxCell

End Class
