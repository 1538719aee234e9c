Imports GrapeCity.Win.MultiRow

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class mrTmpl_List
    Inherits GrapeCity.Win.MultiRow.Template

    'UserControl はコンポーネント一覧をクリーンアップするために dispose をオーバーライドします。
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
        Me.HeaderCell23 = New GrapeCity.Win.MultiRow.HeaderCell()
        Me.HeaderCell24 = New GrapeCity.Win.MultiRow.HeaderCell()
        Me.HeaderCell25 = New GrapeCity.Win.MultiRow.HeaderCell()
        Me.HeaderCell26 = New GrapeCity.Win.MultiRow.HeaderCell()
        Me.HeaderCell27 = New GrapeCity.Win.MultiRow.HeaderCell()
        Me.HeaderCell28 = New GrapeCity.Win.MultiRow.HeaderCell()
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
        Me.Txt_Cell23 = New GrapeCity.Win.MultiRow.TextBoxCell()
        Me.Txt_Cell24 = New GrapeCity.Win.MultiRow.TextBoxCell()
        Me.Txt_Cell25 = New GrapeCity.Win.MultiRow.TextBoxCell()
        Me.Txt_Cell26 = New GrapeCity.Win.MultiRow.TextBoxCell()
        Me.Txt_Cell27 = New GrapeCity.Win.MultiRow.TextBoxCell()
        Me.Txt_Cell28 = New GrapeCity.Win.MultiRow.TextBoxCell()
        Me.Chk_Cell1 = New GrapeCity.Win.MultiRow.CheckBoxCell()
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
        Me.Row.Cells.Add(Me.Txt_Cell18)
        Me.Row.Cells.Add(Me.Txt_Cell19)
        Me.Row.Cells.Add(Me.Txt_Cell20)
        Me.Row.Cells.Add(Me.Txt_Cell21)
        Me.Row.Cells.Add(Me.Txt_Cell22)
        Me.Row.Cells.Add(Me.Txt_Cell23)
        Me.Row.Cells.Add(Me.Txt_Cell24)
        Me.Row.Cells.Add(Me.Txt_Cell25)
        Me.Row.Cells.Add(Me.Txt_Cell26)
        Me.Row.Cells.Add(Me.Txt_Cell27)
        Me.Row.Cells.Add(Me.Txt_Cell28)
        Me.Row.Cells.Add(Me.Chk_Cell1)
        CellStyle1.SelectionBackColor = System.Drawing.Color.Transparent
        Me.Row.DefaultCellStyle = CellStyle1
        Me.Row.Height = 21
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
        Me.ColumnHeaderSection1.Cells.Add(Me.HeaderCell21)
        Me.ColumnHeaderSection1.Cells.Add(Me.HeaderCell22)
        Me.ColumnHeaderSection1.Cells.Add(Me.HeaderCell23)
        Me.ColumnHeaderSection1.Cells.Add(Me.HeaderCell24)
        Me.ColumnHeaderSection1.Cells.Add(Me.HeaderCell25)
        Me.ColumnHeaderSection1.Cells.Add(Me.HeaderCell26)
        Me.ColumnHeaderSection1.Cells.Add(Me.HeaderCell27)
        Me.ColumnHeaderSection1.Cells.Add(Me.HeaderCell28)
        CellStyle2.SelectionBackColor = System.Drawing.Color.Transparent
        Me.ColumnHeaderSection1.DefaultCellStyle = CellStyle2
        Me.ColumnHeaderSection1.Height = 21
        Me.ColumnHeaderSection1.Name = "ColumnHeaderSection1"
        Me.HeaderCell1.Location = New System.Drawing.Point(0, 0)
        Me.HeaderCell1.Name = "HeaderCell1"
        CellStyle3.BackColor = System.Drawing.Color.LightSteelBlue
        Me.HeaderCell1.Style = CellStyle3
        Me.HeaderCell1.TabIndex = 0
        Me.HeaderCell2.Location = New System.Drawing.Point(80, 0)
        Me.HeaderCell2.Name = "HeaderCell2"
        CellStyle4.BackColor = System.Drawing.Color.LightSteelBlue
        Me.HeaderCell2.Style = CellStyle4
        Me.HeaderCell2.TabIndex = 1
        Me.HeaderCell3.Location = New System.Drawing.Point(160, 0)
        Me.HeaderCell3.Name = "HeaderCell3"
        Me.HeaderCell3.Size = New System.Drawing.Size(115, 21)
        CellStyle5.BackColor = System.Drawing.Color.LightSteelBlue
        Me.HeaderCell3.Style = CellStyle5
        Me.HeaderCell3.TabIndex = 2
        Me.HeaderCell4.Location = New System.Drawing.Point(275, 0)
        Me.HeaderCell4.Name = "HeaderCell4"
        Me.HeaderCell4.Size = New System.Drawing.Size(115, 21)
        CellStyle6.BackColor = System.Drawing.Color.LightSteelBlue
        Me.HeaderCell4.Style = CellStyle6
        Me.HeaderCell4.TabIndex = 3
        Me.HeaderCell5.Location = New System.Drawing.Point(390, 0)
        Me.HeaderCell5.Name = "HeaderCell5"
        Me.HeaderCell5.Size = New System.Drawing.Size(115, 21)
        CellStyle7.BackColor = System.Drawing.Color.LightSteelBlue
        Me.HeaderCell5.Style = CellStyle7
        Me.HeaderCell5.TabIndex = 4
        Me.HeaderCell6.Location = New System.Drawing.Point(505, 0)
        Me.HeaderCell6.Name = "HeaderCell6"
        Me.HeaderCell6.Size = New System.Drawing.Size(115, 21)
        CellStyle8.BackColor = System.Drawing.Color.LightSteelBlue
        Me.HeaderCell6.Style = CellStyle8
        Me.HeaderCell6.TabIndex = 5
        Me.HeaderCell7.Location = New System.Drawing.Point(620, 0)
        Me.HeaderCell7.Name = "HeaderCell7"
        Me.HeaderCell7.Size = New System.Drawing.Size(115, 21)
        CellStyle9.BackColor = System.Drawing.Color.LightSteelBlue
        Me.HeaderCell7.Style = CellStyle9
        Me.HeaderCell7.TabIndex = 6
        Me.HeaderCell8.Location = New System.Drawing.Point(735, 0)
        Me.HeaderCell8.Name = "HeaderCell8"
        Me.HeaderCell8.Size = New System.Drawing.Size(115, 21)
        CellStyle10.BackColor = System.Drawing.Color.LightSteelBlue
        Me.HeaderCell8.Style = CellStyle10
        Me.HeaderCell8.TabIndex = 7
        Me.HeaderCell9.Location = New System.Drawing.Point(850, 0)
        Me.HeaderCell9.Name = "HeaderCell9"
        Me.HeaderCell9.Size = New System.Drawing.Size(115, 21)
        CellStyle11.BackColor = System.Drawing.Color.LightSteelBlue
        Me.HeaderCell9.Style = CellStyle11
        Me.HeaderCell9.TabIndex = 8
        Me.HeaderCell10.Location = New System.Drawing.Point(965, 0)
        Me.HeaderCell10.Name = "HeaderCell10"
        Me.HeaderCell10.Size = New System.Drawing.Size(115, 21)
        CellStyle12.BackColor = System.Drawing.Color.LightSteelBlue
        Me.HeaderCell10.Style = CellStyle12
        Me.HeaderCell10.TabIndex = 9
        Me.HeaderCell11.Location = New System.Drawing.Point(1080, 0)
        Me.HeaderCell11.Name = "HeaderCell11"
        Me.HeaderCell11.Size = New System.Drawing.Size(115, 21)
        CellStyle13.BackColor = System.Drawing.Color.LightSteelBlue
        Me.HeaderCell11.Style = CellStyle13
        Me.HeaderCell11.TabIndex = 10
        Me.HeaderCell12.Location = New System.Drawing.Point(1195, 0)
        Me.HeaderCell12.Name = "HeaderCell12"
        Me.HeaderCell12.Size = New System.Drawing.Size(115, 21)
        CellStyle14.BackColor = System.Drawing.Color.LightSteelBlue
        Me.HeaderCell12.Style = CellStyle14
        Me.HeaderCell12.TabIndex = 11
        Me.HeaderCell13.Location = New System.Drawing.Point(1310, 0)
        Me.HeaderCell13.Name = "HeaderCell13"
        Me.HeaderCell13.Size = New System.Drawing.Size(115, 21)
        CellStyle15.BackColor = System.Drawing.Color.LightSteelBlue
        Me.HeaderCell13.Style = CellStyle15
        Me.HeaderCell13.TabIndex = 12
        Me.HeaderCell14.Location = New System.Drawing.Point(1425, 0)
        Me.HeaderCell14.Name = "HeaderCell14"
        Me.HeaderCell14.Size = New System.Drawing.Size(115, 21)
        CellStyle16.BackColor = System.Drawing.Color.LightSteelBlue
        Me.HeaderCell14.Style = CellStyle16
        Me.HeaderCell14.TabIndex = 13
        Me.HeaderCell15.Location = New System.Drawing.Point(1540, 0)
        Me.HeaderCell15.Name = "HeaderCell15"
        Me.HeaderCell15.Size = New System.Drawing.Size(115, 21)
        CellStyle17.BackColor = System.Drawing.Color.LightSteelBlue
        Me.HeaderCell15.Style = CellStyle17
        Me.HeaderCell15.TabIndex = 14
        Me.HeaderCell16.Location = New System.Drawing.Point(1655, 0)
        Me.HeaderCell16.Name = "HeaderCell16"
        Me.HeaderCell16.Size = New System.Drawing.Size(115, 21)
        CellStyle18.BackColor = System.Drawing.Color.LightSteelBlue
        Me.HeaderCell16.Style = CellStyle18
        Me.HeaderCell16.TabIndex = 15
        Me.HeaderCell17.Location = New System.Drawing.Point(1770, 0)
        Me.HeaderCell17.Name = "HeaderCell17"
        Me.HeaderCell17.Size = New System.Drawing.Size(115, 21)
        CellStyle19.BackColor = System.Drawing.Color.LightSteelBlue
        Me.HeaderCell17.Style = CellStyle19
        Me.HeaderCell17.TabIndex = 16
        Me.HeaderCell18.Location = New System.Drawing.Point(1885, 0)
        Me.HeaderCell18.Name = "HeaderCell18"
        Me.HeaderCell18.Size = New System.Drawing.Size(115, 21)
        CellStyle20.BackColor = System.Drawing.Color.LightSteelBlue
        Me.HeaderCell18.Style = CellStyle20
        Me.HeaderCell18.TabIndex = 17
        Me.HeaderCell19.Location = New System.Drawing.Point(2000, 0)
        Me.HeaderCell19.Name = "HeaderCell19"
        Me.HeaderCell19.Size = New System.Drawing.Size(115, 21)
        CellStyle21.BackColor = System.Drawing.Color.LightSteelBlue
        Me.HeaderCell19.Style = CellStyle21
        Me.HeaderCell19.TabIndex = 18
        Me.HeaderCell20.Location = New System.Drawing.Point(2115, 0)
        Me.HeaderCell20.Name = "HeaderCell20"
        Me.HeaderCell20.Size = New System.Drawing.Size(115, 21)
        CellStyle22.BackColor = System.Drawing.Color.LightSteelBlue
        Me.HeaderCell20.Style = CellStyle22
        Me.HeaderCell20.TabIndex = 19
        Me.HeaderCell21.Location = New System.Drawing.Point(2230, 0)
        Me.HeaderCell21.Name = "HeaderCell21"
        Me.HeaderCell21.Size = New System.Drawing.Size(115, 21)
        CellStyle23.BackColor = System.Drawing.Color.LightSteelBlue
        Me.HeaderCell21.Style = CellStyle23
        Me.HeaderCell21.TabIndex = 20
        Me.HeaderCell22.Location = New System.Drawing.Point(2345, 0)
        Me.HeaderCell22.Name = "HeaderCell22"
        Me.HeaderCell22.Size = New System.Drawing.Size(115, 21)
        CellStyle24.BackColor = System.Drawing.Color.LightSteelBlue
        Me.HeaderCell22.Style = CellStyle24
        Me.HeaderCell22.TabIndex = 21
        Me.HeaderCell23.Location = New System.Drawing.Point(2460, 0)
        Me.HeaderCell23.Name = "HeaderCell23"
        Me.HeaderCell23.Size = New System.Drawing.Size(115, 21)
        CellStyle25.BackColor = System.Drawing.Color.LightSteelBlue
        Me.HeaderCell23.Style = CellStyle25
        Me.HeaderCell23.TabIndex = 22
        Me.HeaderCell24.Location = New System.Drawing.Point(2575, 0)
        Me.HeaderCell24.Name = "HeaderCell24"
        Me.HeaderCell24.Size = New System.Drawing.Size(115, 21)
        CellStyle26.BackColor = System.Drawing.Color.LightSteelBlue
        Me.HeaderCell24.Style = CellStyle26
        Me.HeaderCell24.TabIndex = 23
        Me.HeaderCell25.Location = New System.Drawing.Point(2690, 0)
        Me.HeaderCell25.Name = "HeaderCell25"
        Me.HeaderCell25.Size = New System.Drawing.Size(115, 21)
        CellStyle27.BackColor = System.Drawing.Color.LightSteelBlue
        Me.HeaderCell25.Style = CellStyle27
        Me.HeaderCell25.TabIndex = 24
        Me.HeaderCell26.Location = New System.Drawing.Point(2805, 0)
        Me.HeaderCell26.Name = "HeaderCell26"
        Me.HeaderCell26.Size = New System.Drawing.Size(115, 21)
        CellStyle28.BackColor = System.Drawing.Color.LightSteelBlue
        Me.HeaderCell26.Style = CellStyle28
        Me.HeaderCell26.TabIndex = 25
        Me.HeaderCell27.Location = New System.Drawing.Point(2920, 0)
        Me.HeaderCell27.Name = "HeaderCell27"
        Me.HeaderCell27.Size = New System.Drawing.Size(115, 21)
        CellStyle29.BackColor = System.Drawing.Color.LightSteelBlue
        Me.HeaderCell27.Style = CellStyle29
        Me.HeaderCell27.TabIndex = 26
        Me.HeaderCell28.Location = New System.Drawing.Point(3035, 0)
        Me.HeaderCell28.Name = "HeaderCell28"
        Me.HeaderCell28.Size = New System.Drawing.Size(115, 21)
        CellStyle30.BackColor = System.Drawing.Color.LightSteelBlue
        Me.HeaderCell28.Style = CellStyle30
        Me.HeaderCell28.TabIndex = 27
        Me.Txt_Cell2.DataField = "Column2"
        Me.Txt_Cell2.Location = New System.Drawing.Point(80, 0)
        Me.Txt_Cell2.Name = "Txt_Cell2"
        Me.Txt_Cell2.TabIndex = 2
        Me.Txt_Cell3.DataField = "Column3"
        Me.Txt_Cell3.Location = New System.Drawing.Point(160, 0)
        Me.Txt_Cell3.Name = "Txt_Cell3"
        Me.Txt_Cell3.Size = New System.Drawing.Size(115, 21)
        Me.Txt_Cell3.TabIndex = 3
        Me.Txt_Cell4.DataField = "Column4"
        Me.Txt_Cell4.Location = New System.Drawing.Point(275, 0)
        Me.Txt_Cell4.Name = "Txt_Cell4"
        Me.Txt_Cell4.Size = New System.Drawing.Size(115, 21)
        Me.Txt_Cell4.TabIndex = 4
        Me.Txt_Cell5.DataField = "Column5"
        Me.Txt_Cell5.Location = New System.Drawing.Point(390, 0)
        Me.Txt_Cell5.Name = "Txt_Cell5"
        Me.Txt_Cell5.Size = New System.Drawing.Size(115, 21)
        Me.Txt_Cell5.TabIndex = 5
        Me.Txt_Cell6.DataField = "Column6"
        Me.Txt_Cell6.Location = New System.Drawing.Point(505, 0)
        Me.Txt_Cell6.Name = "Txt_Cell6"
        Me.Txt_Cell6.Size = New System.Drawing.Size(115, 21)
        Me.Txt_Cell6.TabIndex = 6
        Me.Txt_Cell7.DataField = "Column7"
        Me.Txt_Cell7.Location = New System.Drawing.Point(620, 0)
        Me.Txt_Cell7.Name = "Txt_Cell7"
        Me.Txt_Cell7.Size = New System.Drawing.Size(115, 21)
        Me.Txt_Cell7.TabIndex = 7
        Me.Txt_Cell8.DataField = "Column8"
        Me.Txt_Cell8.Location = New System.Drawing.Point(735, 0)
        Me.Txt_Cell8.Name = "Txt_Cell8"
        Me.Txt_Cell8.Size = New System.Drawing.Size(115, 21)
        Me.Txt_Cell8.TabIndex = 8
        Me.Txt_Cell9.DataField = "Column9"
        Me.Txt_Cell9.Location = New System.Drawing.Point(850, 0)
        Me.Txt_Cell9.Name = "Txt_Cell9"
        Me.Txt_Cell9.Size = New System.Drawing.Size(115, 21)
        Me.Txt_Cell9.TabIndex = 9
        Me.Txt_Cell10.DataField = "Column10"
        Me.Txt_Cell10.Location = New System.Drawing.Point(965, 0)
        Me.Txt_Cell10.Name = "Txt_Cell10"
        Me.Txt_Cell10.Size = New System.Drawing.Size(115, 21)
        Me.Txt_Cell10.TabIndex = 10
        Me.Txt_Cell11.DataField = "Column11"
        Me.Txt_Cell11.Location = New System.Drawing.Point(1080, 0)
        Me.Txt_Cell11.Name = "Txt_Cell11"
        Me.Txt_Cell11.Size = New System.Drawing.Size(115, 21)
        Me.Txt_Cell11.TabIndex = 11
        Me.Txt_Cell12.DataField = "Column12"
        Me.Txt_Cell12.Location = New System.Drawing.Point(1195, 0)
        Me.Txt_Cell12.Name = "Txt_Cell12"
        Me.Txt_Cell12.Size = New System.Drawing.Size(115, 21)
        Me.Txt_Cell12.TabIndex = 12
        Me.Txt_Cell13.DataField = "Column13"
        Me.Txt_Cell13.Location = New System.Drawing.Point(1310, 0)
        Me.Txt_Cell13.Name = "Txt_Cell13"
        Me.Txt_Cell13.Size = New System.Drawing.Size(115, 21)
        Me.Txt_Cell13.TabIndex = 13
        Me.Txt_Cell14.DataField = "Column14"
        Me.Txt_Cell14.Location = New System.Drawing.Point(1425, 0)
        Me.Txt_Cell14.Name = "Txt_Cell14"
        Me.Txt_Cell14.Size = New System.Drawing.Size(115, 21)
        Me.Txt_Cell14.TabIndex = 14
        Me.Txt_Cell15.DataField = "Column15"
        Me.Txt_Cell15.Location = New System.Drawing.Point(1540, 0)
        Me.Txt_Cell15.Name = "Txt_Cell15"
        Me.Txt_Cell15.Size = New System.Drawing.Size(115, 21)
        Me.Txt_Cell15.TabIndex = 15
        Me.Txt_Cell16.DataField = "Column16"
        Me.Txt_Cell16.Location = New System.Drawing.Point(1655, 0)
        Me.Txt_Cell16.Name = "Txt_Cell16"
        Me.Txt_Cell16.Size = New System.Drawing.Size(115, 21)
        Me.Txt_Cell16.TabIndex = 16
        Me.Txt_Cell17.DataField = "Column17"
        Me.Txt_Cell17.Location = New System.Drawing.Point(1770, 0)
        Me.Txt_Cell17.Name = "Txt_Cell17"
        Me.Txt_Cell17.Size = New System.Drawing.Size(115, 21)
        Me.Txt_Cell17.TabIndex = 17
        Me.Txt_Cell18.DataField = "Column18"
        Me.Txt_Cell18.Location = New System.Drawing.Point(1885, 0)
        Me.Txt_Cell18.Name = "Txt_Cell18"
        Me.Txt_Cell18.Size = New System.Drawing.Size(115, 21)
        Me.Txt_Cell18.TabIndex = 18
        Me.Txt_Cell19.DataField = "Column19"
        Me.Txt_Cell19.Location = New System.Drawing.Point(2000, 0)
        Me.Txt_Cell19.Name = "Txt_Cell19"
        Me.Txt_Cell19.Size = New System.Drawing.Size(115, 21)
        Me.Txt_Cell19.TabIndex = 19
        Me.Txt_Cell20.DataField = "Column20"
        Me.Txt_Cell20.Location = New System.Drawing.Point(2115, 0)
        Me.Txt_Cell20.Name = "Txt_Cell20"
        Me.Txt_Cell20.Size = New System.Drawing.Size(115, 21)
        Me.Txt_Cell20.TabIndex = 20
        Me.Txt_Cell21.DataField = "Column21"
        Me.Txt_Cell21.Location = New System.Drawing.Point(2230, 0)
        Me.Txt_Cell21.Name = "Txt_Cell21"
        Me.Txt_Cell21.Size = New System.Drawing.Size(115, 21)
        Me.Txt_Cell21.TabIndex = 21
        Me.Txt_Cell22.DataField = "Column22"
        Me.Txt_Cell22.Location = New System.Drawing.Point(2345, 0)
        Me.Txt_Cell22.Name = "Txt_Cell22"
        Me.Txt_Cell22.Size = New System.Drawing.Size(115, 21)
        Me.Txt_Cell22.TabIndex = 22
        Me.Txt_Cell23.DataField = "Column23"
        Me.Txt_Cell23.Location = New System.Drawing.Point(2460, 0)
        Me.Txt_Cell23.Name = "Txt_Cell23"
        Me.Txt_Cell23.Size = New System.Drawing.Size(115, 21)
        Me.Txt_Cell23.TabIndex = 23
        Me.Txt_Cell24.DataField = "Column24"
        Me.Txt_Cell24.Location = New System.Drawing.Point(2575, 0)
        Me.Txt_Cell24.Name = "Txt_Cell24"
        Me.Txt_Cell24.Size = New System.Drawing.Size(115, 21)
        Me.Txt_Cell24.TabIndex = 24
        Me.Txt_Cell25.DataField = "Column25"
        Me.Txt_Cell25.Location = New System.Drawing.Point(2690, 0)
        Me.Txt_Cell25.Name = "Txt_Cell25"
        Me.Txt_Cell25.Size = New System.Drawing.Size(115, 21)
        Me.Txt_Cell25.TabIndex = 25
        Me.Txt_Cell26.DataField = "Column26"
        Me.Txt_Cell26.Location = New System.Drawing.Point(2805, 0)
        Me.Txt_Cell26.Name = "Txt_Cell26"
        Me.Txt_Cell26.Size = New System.Drawing.Size(115, 21)
        Me.Txt_Cell26.TabIndex = 26
        Me.Txt_Cell27.DataField = "Column27"
        Me.Txt_Cell27.Location = New System.Drawing.Point(2920, 0)
        Me.Txt_Cell27.Name = "Txt_Cell27"
        Me.Txt_Cell27.Size = New System.Drawing.Size(115, 21)
        Me.Txt_Cell27.TabIndex = 27
        Me.Txt_Cell28.DataField = "Column28"
        Me.Txt_Cell28.Location = New System.Drawing.Point(3035, 0)
        Me.Txt_Cell28.Name = "Txt_Cell28"
        Me.Txt_Cell28.Size = New System.Drawing.Size(115, 21)
        Me.Txt_Cell28.TabIndex = 28
        Me.Chk_Cell1.CheckAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.Chk_Cell1.DataField = "Column1"
        Me.Chk_Cell1.Location = New System.Drawing.Point(0, 0)
        Me.Chk_Cell1.Name = "Chk_Cell1"
        Me.Chk_Cell1.TabIndex = 1
        Me.Chk_Cell1.Value = False
        Me.ColumnHeaders.AddRange(New GrapeCity.Win.MultiRow.ColumnHeaderSection() {Me.ColumnHeaderSection1})
        Me.Width = 3150

    End Sub

    Private ColumnHeaderSection1 As GrapeCity.Win.MultiRow.ColumnHeaderSection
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
    Friend WithEvents Txt_Cell23 As GrapeCity.Win.MultiRow.TextBoxCell
    Friend WithEvents Txt_Cell24 As GrapeCity.Win.MultiRow.TextBoxCell
    Friend WithEvents Txt_Cell25 As GrapeCity.Win.MultiRow.TextBoxCell
    Friend WithEvents Txt_Cell26 As GrapeCity.Win.MultiRow.TextBoxCell
    Friend WithEvents Txt_Cell27 As GrapeCity.Win.MultiRow.TextBoxCell
    Friend WithEvents Txt_Cell28 As GrapeCity.Win.MultiRow.TextBoxCell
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
    Friend WithEvents HeaderCell23 As GrapeCity.Win.MultiRow.HeaderCell
    Friend WithEvents HeaderCell24 As GrapeCity.Win.MultiRow.HeaderCell
    Friend WithEvents HeaderCell25 As GrapeCity.Win.MultiRow.HeaderCell
    Friend WithEvents HeaderCell26 As GrapeCity.Win.MultiRow.HeaderCell
    Friend WithEvents HeaderCell27 As GrapeCity.Win.MultiRow.HeaderCell
    Friend WithEvents HeaderCell28 As GrapeCity.Win.MultiRow.HeaderCell
    Friend WithEvents Chk_Cell1 As GrapeCity.Win.MultiRow.CheckBoxCell

End Class
