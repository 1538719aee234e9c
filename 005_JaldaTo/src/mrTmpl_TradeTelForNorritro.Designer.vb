<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class mrTmpl_TradeTelForNorritro
    Inherits GrapeCity.Win.MultiRow.Template

    'Control は dispose をオーバーライドし、コンポーネント一覧をクリーンアップします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Windows フォーム デザイナーで必要です。
    Private components As System.ComponentModel.IContainer

    'メモ: 以下のプロシージャは Windows フォーム デザイナーで必要です。Windows フォーム デザイナーを使用して修正できます。  
    'コード エディターを使って修正しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
    Dim cellStyle8 As GrapeCity.Win.MultiRow.CellStyle = New GrapeCity.Win.MultiRow.CellStyle()
    Dim cellStyle9 As GrapeCity.Win.MultiRow.CellStyle = New GrapeCity.Win.MultiRow.CellStyle()
    Dim cellStyle10 As GrapeCity.Win.MultiRow.CellStyle = New GrapeCity.Win.MultiRow.CellStyle()
    Dim cellStyle11 As GrapeCity.Win.MultiRow.CellStyle = New GrapeCity.Win.MultiRow.CellStyle()
    Dim cellStyle12 As GrapeCity.Win.MultiRow.CellStyle = New GrapeCity.Win.MultiRow.CellStyle()
    Dim cellStyle13 As GrapeCity.Win.MultiRow.CellStyle = New GrapeCity.Win.MultiRow.CellStyle()
    Dim cellStyle14 As GrapeCity.Win.MultiRow.CellStyle = New GrapeCity.Win.MultiRow.CellStyle()
    Dim cellStyle15 As GrapeCity.Win.MultiRow.CellStyle = New GrapeCity.Win.MultiRow.CellStyle()
    Dim cellStyle16 As GrapeCity.Win.MultiRow.CellStyle = New GrapeCity.Win.MultiRow.CellStyle()
    Dim cellStyle17 As GrapeCity.Win.MultiRow.CellStyle = New GrapeCity.Win.MultiRow.CellStyle()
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
    Me.Txt_Cell3 = New GrapeCity.Win.MultiRow.TextBoxCell()
    Me.Cbo_Cell2 = New GrapeCity.Win.MultiRow.ComboBoxCell()
    Me.Btn_Cell10 = New GrapeCity.Win.MultiRow.ButtonCell()
    Me.Txt_Cell1 = New GrapeCity.Win.MultiRow.TextBoxCell()
    Me.Txt_Cell4 = New GrapeCity.Win.MultiRow.TextBoxCell()
    Me.Txt_Cell5 = New GrapeCity.Win.MultiRow.TextBoxCell()
    Me.Txt_Cell6 = New GrapeCity.Win.MultiRow.TextBoxCell()
    Me.Txt_Cell7 = New GrapeCity.Win.MultiRow.TextBoxCell()
    Me.Txt_Cell8 = New GrapeCity.Win.MultiRow.TextBoxCell()
    Me.Txt_Cell9 = New GrapeCity.Win.MultiRow.TextBoxCell()
    Me.Row.Cells.Add(Me.Txt_Cell3)
    Me.Row.Cells.Add(Me.Cbo_Cell2)
    Me.Row.Cells.Add(Me.Btn_Cell10)
    Me.Row.Cells.Add(Me.Txt_Cell1)
    Me.Row.Cells.Add(Me.Txt_Cell4)
    Me.Row.Cells.Add(Me.Txt_Cell5)
    Me.Row.Cells.Add(Me.Txt_Cell6)
    Me.Row.Cells.Add(Me.Txt_Cell7)
    Me.Row.Cells.Add(Me.Txt_Cell8)
    Me.Row.Cells.Add(Me.Txt_Cell9)
    Me.Row.Height = 30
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
    Me.ColumnHeaderSection1.Height = 30
    Me.ColumnHeaderSection1.Name = "ColumnHeaderSection1"
    '
    'HeaderCell1
    '
    Me.HeaderCell1.Location = New System.Drawing.Point(0, 0)
    Me.HeaderCell1.Name = "HeaderCell1"
    Me.HeaderCell1.Size = New System.Drawing.Size(30, 30)
    cellStyle8.BackColor = System.Drawing.Color.LightSteelBlue
    cellStyle8.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
    Me.HeaderCell1.Style = cellStyle8
    Me.HeaderCell1.TabIndex = 0
    '
    'HeaderCell2
    '
    Me.HeaderCell2.Location = New System.Drawing.Point(30, 0)
    Me.HeaderCell2.Name = "HeaderCell2"
    Me.HeaderCell2.Size = New System.Drawing.Size(100, 30)
    cellStyle9.BackColor = System.Drawing.Color.LightSteelBlue
    cellStyle9.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
    Me.HeaderCell2.Style = cellStyle9
    Me.HeaderCell2.TabIndex = 1
    '
    'HeaderCell3
    '
    Me.HeaderCell3.Location = New System.Drawing.Point(130, 0)
    Me.HeaderCell3.Name = "HeaderCell3"
    Me.HeaderCell3.Size = New System.Drawing.Size(100, 30)
    cellStyle10.BackColor = System.Drawing.Color.LightSteelBlue
    cellStyle10.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
    Me.HeaderCell3.Style = cellStyle10
    Me.HeaderCell3.TabIndex = 2
    '
    'HeaderCell4
    '
    Me.HeaderCell4.Location = New System.Drawing.Point(230, 0)
    Me.HeaderCell4.Name = "HeaderCell4"
    Me.HeaderCell4.Size = New System.Drawing.Size(270, 30)
    cellStyle11.BackColor = System.Drawing.Color.LightSteelBlue
    cellStyle11.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
    Me.HeaderCell4.Style = cellStyle11
    Me.HeaderCell4.TabIndex = 3
    '
    'HeaderCell5
    '
    Me.HeaderCell5.Location = New System.Drawing.Point(500, 0)
    Me.HeaderCell5.Name = "HeaderCell5"
    Me.HeaderCell5.Size = New System.Drawing.Size(70, 30)
    cellStyle12.BackColor = System.Drawing.Color.LightSteelBlue
    cellStyle12.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
    Me.HeaderCell5.Style = cellStyle12
    Me.HeaderCell5.TabIndex = 4
    '
    'HeaderCell6
    '
    Me.HeaderCell6.Location = New System.Drawing.Point(570, 0)
    Me.HeaderCell6.Name = "HeaderCell6"
    Me.HeaderCell6.Size = New System.Drawing.Size(70, 30)
    cellStyle13.BackColor = System.Drawing.Color.LightSteelBlue
    cellStyle13.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
    Me.HeaderCell6.Style = cellStyle13
    Me.HeaderCell6.TabIndex = 5
    '
    'HeaderCell7
    '
    Me.HeaderCell7.Location = New System.Drawing.Point(640, 0)
    Me.HeaderCell7.Name = "HeaderCell7"
    Me.HeaderCell7.Size = New System.Drawing.Size(70, 30)
    cellStyle14.BackColor = System.Drawing.Color.LightSteelBlue
    cellStyle14.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
    Me.HeaderCell7.Style = cellStyle14
    Me.HeaderCell7.TabIndex = 6
    '
    'HeaderCell8
    '
    Me.HeaderCell8.Location = New System.Drawing.Point(710, 0)
    Me.HeaderCell8.Name = "HeaderCell8"
    Me.HeaderCell8.Size = New System.Drawing.Size(70, 30)
    cellStyle15.BackColor = System.Drawing.Color.LightSteelBlue
    cellStyle15.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
    Me.HeaderCell8.Style = cellStyle15
    Me.HeaderCell8.TabIndex = 7
    '
    'HeaderCell9
    '
    Me.HeaderCell9.Location = New System.Drawing.Point(780, 0)
    Me.HeaderCell9.Name = "HeaderCell9"
    Me.HeaderCell9.Size = New System.Drawing.Size(70, 30)
    cellStyle16.BackColor = System.Drawing.Color.LightSteelBlue
    cellStyle16.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
    Me.HeaderCell9.Style = cellStyle16
    Me.HeaderCell9.TabIndex = 8
    '
    'HeaderCell10
    '
    Me.HeaderCell10.Location = New System.Drawing.Point(850, 0)
    Me.HeaderCell10.Name = "HeaderCell10"
    Me.HeaderCell10.Size = New System.Drawing.Size(50, 30)
    cellStyle17.BackColor = System.Drawing.Color.LightSteelBlue
    cellStyle17.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
    Me.HeaderCell10.Style = cellStyle17
    Me.HeaderCell10.TabIndex = 9
    '
    'Txt_Cell3
    '
    Me.Txt_Cell3.DataField = "Column3"
    Me.Txt_Cell3.Location = New System.Drawing.Point(130, 0)
    Me.Txt_Cell3.Name = "Txt_Cell3"
    Me.Txt_Cell3.Size = New System.Drawing.Size(100, 30)
    Me.Txt_Cell3.TabIndex = 2
    '
    'Cbo_Cell2
    '
    Me.Cbo_Cell2.DataField = "Column2"
    Me.Cbo_Cell2.DropDownStyle = GrapeCity.Win.MultiRow.MultiRowComboBoxStyle.DropDown
    Me.Cbo_Cell2.Location = New System.Drawing.Point(30, 0)
    Me.Cbo_Cell2.Name = "Cbo_Cell2"
    Me.Cbo_Cell2.Size = New System.Drawing.Size(100, 30)
    Me.Cbo_Cell2.TabIndex = 1
    '
    'Btn_Cell10
    '
    Me.Btn_Cell10.DataField = "Column10"
    Me.Btn_Cell10.Location = New System.Drawing.Point(850, 0)
    Me.Btn_Cell10.Name = "Btn_Cell10"
    Me.Btn_Cell10.Size = New System.Drawing.Size(50, 30)
    Me.Btn_Cell10.TabIndex = 11
    '
    'Txt_Cell1
    '
    Me.Txt_Cell1.DataField = "Column1"
    Me.Txt_Cell1.Location = New System.Drawing.Point(0, 0)
    Me.Txt_Cell1.Name = "Txt_Cell1"
    Me.Txt_Cell1.Size = New System.Drawing.Size(30, 30)
    Me.Txt_Cell1.TabIndex = 0
    '
    'Txt_Cell4
    '
    Me.Txt_Cell4.DataField = "Column4"
    Me.Txt_Cell4.Location = New System.Drawing.Point(230, 0)
    Me.Txt_Cell4.Name = "Txt_Cell4"
    Me.Txt_Cell4.Size = New System.Drawing.Size(270, 30)
    Me.Txt_Cell4.TabIndex = 3
    '
    'Txt_Cell5
    '
    Me.Txt_Cell5.DataField = "Column5"
    Me.Txt_Cell5.Location = New System.Drawing.Point(500, 0)
    Me.Txt_Cell5.Name = "Txt_Cell5"
    Me.Txt_Cell5.Size = New System.Drawing.Size(71, 30)
    Me.Txt_Cell5.TabIndex = 4
    '
    'Txt_Cell6
    '
    Me.Txt_Cell6.DataField = "Column6"
    Me.Txt_Cell6.Location = New System.Drawing.Point(570, 0)
    Me.Txt_Cell6.Name = "Txt_Cell6"
    Me.Txt_Cell6.Size = New System.Drawing.Size(70, 30)
    Me.Txt_Cell6.TabIndex = 5
    '
    'Txt_Cell7
    '
    Me.Txt_Cell7.DataField = "Column7"
    Me.Txt_Cell7.Location = New System.Drawing.Point(640, 0)
    Me.Txt_Cell7.Name = "Txt_Cell7"
    Me.Txt_Cell7.Size = New System.Drawing.Size(70, 30)
    Me.Txt_Cell7.TabIndex = 6
    '
    'Txt_Cell8
    '
    Me.Txt_Cell8.DataField = "Column8"
    Me.Txt_Cell8.Location = New System.Drawing.Point(710, 0)
    Me.Txt_Cell8.Name = "Txt_Cell8"
    Me.Txt_Cell8.Size = New System.Drawing.Size(70, 30)
    Me.Txt_Cell8.TabIndex = 7
    '
    'Txt_Cell9
    '
    Me.Txt_Cell9.DataField = "Column9"
    Me.Txt_Cell9.Location = New System.Drawing.Point(780, 0)
    Me.Txt_Cell9.Name = "Txt_Cell9"
    Me.Txt_Cell9.Size = New System.Drawing.Size(70, 30)
    Me.Txt_Cell9.TabIndex = 8
    '
    'mrTmpl_TradeTelForNorritro
    '
    Me.ColumnHeaders.AddRange(New GrapeCity.Win.MultiRow.ColumnHeaderSection() {Me.ColumnHeaderSection1})
    Me.Width = 900

