<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class mrTemp_SeikyuList
    Inherits GrapeCity.Win.MultiRow.Template

    'コンポーネント デザイナで必要です。
    Private components As System.ComponentModel.IContainer

    'メモ: 以下のプロシージャはコンポーネント デザイナで必要です。
    'コンポーネント デザイナを使用して変更できます。  
    'コード エディタを使って変更しないでください。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'メモ: 以下のプロシージャはコンポーネント デザイナで必要です。
    'コンポーネント デザイナを使用して変更できます。  
    'コード エディタを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim CellStyle6 As GrapeCity.Win.MultiRow.CellStyle = New GrapeCity.Win.MultiRow.CellStyle()
        Dim CellStyle3 As GrapeCity.Win.MultiRow.CellStyle = New GrapeCity.Win.MultiRow.CellStyle()
        Dim CellStyle7 As GrapeCity.Win.MultiRow.CellStyle = New GrapeCity.Win.MultiRow.CellStyle()
        Dim CellStyle1 As GrapeCity.Win.MultiRow.CellStyle = New GrapeCity.Win.MultiRow.CellStyle()
        Dim CellStyle2 As GrapeCity.Win.MultiRow.CellStyle = New GrapeCity.Win.MultiRow.CellStyle()
        Dim CellStyle4 As GrapeCity.Win.MultiRow.CellStyle = New GrapeCity.Win.MultiRow.CellStyle()
        Dim CellStyle5 As GrapeCity.Win.MultiRow.CellStyle = New GrapeCity.Win.MultiRow.CellStyle()
        Dim CellStyle8 As GrapeCity.Win.MultiRow.CellStyle = New GrapeCity.Win.MultiRow.CellStyle()
        Me.Txt_Cell1 = New GrapeCity.Win.MultiRow.TextBoxCell()
        Me.ColumnHeaderSection1 = New GrapeCity.Win.MultiRow.ColumnHeaderSection()
        Me.HeaderCell1 = New GrapeCity.Win.MultiRow.HeaderCell()
        Me.HeaderCell2 = New GrapeCity.Win.MultiRow.HeaderCell()
        Me.HeaderCell3 = New GrapeCity.Win.MultiRow.HeaderCell()
        Me.Txt_Cell2 = New GrapeCity.Win.MultiRow.TextBoxCell()
        Me.Txt_Cell3 = New GrapeCity.Win.MultiRow.TextBoxCell()
        CType(Me.Row, GrapeCity.Win.MultiRow.Section).Cells.Add(Me.Txt_Cell1)
        CType(Me.Row, GrapeCity.Win.MultiRow.Section).Cells.Add(Me.Txt_Cell2)
        CType(Me.Row, GrapeCity.Win.MultiRow.Section).Cells.Add(Me.Txt_Cell3)
        CellStyle6.SelectionBackColor = System.Drawing.Color.Transparent
        CType(Me.Row, GrapeCity.Win.MultiRow.Section).DefaultCellStyle = CellStyle6
        Me.Row.Height = 21
        '
        'Txt_Cell1
        '
        Me.Txt_Cell1.DataField = "Column1"
        Me.Txt_Cell1.Location = New System.Drawing.Point(2, 0)
        Me.Txt_Cell1.Name = "Txt_Cell1"
        Me.Txt_Cell1.Size = New System.Drawing.Size(112, 21)
        CellStyle3.Format = ""
        CellStyle3.UseCompatibleTextRendering = GrapeCity.Win.MultiRow.MultiRowTriState.[True]
        Me.Txt_Cell1.Style = CellStyle3
        Me.Txt_Cell1.TabIndex = 1
        '
        'ColumnHeaderSection1
        '
        CType(Me.ColumnHeaderSection1, GrapeCity.Win.MultiRow.Section).Cells.Add(Me.HeaderCell1)
        CType(Me.ColumnHeaderSection1, GrapeCity.Win.MultiRow.Section).Cells.Add(Me.HeaderCell2)
        CType(Me.ColumnHeaderSection1, GrapeCity.Win.MultiRow.Section).Cells.Add(Me.HeaderCell3)
        CellStyle7.SelectionBackColor = System.Drawing.Color.Transparent
        CType(Me.ColumnHeaderSection1, GrapeCity.Win.MultiRow.Section).DefaultCellStyle = CellStyle7
        CType(Me.ColumnHeaderSection1, GrapeCity.Win.MultiRow.Section).Height = 21
        Me.ColumnHeaderSection1.Name = "ColumnHeaderSection1"
        '
        'HeaderCell1
        '
        Me.HeaderCell1.Location = New System.Drawing.Point(2, 0)
        Me.HeaderCell1.Name = "HeaderCell1"
        Me.HeaderCell1.Size = New System.Drawing.Size(112, 21)
        CellStyle1.BackColor = System.Drawing.Color.LightSteelBlue
        Me.HeaderCell1.Style = CellStyle1
        Me.HeaderCell1.TabIndex = 0
        '
        'HeaderCell2
        '
        Me.HeaderCell2.Location = New System.Drawing.Point(114, 0)
        Me.HeaderCell2.Name = "HeaderCell2"
        Me.HeaderCell2.Size = New System.Drawing.Size(112, 21)
        CellStyle2.BackColor = System.Drawing.Color.LightSteelBlue
        Me.HeaderCell2.Style = CellStyle2
        Me.HeaderCell2.TabIndex = 1
        '
        'HeaderCell3
        '
        Me.HeaderCell3.Location = New System.Drawing.Point(226, 0)
        Me.HeaderCell3.Name = "HeaderCell3"
        Me.HeaderCell3.Size = New System.Drawing.Size(112, 21)
        CellStyle4.BackColor = System.Drawing.Color.LightSteelBlue
        Me.HeaderCell3.Style = CellStyle4
        Me.HeaderCell3.TabIndex = 2
        '
        'Txt_Cell2
        '
        Me.Txt_Cell2.DataField = "Column2"
        Me.Txt_Cell2.Location = New System.Drawing.Point(114, 0)
        Me.Txt_Cell2.Name = "Txt_Cell2"
        Me.Txt_Cell2.Size = New System.Drawing.Size(112, 21)
        CellStyle5.Format = ""
        CellStyle5.UseCompatibleTextRendering = GrapeCity.Win.MultiRow.MultiRowTriState.[True]
        Me.Txt_Cell2.Style = CellStyle5
        Me.Txt_Cell2.TabIndex = 2
        '
        'Txt_Cell3
        '
        Me.Txt_Cell3.DataField = "Column3"
        Me.Txt_Cell3.Location = New System.Drawing.Point(226, 0)
        Me.Txt_Cell3.Name = "Txt_Cell3"
        Me.Txt_Cell3.Size = New System.Drawing.Size(112, 21)
        CellStyle8.Format = ""
        CellStyle8.UseCompatibleTextRendering = GrapeCity.Win.MultiRow.MultiRowTriState.[True]
        Me.Txt_Cell3.Style = CellStyle8
        Me.Txt_Cell3.TabIndex = 3
        '
        'mrTemp_SeikyuList
        '
        Me.ColumnHeaders.AddRange(New GrapeCity.Win.MultiRow.ColumnHeaderSection() {Me.ColumnHeaderSection1})
        Me.Width = 338

    End Sub
    Friend WithEvents Txt_Cell1 As GrapeCity.Win.MultiRow.TextBoxCell
    Private WithEvents ColumnHeaderSection1 As GrapeCity.Win.MultiRow.ColumnHeaderSection
    Friend WithEvents HeaderCell1 As GrapeCity.Win.MultiRow.HeaderCell
    Friend WithEvents Txt_Cell2 As GrapeCity.Win.MultiRow.TextBoxCell
    Friend WithEvents Txt_Cell3 As GrapeCity.Win.MultiRow.TextBoxCell
    Friend WithEvents HeaderCell2 As GrapeCity.Win.MultiRow.HeaderCell
    Friend WithEvents HeaderCell3 As GrapeCity.Win.MultiRow.HeaderCell

End Class
