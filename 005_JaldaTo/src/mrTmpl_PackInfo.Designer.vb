<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated(), _
 Global.System.ComponentModel.ToolboxItem(True)> _
Partial Public Class mrTmpl_PackInfo
    Inherits GrapeCity.Win.MultiRow.Template

    'テンプレートがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Windows フォーム デザイナで必要です。
    Private components As System.ComponentModel.IContainer

    'メモ: 以下のプロシージャは Windows フォーム デザイナで必要です。
    'Windows フォーム デザイナを使用して変更できます。  
    'コード エディタを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim cellStyle1 As GrapeCity.Win.MultiRow.CellStyle = New GrapeCity.Win.MultiRow.CellStyle
        Dim cellStyle2 As GrapeCity.Win.MultiRow.CellStyle = New GrapeCity.Win.MultiRow.CellStyle
        Dim cellStyle3 As GrapeCity.Win.MultiRow.CellStyle = New GrapeCity.Win.MultiRow.CellStyle
        Dim cellStyle4 As GrapeCity.Win.MultiRow.CellStyle = New GrapeCity.Win.MultiRow.CellStyle
        Dim cellStyle5 As GrapeCity.Win.MultiRow.CellStyle = New GrapeCity.Win.MultiRow.CellStyle
        Dim cellStyle6 As GrapeCity.Win.MultiRow.CellStyle = New GrapeCity.Win.MultiRow.CellStyle
        Dim cellStyle7 As GrapeCity.Win.MultiRow.CellStyle = New GrapeCity.Win.MultiRow.CellStyle
        Me.ColumnHeaderSection1 = New GrapeCity.Win.MultiRow.ColumnHeaderSection
        Me.HeaderCell1 = New GrapeCity.Win.MultiRow.HeaderCell
        Me.Cbo_Cell1 = New GrapeCity.Win.MultiRow.ComboBoxCell
        Me.Txt_Cell1 = New GrapeCity.Win.MultiRow.TextBoxCell
        Me.Btn_Cell7 = New GrapeCity.Win.MultiRow.ButtonCell
        Me.HeaderCell2 = New GrapeCity.Win.MultiRow.HeaderCell
        Me.HeaderCell3 = New GrapeCity.Win.MultiRow.HeaderCell
        Me.HeaderCell4 = New GrapeCity.Win.MultiRow.HeaderCell
        Me.HeaderCell5 = New GrapeCity.Win.MultiRow.HeaderCell
        Me.HeaderCell6 = New GrapeCity.Win.MultiRow.HeaderCell
        Me.HeaderCell7 = New GrapeCity.Win.MultiRow.HeaderCell
        Me.Txt_Cell2 = New GrapeCity.Win.MultiRow.TextBoxCell
        Me.Txt_Cell3 = New GrapeCity.Win.MultiRow.TextBoxCell
        Me.Txt_Cell4 = New GrapeCity.Win.MultiRow.TextBoxCell
        Me.Txt_Cell5 = New GrapeCity.Win.MultiRow.TextBoxCell
        Me.Txt_Cell6 = New GrapeCity.Win.MultiRow.TextBoxCell
        Me.Txt_Cell7 = New GrapeCity.Win.MultiRow.TextBoxCell
        Me.Cbo_Cell2 = New GrapeCity.Win.MultiRow.ComboBoxCell
        Me.Cbo_Cell3 = New GrapeCity.Win.MultiRow.ComboBoxCell
        Me.Cbo_Cell4 = New GrapeCity.Win.MultiRow.ComboBoxCell
        Me.Cbo_Cell5 = New GrapeCity.Win.MultiRow.ComboBoxCell
        Me.Cbo_Cell6 = New GrapeCity.Win.MultiRow.ComboBoxCell
        '
        'Row
        '
        Me.Row.Cells.Add(Me.Txt_Cell1)
        Me.Row.Cells.Add(Me.Txt_Cell2)
        Me.Row.Cells.Add(Me.Txt_Cell3)
        Me.Row.Cells.Add(Me.Txt_Cell4)
        Me.Row.Cells.Add(Me.Txt_Cell5)
        Me.Row.Cells.Add(Me.Txt_Cell6)
        Me.Row.Cells.Add(Me.Txt_Cell7)
        Me.Row.Cells.Add(Me.Btn_Cell7)
        Me.Row.Cells.Add(Me.Cbo_Cell1)
        Me.Row.Cells.Add(Me.Cbo_Cell2)
        Me.Row.Cells.Add(Me.Cbo_Cell3)
        Me.Row.Cells.Add(Me.Cbo_Cell4)
        Me.Row.Cells.Add(Me.Cbo_Cell5)
        Me.Row.Cells.Add(Me.Cbo_Cell6)
        Me.Row.Height = 25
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
        Me.ColumnHeaderSection1.Height = 21
        Me.ColumnHeaderSection1.Name = "ColumnHeaderSection1"
        '
        'HeaderCell1
        '
        Me.HeaderCell1.Location = New System.Drawing.Point(0, 0)
        Me.HeaderCell1.Name = "HeaderCell1"
        Me.HeaderCell1.Size = New System.Drawing.Size(110, 21)
        cellStyle1.BackColor = System.Drawing.Color.LightSteelBlue
        cellStyle1.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.HeaderCell1.Style = cellStyle1
        Me.HeaderCell1.TabIndex = 0
        '
        'Cbo_Cell1
        '
        Me.Cbo_Cell1.DataField = "Column9"
        Me.Cbo_Cell1.DropDownStyle = GrapeCity.Win.MultiRow.MultiRowComboBoxStyle.DropDownList
        Me.Cbo_Cell1.Location = New System.Drawing.Point(0, 0)
        Me.Cbo_Cell1.Name = "Cbo_Cell1"
        Me.Cbo_Cell1.Size = New System.Drawing.Size(110, 25)
        Me.Cbo_Cell1.TabIndex = 0
        '
        'Txt_Cell1
        '
        Me.Txt_Cell1.DataField = "Column1"
        Me.Txt_Cell1.Location = New System.Drawing.Point(0, 0)
        Me.Txt_Cell1.Name = "Txt_Cell1"
        Me.Txt_Cell1.Size = New System.Drawing.Size(110, 25)
        Me.Txt_Cell1.TabIndex = 1
        '
        'Btn_Cell7
        '
        Me.Btn_Cell7.DataField = "Column20"
        Me.Btn_Cell7.Location = New System.Drawing.Point(660, 0)
        Me.Btn_Cell7.Name = "Btn_Cell7"
        Me.Btn_Cell7.Size = New System.Drawing.Size(50, 25)
        Me.Btn_Cell7.TabIndex = 2
        '
        'HeaderCell2
        '
        Me.HeaderCell2.Location = New System.Drawing.Point(110, 0)
        Me.HeaderCell2.Name = "HeaderCell2"
        Me.HeaderCell2.Size = New System.Drawing.Size(110, 21)
        cellStyle2.BackColor = System.Drawing.Color.LightSteelBlue
        cellStyle2.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.HeaderCell2.Style = cellStyle2
        Me.HeaderCell2.TabIndex = 1
        '
        'HeaderCell3
        '
        Me.HeaderCell3.Location = New System.Drawing.Point(220, 0)
        Me.HeaderCell3.Name = "HeaderCell3"
        Me.HeaderCell3.Size = New System.Drawing.Size(110, 21)
        cellStyle3.BackColor = System.Drawing.Color.LightSteelBlue
        cellStyle3.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.HeaderCell3.Style = cellStyle3
        Me.HeaderCell3.TabIndex = 2
        '
        'HeaderCell4
        '
        Me.HeaderCell4.Location = New System.Drawing.Point(330, 0)
        Me.HeaderCell4.Name = "HeaderCell4"
        Me.HeaderCell4.Size = New System.Drawing.Size(110, 21)
        cellStyle4.BackColor = System.Drawing.Color.LightSteelBlue
        cellStyle4.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.HeaderCell4.Style = cellStyle4
        Me.HeaderCell4.TabIndex = 3
        '
        'HeaderCell5
        '
        Me.HeaderCell5.Location = New System.Drawing.Point(440, 0)
        Me.HeaderCell5.Name = "HeaderCell5"
        Me.HeaderCell5.Size = New System.Drawing.Size(110, 21)
        cellStyle5.BackColor = System.Drawing.Color.LightSteelBlue
        cellStyle5.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.HeaderCell5.Style = cellStyle5
        Me.HeaderCell5.TabIndex = 4
        '
        'HeaderCell6
        '
        Me.HeaderCell6.Location = New System.Drawing.Point(550, 0)
        Me.HeaderCell6.Name = "HeaderCell6"
        Me.HeaderCell6.Size = New System.Drawing.Size(110, 21)
        cellStyle6.BackColor = System.Drawing.Color.LightSteelBlue
        cellStyle6.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.HeaderCell6.Style = cellStyle6
        Me.HeaderCell6.TabIndex = 5
        '
        'HeaderCell7
        '
        Me.HeaderCell7.Location = New System.Drawing.Point(660, 0)
        Me.HeaderCell7.Name = "HeaderCell7"
        Me.HeaderCell7.Size = New System.Drawing.Size(50, 21)
        cellStyle7.BackColor = System.Drawing.Color.LightSteelBlue
        cellStyle7.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.HeaderCell7.Style = cellStyle7
        Me.HeaderCell7.TabIndex = 6
        '
        'Txt_Cell2
        '
        Me.Txt_Cell2.DataField = "Column1"
        Me.Txt_Cell2.Location = New System.Drawing.Point(110, 0)
        Me.Txt_Cell2.Name = "Txt_Cell2"
        Me.Txt_Cell2.Size = New System.Drawing.Size(110, 25)
        Me.Txt_Cell2.TabIndex = 3
        '
        'Txt_Cell3
        '
        Me.Txt_Cell3.DataField = "Column1"
        Me.Txt_Cell3.Location = New System.Drawing.Point(220, 0)
        Me.Txt_Cell3.Name = "Txt_Cell3"
        Me.Txt_Cell3.Size = New System.Drawing.Size(110, 25)
        Me.Txt_Cell3.TabIndex = 4
        '
        'Txt_Cell4
        '
        Me.Txt_Cell4.DataField = "Column1"
        Me.Txt_Cell4.Location = New System.Drawing.Point(330, 0)
        Me.Txt_Cell4.Name = "Txt_Cell4"
        Me.Txt_Cell4.Size = New System.Drawing.Size(110, 25)
        Me.Txt_Cell4.TabIndex = 5
        '
        'Txt_Cell5
        '
        Me.Txt_Cell5.DataField = "Column1"
        Me.Txt_Cell5.Location = New System.Drawing.Point(440, 0)
        Me.Txt_Cell5.Name = "Txt_Cell5"
        Me.Txt_Cell5.Size = New System.Drawing.Size(110, 25)
        Me.Txt_Cell5.TabIndex = 6
        '
        'Txt_Cell6
        '
        Me.Txt_Cell6.DataField = "Column1"
        Me.Txt_Cell6.Location = New System.Drawing.Point(550, 0)
        Me.Txt_Cell6.Name = "Txt_Cell6"
        Me.Txt_Cell6.Size = New System.Drawing.Size(110, 25)
        Me.Txt_Cell6.TabIndex = 7
        '
        'Txt_Cell7
        '
        Me.Txt_Cell7.DataField = "Column1"
        Me.Txt_Cell7.Location = New System.Drawing.Point(660, 0)
        Me.Txt_Cell7.Name = "Txt_Cell7"
        Me.Txt_Cell7.Size = New System.Drawing.Size(50, 25)
        Me.Txt_Cell7.TabIndex = 8
        '
        'Cbo_Cell2
        '
        Me.Cbo_Cell2.DataField = "Column9"
        Me.Cbo_Cell2.DropDownStyle = GrapeCity.Win.MultiRow.MultiRowComboBoxStyle.DropDownList
        Me.Cbo_Cell2.Location = New System.Drawing.Point(110, 0)
        Me.Cbo_Cell2.Name = "Cbo_Cell2"
        Me.Cbo_Cell2.Size = New System.Drawing.Size(110, 25)
        Me.Cbo_Cell2.TabIndex = 9
        '
        'Cbo_Cell3
        '
        Me.Cbo_Cell3.DataField = "Column9"
        Me.Cbo_Cell3.DropDownStyle = GrapeCity.Win.MultiRow.MultiRowComboBoxStyle.DropDownList
        Me.Cbo_Cell3.Location = New System.Drawing.Point(220, 0)
        Me.Cbo_Cell3.Name = "Cbo_Cell3"
        Me.Cbo_Cell3.Size = New System.Drawing.Size(110, 25)
        Me.Cbo_Cell3.TabIndex = 10
        '
        'Cbo_Cell4
        '
        Me.Cbo_Cell4.DataField = "Column9"
        Me.Cbo_Cell4.DropDownStyle = GrapeCity.Win.MultiRow.MultiRowComboBoxStyle.DropDownList
        Me.Cbo_Cell4.Location = New System.Drawing.Point(330, 0)
        Me.Cbo_Cell4.Name = "Cbo_Cell4"
        Me.Cbo_Cell4.Size = New System.Drawing.Size(110, 25)
        Me.Cbo_Cell4.TabIndex = 11
        '
        'Cbo_Cell5
        '
        Me.Cbo_Cell5.DataField = "Column9"
        Me.Cbo_Cell5.DropDownStyle = GrapeCity.Win.MultiRow.MultiRowComboBoxStyle.DropDownList
        Me.Cbo_Cell5.Location = New System.Drawing.Point(440, 0)
        Me.Cbo_Cell5.Name = "Cbo_Cell5"
        Me.Cbo_Cell5.Size = New System.Drawing.Size(110, 25)
        Me.Cbo_Cell5.TabIndex = 12
        '
        'Cbo_Cell6
        '
        Me.Cbo_Cell6.DataField = "Column9"
        Me.Cbo_Cell6.DropDownStyle = GrapeCity.Win.MultiRow.MultiRowComboBoxStyle.DropDownList
        Me.Cbo_Cell6.Location = New System.Drawing.Point(550, 0)
        Me.Cbo_Cell6.Name = "Cbo_Cell6"
        Me.Cbo_Cell6.Size = New System.Drawing.Size(110, 25)
        Me.Cbo_Cell6.TabIndex = 13
        '
        'Template
        '
        Me.ColumnHeaders.AddRange(New GrapeCity.Win.MultiRow.ColumnHeaderSection() {Me.ColumnHeaderSection1})
        Me.Width = 710

    End Sub
    Private ColumnHeaderSection1 As GrapeCity.Win.MultiRow.ColumnHeaderSection
    Friend WithEvents HeaderCell1 As GrapeCity.Win.MultiRow.HeaderCell
    Friend WithEvents Cbo_Cell1 As GrapeCity.Win.MultiRow.ComboBoxCell
    Friend WithEvents Txt_Cell1 As GrapeCity.Win.MultiRow.TextBoxCell
    Friend WithEvents Btn_Cell7 As GrapeCity.Win.MultiRow.ButtonCell
    Friend WithEvents HeaderCell2 As GrapeCity.Win.MultiRow.HeaderCell
    Friend WithEvents HeaderCell3 As GrapeCity.Win.MultiRow.HeaderCell
    Friend WithEvents HeaderCell4 As GrapeCity.Win.MultiRow.HeaderCell
    Friend WithEvents HeaderCell5 As GrapeCity.Win.MultiRow.HeaderCell
    Friend WithEvents HeaderCell6 As GrapeCity.Win.MultiRow.HeaderCell
    Friend WithEvents HeaderCell7 As GrapeCity.Win.MultiRow.HeaderCell
    Friend WithEvents Txt_Cell2 As GrapeCity.Win.MultiRow.TextBoxCell
    Friend WithEvents Txt_Cell3 As GrapeCity.Win.MultiRow.TextBoxCell
    Friend WithEvents Txt_Cell4 As GrapeCity.Win.MultiRow.TextBoxCell
    Friend WithEvents Txt_Cell5 As GrapeCity.Win.MultiRow.TextBoxCell
    Friend WithEvents Txt_Cell6 As GrapeCity.Win.MultiRow.TextBoxCell
    Friend WithEvents Txt_Cell7 As GrapeCity.Win.MultiRow.TextBoxCell
    Friend WithEvents Cbo_Cell2 As GrapeCity.Win.MultiRow.ComboBoxCell
    Friend WithEvents Cbo_Cell3 As GrapeCity.Win.MultiRow.ComboBoxCell
    Friend WithEvents Cbo_Cell4 As GrapeCity.Win.MultiRow.ComboBoxCell
    Friend WithEvents Cbo_Cell5 As GrapeCity.Win.MultiRow.ComboBoxCell
    Friend WithEvents Cbo_Cell6 As GrapeCity.Win.MultiRow.ComboBoxCell

End Class
