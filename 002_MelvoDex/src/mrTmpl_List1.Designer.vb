<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
<Global.System.ComponentModel.ToolboxItem(True)> _
Partial Class mrTmpl_List1
    Inherits GrapeCity.Win.MultiRow.Template

    'TEMPLATE overrides dispose to clean up the component list.
    <Global.System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'TEMPLATE を実装するために必須です。
    Private components As System.ComponentModel.IContainer

    'メモ: 以下のプロシージャは TEMPLATE デザイナーで必須です。
    'TEMPLATE デザイナーでの修正には、コード エディターを使用しないでください。   
    <Global.System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim cellStyle1 As GrapeCity.Win.MultiRow.CellStyle = New GrapeCity.Win.MultiRow.CellStyle()
        Dim cellStyle2 As GrapeCity.Win.MultiRow.CellStyle = New GrapeCity.Win.MultiRow.CellStyle()
        Dim cellStyle3 As GrapeCity.Win.MultiRow.CellStyle = New GrapeCity.Win.MultiRow.CellStyle()
        Dim cellStyle4 As GrapeCity.Win.MultiRow.CellStyle = New GrapeCity.Win.MultiRow.CellStyle()
        Dim cellStyle5 As GrapeCity.Win.MultiRow.CellStyle = New GrapeCity.Win.MultiRow.CellStyle()
        Dim cellStyle6 As GrapeCity.Win.MultiRow.CellStyle = New GrapeCity.Win.MultiRow.CellStyle()
        Dim cellStyle7 As GrapeCity.Win.MultiRow.CellStyle = New GrapeCity.Win.MultiRow.CellStyle()
        Dim cellStyle8 As GrapeCity.Win.MultiRow.CellStyle = New GrapeCity.Win.MultiRow.CellStyle()
        Dim cellStyle9 As GrapeCity.Win.MultiRow.CellStyle = New GrapeCity.Win.MultiRow.CellStyle()
        Dim cellStyle10 As GrapeCity.Win.MultiRow.CellStyle = New GrapeCity.Win.MultiRow.CellStyle()
        Dim cellStyle11 As GrapeCity.Win.MultiRow.CellStyle = New GrapeCity.Win.MultiRow.CellStyle()
        Dim cellStyle12 As GrapeCity.Win.MultiRow.CellStyle = New GrapeCity.Win.MultiRow.CellStyle()
        Me.ColumnHeaderSection1 = New GrapeCity.Win.MultiRow.ColumnHeaderSection()
        Me.HeaderCell1 = New GrapeCity.Win.MultiRow.HeaderCell()
        Me.HeaderCell2 = New GrapeCity.Win.MultiRow.HeaderCell()
        Me.HeaderCell3 = New GrapeCity.Win.MultiRow.HeaderCell()
        Me.HeaderCell4 = New GrapeCity.Win.MultiRow.HeaderCell()
        Me.HeaderCell5 = New GrapeCity.Win.MultiRow.HeaderCell()
        Me.Txt_Cell1 = New GrapeCity.Win.MultiRow.TextBoxCell()
        Me.Txt_Cell2 = New GrapeCity.Win.MultiRow.TextBoxCell()
        Me.Txt_Cell3 = New GrapeCity.Win.MultiRow.TextBoxCell()
        Me.Txt_Cell4 = New GrapeCity.Win.MultiRow.TextBoxCell()
        Me.Txt_Cell5 = New GrapeCity.Win.MultiRow.TextBoxCell()
        Me.Row.Cells.Add(Me.Txt_Cell1)
        Me.Row.Cells.Add(Me.Txt_Cell2)
        Me.Row.Cells.Add(Me.Txt_Cell3)
        Me.Row.Cells.Add(Me.Txt_Cell4)
        Me.Row.Cells.Add(Me.Txt_Cell5)
        cellStyle1.SelectionBackColor = System.Drawing.Color.Transparent
        Me.Row.DefaultCellStyle = cellStyle1
        Me.Row.Height = 21
        Me.ColumnHeaderSection1.Cells.Add(Me.HeaderCell1)
        Me.ColumnHeaderSection1.Cells.Add(Me.HeaderCell2)
        Me.ColumnHeaderSection1.Cells.Add(Me.HeaderCell3)
        Me.ColumnHeaderSection1.Cells.Add(Me.HeaderCell4)
        Me.ColumnHeaderSection1.Cells.Add(Me.HeaderCell5)
        cellStyle2.SelectionBackColor = System.Drawing.Color.Transparent
        Me.ColumnHeaderSection1.DefaultCellStyle = cellStyle2
        Me.ColumnHeaderSection1.Height = 21
        Me.ColumnHeaderSection1.Name = "ColumnHeaderSection1"
        Me.HeaderCell1.Location = New System.Drawing.Point(0, 0)
        Me.HeaderCell1.Name = "HeaderCell1"
        Me.HeaderCell1.Size = New System.Drawing.Size(100, 21)
        cellStyle3.BackColor = System.Drawing.Color.LightSteelBlue
        Me.HeaderCell1.Style = cellStyle3
        Me.HeaderCell1.TabIndex = 0
        Me.HeaderCell2.Location = New System.Drawing.Point(100, 0)
        Me.HeaderCell2.Name = "HeaderCell2"
        Me.HeaderCell2.Size = New System.Drawing.Size(100, 21)
        cellStyle4.BackColor = System.Drawing.Color.LightSteelBlue
        Me.HeaderCell2.Style = cellStyle4
        Me.HeaderCell2.TabIndex = 1
        Me.HeaderCell3.Location = New System.Drawing.Point(200, 0)
        Me.HeaderCell3.Name = "HeaderCell3"
        Me.HeaderCell3.Size = New System.Drawing.Size(100, 21)
        cellStyle5.BackColor = System.Drawing.Color.LightSteelBlue
        Me.HeaderCell3.Style = cellStyle5
        Me.HeaderCell3.TabIndex = 2
        Me.HeaderCell4.Location = New System.Drawing.Point(300, 0)
        Me.HeaderCell4.Name = "HeaderCell4"
        Me.HeaderCell4.Size = New System.Drawing.Size(100, 21)
        cellStyle6.BackColor = System.Drawing.Color.LightSteelBlue
        Me.HeaderCell4.Style = cellStyle6
        Me.HeaderCell4.TabIndex = 3
        Me.HeaderCell5.Location = New System.Drawing.Point(400, 0)
        Me.HeaderCell5.Name = "HeaderCell5"
        Me.HeaderCell5.Size = New System.Drawing.Size(100, 21)
        cellStyle7.BackColor = System.Drawing.Color.LightSteelBlue
        Me.HeaderCell5.Style = cellStyle7
        Me.HeaderCell5.TabIndex = 4
        Me.Txt_Cell1.DataField = "Column2"
        Me.Txt_Cell1.Location = New System.Drawing.Point(0, 0)
        Me.Txt_Cell1.Name = "Txt_Cell1"
        Me.Txt_Cell1.Size = New System.Drawing.Size(100, 21)
        cellStyle8.Format = "C2"
        cellStyle8.UseCompatibleTextRendering = GrapeCity.Win.MultiRow.MultiRowTriState.[True]
        Me.Txt_Cell1.Style = cellStyle8
        Me.Txt_Cell1.TabIndex = 0
        Me.Txt_Cell2.DataField = "Column2"
        Me.Txt_Cell2.Location = New System.Drawing.Point(100, 0)
        Me.Txt_Cell2.Name = "Txt_Cell2"
        Me.Txt_Cell2.Size = New System.Drawing.Size(100, 21)
        cellStyle9.Format = "C2"
        cellStyle9.UseCompatibleTextRendering = GrapeCity.Win.MultiRow.MultiRowTriState.[True]
        Me.Txt_Cell2.Style = cellStyle9
        Me.Txt_Cell2.TabIndex = 1
        Me.Txt_Cell3.DataField = "Column2"
        Me.Txt_Cell3.Location = New System.Drawing.Point(200, 0)
        Me.Txt_Cell3.Name = "Txt_Cell3"
        Me.Txt_Cell3.Size = New System.Drawing.Size(100, 21)
        cellStyle10.Format = "C2"
        cellStyle10.UseCompatibleTextRendering = GrapeCity.Win.MultiRow.MultiRowTriState.[True]
        Me.Txt_Cell3.Style = cellStyle10
        Me.Txt_Cell3.TabIndex = 2
        Me.Txt_Cell4.DataField = "Column2"
        Me.Txt_Cell4.Location = New System.Drawing.Point(300, 0)
        Me.Txt_Cell4.Name = "Txt_Cell4"
        Me.Txt_Cell4.Size = New System.Drawing.Size(100, 21)
        cellStyle11.Format = "C2"
        cellStyle11.UseCompatibleTextRendering = GrapeCity.Win.MultiRow.MultiRowTriState.[True]
        Me.Txt_Cell4.Style = cellStyle11
        Me.Txt_Cell4.TabIndex = 3
        Me.Txt_Cell5.DataField = "Column2"
        Me.Txt_Cell5.Location = New System.Drawing.Point(400, 0)
        Me.Txt_Cell5.Name = "Txt_Cell5"
        Me.Txt_Cell5.Size = New System.Drawing.Size(100, 21)
        cellStyle12.Format = "C2"
        cellStyle12.UseCompatibleTextRendering = GrapeCity.Win.MultiRow.MultiRowTriState.[True]
        Me.Txt_Cell5.Style = cellStyle12
        Me.Txt_Cell5.TabIndex = 4
        Me.ColumnHeaders.AddRange(New GrapeCity.Win.MultiRow.ColumnHeaderSection() {Me.ColumnHeaderSection1})
        Me.Width = 500
    End Sub

    Friend WithEvents HeaderCell1 As GrapeCity.Win.MultiRow.HeaderCell
    Private WithEvents ColumnHeaderSection1 As GrapeCity.Win.MultiRow.ColumnHeaderSection
    Friend WithEvents Txt_Cell1 As GrapeCity.Win.MultiRow.TextBoxCell
    Friend WithEvents Txt_Cell2 As GrapeCity.Win.MultiRow.TextBoxCell
    Friend WithEvents Txt_Cell3 As GrapeCity.Win.MultiRow.TextBoxCell
    Friend WithEvents Txt_Cell4 As GrapeCity.Win.MultiRow.TextBoxCell
    Friend WithEvents Txt_Cell5 As GrapeCity.Win.MultiRow.TextBoxCell
    Friend WithEvents HeaderCell2 As GrapeCity.Win.MultiRow.HeaderCell
    Friend WithEvents HeaderCell3 As GrapeCity.Win.MultiRow.HeaderCell
    Friend WithEvents HeaderCell4 As GrapeCity.Win.MultiRow.HeaderCell
    Friend WithEvents HeaderCell5 As GrapeCity.Win.MultiRow.HeaderCell

End Class