End Sub
    Private ColumnHeaderSection1 As GrapeCity.Win.MultiRow.ColumnHeaderSection
    Friend WithEvents HeaderCell1 As GrapeCity.Win.MultiRow.HeaderCell
    Friend WithEvents Txt_Cell3 As GrapeCity.Win.MultiRow.TextBoxCell
    Friend WithEvents Cbo_Cell2 As GrapeCity.Win.MultiRow.ComboBoxCell
    Friend WithEvents Btn_Cell10 As GrapeCity.Win.MultiRow.ButtonCell
    Friend WithEvents Txt_Cell1 As GrapeCity.Win.MultiRow.TextBoxCell
    Friend WithEvents HeaderCell2 As GrapeCity.Win.MultiRow.HeaderCell
    Friend WithEvents Txt_Cell4 As GrapeCity.Win.MultiRow.TextBoxCell
    Friend WithEvents HeaderCell3 As GrapeCity.Win.MultiRow.HeaderCell
    Friend WithEvents HeaderCell4 As GrapeCity.Win.MultiRow.HeaderCell
    Friend WithEvents Txt_Cell5 As GrapeCity.Win.MultiRow.TextBoxCell
    Friend WithEvents Txt_Cell6 As GrapeCity.Win.MultiRow.TextBoxCell
    Friend WithEvents Txt_Cell7 As GrapeCity.Win.MultiRow.TextBoxCell
    Friend WithEvents Txt_Cell8 As GrapeCity.Win.MultiRow.TextBoxCell
    Friend WithEvents Txt_Cell9 As GrapeCity.Win.MultiRow.TextBoxCell
    Friend WithEvents HeaderCell5 As GrapeCity.Win.MultiRow.HeaderCell
    Friend WithEvents HeaderCell6 As GrapeCity.Win.MultiRow.HeaderCell
    Friend WithEvents HeaderCell7 As GrapeCity.Win.MultiRow.HeaderCell
    Friend WithEvents HeaderCell8 As GrapeCity.Win.MultiRow.HeaderCell
    Friend WithEvents HeaderCell9 As GrapeCity.Win.MultiRow.HeaderCell
    Friend WithEvents HeaderCell10 As GrapeCity.Win.MultiRow.HeaderCell
End Class
