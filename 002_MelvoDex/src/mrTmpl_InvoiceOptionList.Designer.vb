<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class mrTmpl_InvoiceOptionList
    Inherits GrapeCity.Win.MultiRow.Template

    'Windows フォーム デザイナで必要です。
    Private components As System.ComponentModel.IContainer

    'メモ: 以下のプロシージャは Windows フォーム デザイナで必要です。
    'Windows フォーム デザイナを使用して変更できます。  
    'コード エディタを使って変更しないでください。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim CellStyle2 As GrapeCity.Win.MultiRow.CellStyle = New GrapeCity.Win.MultiRow.CellStyle()
        Dim CellStyle3 As GrapeCity.Win.MultiRow.CellStyle = New GrapeCity.Win.MultiRow.CellStyle()
        Dim CellStyle4 As GrapeCity.Win.MultiRow.CellStyle = New GrapeCity.Win.MultiRow.CellStyle()
        Dim CellStyle5 As GrapeCity.Win.MultiRow.CellStyle = New GrapeCity.Win.MultiRow.CellStyle()
        Dim CellStyle6 As GrapeCity.Win.MultiRow.CellStyle = New GrapeCity.Win.MultiRow.CellStyle()
        Dim CellStyle7 As GrapeCity.Win.MultiRow.CellStyle = New GrapeCity.Win.MultiRow.CellStyle()
        Dim CellStyle8 As GrapeCity.Win.MultiRow.CellStyle = New GrapeCity.Win.MultiRow.CellStyle()
        Dim CellStyle1 As GrapeCity.Win.MultiRow.CellStyle = New GrapeCity.Win.MultiRow.CellStyle()
        Me.ColumnHeaderSection1 = New GrapeCity.Win.MultiRow.ColumnHeaderSection()
        Me.HeaderCell1 = New GrapeCity.Win.MultiRow.HeaderCell()
        Me.Txt_Cell1 = New GrapeCity.Win.MultiRow.TextBoxCell()
        Me.Btn_Cell8 = New GrapeCity.Win.MultiRow.ButtonCell()
        Me.HeaderCell2 = New GrapeCity.Win.MultiRow.HeaderCell()
        Me.HeaderCell3 = New GrapeCity.Win.MultiRow.HeaderCell()
        Me.HeaderCell4 = New GrapeCity.Win.MultiRow.HeaderCell()
        Me.HeaderCell5 = New GrapeCity.Win.MultiRow.HeaderCell()
        Me.HeaderCell6 = New GrapeCity.Win.MultiRow.HeaderCell()
        Me.HeaderCell7 = New GrapeCity.Win.MultiRow.HeaderCell()
        Me.HeaderCell8 = New GrapeCity.Win.MultiRow.HeaderCell()
        Me.Txt_Cell2 = New GrapeCity.Win.MultiRow.TextBoxCell()
        Me.Txt_Cell3 = New GrapeCity.Win.MultiRow.TextBoxCell()
        Me.Txt_Cell4 = New GrapeCity.Win.MultiRow.TextBoxCell()
        Me.Txt_Cell5 = New GrapeCity.Win.MultiRow.TextBoxCell()
        Me.Txt_Cell6 = New GrapeCity.Win.MultiRow.TextBoxCell()
        Me.Txt_Cell7 = New GrapeCity.Win.MultiRow.TextBoxCell()
        '
        'Row
        '
        Me.Row.Cells.Add(Me.Txt_Cell1)
        Me.Row.Cells.Add(Me.Btn_Cell8)
        Me.Row.Cells.Add(Me.Txt_Cell2)
        Me.Row.Cells.Add(Me.Txt_Cell3)
        Me.Row.Cells.Add(Me.Txt_Cell4)
        Me.Row.Cells.Add(Me.Txt_Cell5)
        Me.Row.Cells.Add(Me.Txt_Cell6)
        Me.Row.Cells.Add(Me.Txt_Cell7)
        Me.Row.Height = 25
        Me.Row.Width = 920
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
        Me.ColumnHeaderSection1.Height = 21
        Me.ColumnHeaderSection1.Name = "ColumnHeaderSection1"
        Me.ColumnHeaderSection1.Width = 920
        '
        'HeaderCell1
        '
        Me.HeaderCell1.Location = New System.Drawing.Point(0, 0)
        Me.HeaderCell1.Name = "HeaderCell1"
        Me.HeaderCell1.Size = New System.Drawing.Size(100, 21)
        CellStyle2.BackColor = System.Drawing.Color.LightSteelBlue
        Me.HeaderCell1.Style = CellStyle2
        Me.HeaderCell1.TabIndex = 0
        '
        'Txt_Cell1
        '
        Me.Txt_Cell1.Location = New System.Drawing.Point(0, 0)
        Me.Txt_Cell1.Name = "Txt_Cell1"
        Me.Txt_Cell1.Size = New System.Drawing.Size(100, 25)
        Me.Txt_Cell1.TabIndex = 0
        '
        'Btn_Cell8
        '
        Me.Btn_Cell8.Location = New System.Drawing.Point(820, 0)
        Me.Btn_Cell8.Name = "Btn_Cell8"
        Me.Btn_Cell8.Value = "送信"
        Me.Btn_Cell8.Size = New System.Drawing.Size(100, 25)
        Me.Btn_Cell8.TabIndex = 1
        '
        'HeaderCell2
        '
        Me.HeaderCell2.Location = New System.Drawing.Point(100, 0)
        Me.HeaderCell2.Name = "HeaderCell2"
        Me.HeaderCell2.Size = New System.Drawing.Size(120, 21)
        CellStyle3.BackColor = System.Drawing.Color.LightSteelBlue
        Me.HeaderCell2.Style = CellStyle3
        Me.HeaderCell2.TabIndex = 1
        '
        'HeaderCell3
        '
        Me.HeaderCell3.Location = New System.Drawing.Point(220, 0)
        Me.HeaderCell3.Name = "HeaderCell3"
        Me.HeaderCell3.Size = New System.Drawing.Size(120, 21)
        CellStyle4.BackColor = System.Drawing.Color.LightSteelBlue
        Me.HeaderCell3.Style = CellStyle4
        Me.HeaderCell3.TabIndex = 2
        '
        'HeaderCell4
        '
        Me.HeaderCell4.Location = New System.Drawing.Point(340, 0)
        Me.HeaderCell4.Name = "HeaderCell4"
        Me.HeaderCell4.Size = New System.Drawing.Size(120, 21)
        CellStyle5.BackColor = System.Drawing.Color.LightSteelBlue
        Me.HeaderCell4.Style = CellStyle5
        Me.HeaderCell4.TabIndex = 3
        '
        'HeaderCell5
        '
        Me.HeaderCell5.Location = New System.Drawing.Point(460, 0)
        Me.HeaderCell5.Name = "HeaderCell5"
        Me.HeaderCell5.Size = New System.Drawing.Size(120, 21)
        CellStyle6.BackColor = System.Drawing.Color.LightSteelBlue
        Me.HeaderCell5.Style = CellStyle6
        Me.HeaderCell5.TabIndex = 4
        '
        'HeaderCell6
        '
        Me.HeaderCell6.Location = New System.Drawing.Point(580, 0)
        Me.HeaderCell6.Name = "HeaderCell6"
        Me.HeaderCell6.Size = New System.Drawing.Size(120, 21)
        CellStyle7.BackColor = System.Drawing.Color.LightSteelBlue
        Me.HeaderCell6.Style = CellStyle7
        Me.HeaderCell6.TabIndex = 5
        '
        'HeaderCell7
        '
        Me.HeaderCell7.Location = New System.Drawing.Point(700, 0)
        Me.HeaderCell7.Name = "HeaderCell7"
        Me.HeaderCell7.Size = New System.Drawing.Size(120, 21)
        CellStyle8.BackColor = System.Drawing.Color.LightSteelBlue
        Me.HeaderCell7.Style = CellStyle8
        Me.HeaderCell7.TabIndex = 6
        '
        'HeaderCell8
        '
        Me.HeaderCell8.Location = New System.Drawing.Point(820, 0)
        Me.HeaderCell8.Name = "HeaderCell8"
        Me.HeaderCell8.Size = New System.Drawing.Size(100, 21)
        CellStyle1.BackColor = System.Drawing.Color.LightSteelBlue
        Me.HeaderCell8.Style = CellStyle1
        Me.HeaderCell8.TabIndex = 7
        '
        'Txt_Cell2
        '
        Me.Txt_Cell2.Location = New System.Drawing.Point(100, 0)
        Me.Txt_Cell2.Name = "Txt_Cell2"
        Me.Txt_Cell2.Size = New System.Drawing.Size(120, 25)
        Me.Txt_Cell2.TabIndex = 2
        '
        'Txt_Cell3
        '
        Me.Txt_Cell3.Location = New System.Drawing.Point(220, 0)
        Me.Txt_Cell3.Name = "Txt_Cell3"
        Me.Txt_Cell3.Size = New System.Drawing.Size(120, 25)
        Me.Txt_Cell3.TabIndex = 3
        '
        'Txt_Cell4
        '
        Me.Txt_Cell4.Location = New System.Drawing.Point(340, 0)
        Me.Txt_Cell4.Name = "Txt_Cell4"
        Me.Txt_Cell4.Size = New System.Drawing.Size(120, 25)
        Me.Txt_Cell4.TabIndex = 4
        '
        'Txt_Cell5
        '
        Me.Txt_Cell5.Location = New System.Drawing.Point(460, 0)
        Me.Txt_Cell5.Name = "Txt_Cell5"
        Me.Txt_Cell5.Size = New System.Drawing.Size(120, 25)
        Me.Txt_Cell5.TabIndex = 5
        '
        'Txt_Cell6
        '
        Me.Txt_Cell6.Location = New System.Drawing.Point(580, 0)
        Me.Txt_Cell6.Name = "Txt_Cell6"
        Me.Txt_Cell6.Size = New System.Drawing.Size(120, 25)
        Me.Txt_Cell6.TabIndex = 6
        '
        'Txt_Cell7
        '
        Me.Txt_Cell7.Location = New System.Drawing.Point(700, 0)
        Me.Txt_Cell7.Name = "Txt_Cell7"
        Me.Txt_Cell7.Size = New System.Drawing.Size(120, 25)
        Me.Txt_Cell7.TabIndex = 7
        '
        'mrTmpl_InvoiceOptionList
        '
        Me.ColumnHeaders.AddRange(New GrapeCity.Win.MultiRow.ColumnHeaderSection() {Me.ColumnHeaderSection1})
        Me.Height = 46
        Me.Width = 920

    End Sub
    Private ColumnHeaderSection1 As GrapeCity.Win.MultiRow.ColumnHeaderSection
    Friend WithEvents HeaderCell1 As GrapeCity.Win.MultiRow.HeaderCell
    Friend WithEvents Txt_Cell1 As GrapeCity.Win.MultiRow.TextBoxCell
    Friend WithEvents Btn_Cell8 As GrapeCity.Win.MultiRow.ButtonCell
    Friend WithEvents HeaderCell2 As GrapeCity.Win.MultiRow.HeaderCell
    Friend WithEvents HeaderCell3 As GrapeCity.Win.MultiRow.HeaderCell
    Friend WithEvents HeaderCell4 As GrapeCity.Win.MultiRow.HeaderCell
    Friend WithEvents HeaderCell5 As GrapeCity.Win.MultiRow.HeaderCell
    Friend WithEvents HeaderCell6 As GrapeCity.Win.MultiRow.HeaderCell
    Friend WithEvents HeaderCell7 As GrapeCity.Win.MultiRow.HeaderCell
    Friend WithEvents HeaderCell8 As GrapeCity.Win.MultiRow.HeaderCell
    Friend WithEvents Txt_Cell2 As GrapeCity.Win.MultiRow.TextBoxCell
    Friend WithEvents Txt_Cell3 As GrapeCity.Win.MultiRow.TextBoxCell
    Friend WithEvents Txt_Cell4 As GrapeCity.Win.MultiRow.TextBoxCell
    Friend WithEvents Txt_Cell5 As GrapeCity.Win.MultiRow.TextBoxCell
    Friend WithEvents Txt_Cell6 As GrapeCity.Win.MultiRow.TextBoxCell
    Friend WithEvents Txt_Cell7 As GrapeCity.Win.MultiRow.TextBoxCell

End Class
