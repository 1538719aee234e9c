<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
<System.ComponentModel.ToolboxItem(True)> _
Partial Public Class mrTmpl_StoreInfo
    Inherits GrapeCity.Win.MultiRow.Template

    'コンポーネント一覧をクリーンアップするために dispose をオーバーライドします。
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
        Me.Cbo_Cell2 = New GrapeCity.Win.MultiRow.ComboBoxCell()
        Me.Txt_Cell1 = New GrapeCity.Win.MultiRow.TextBoxCell()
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
        Me.Btn_Cell11 = New GrapeCity.Win.MultiRow.ButtonCell()
        Me.Cbo_Cell3 = New GrapeCity.Win.MultiRow.ComboBoxCell()
        Me.Cbo_Cell4 = New GrapeCity.Win.MultiRow.ComboBoxCell()
        Me.Cbo_Cell5 = New GrapeCity.Win.MultiRow.ComboBoxCell()
        Me.Cbo_Cell6 = New GrapeCity.Win.MultiRow.ComboBoxCell()
        Me.Cbo_Cell7 = New GrapeCity.Win.MultiRow.ComboBoxCell()
        Me.Cbo_Cell8 = New GrapeCity.Win.MultiRow.ComboBoxCell()
        Me.Cbo_Cell9 = New GrapeCity.Win.MultiRow.ComboBoxCell()
        Me.Cbo_Cell10 = New GrapeCity.Win.MultiRow.ComboBoxCell()
        '
        'Row
        '
        Me.Row.Cells.Add(Me.Txt_Cell2)
        Me.Row.Cells.Add(Me.Cbo_Cell2)
        Me.Row.Cells.Add(Me.Txt_Cell1)
        Me.Row.Cells.Add(Me.Txt_Cell3)
        Me.Row.Cells.Add(Me.Txt_Cell4)
        Me.Row.Cells.Add(Me.Txt_Cell5)
        Me.Row.Cells.Add(Me.Txt_Cell6)
        Me.Row.Cells.Add(Me.Txt_Cell7)
        Me.Row.Cells.Add(Me.Txt_Cell8)
        Me.Row.Cells.Add(Me.Txt_Cell9)
        Me.Row.Cells.Add(Me.Txt_Cell10)
        Me.Row.Cells.Add(Me.Txt_Cell11)
        Me.Row.Cells.Add(Me.Btn_Cell11)
        Me.Row.Cells.Add(Me.Cbo_Cell3)
        Me.Row.Cells.Add(Me.Cbo_Cell4)
        Me.Row.Cells.Add(Me.Cbo_Cell5)
        Me.Row.Cells.Add(Me.Cbo_Cell6)
        Me.Row.Cells.Add(Me.Cbo_Cell7)
        Me.Row.Cells.Add(Me.Cbo_Cell8)
        Me.Row.Cells.Add(Me.Cbo_Cell9)
        Me.Row.Cells.Add(Me.Cbo_Cell10)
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
        Me.ColumnHeaderSection1.Cells.Add(Me.HeaderCell8)
        Me.ColumnHeaderSection1.Cells.Add(Me.HeaderCell9)
        Me.ColumnHeaderSection1.Cells.Add(Me.HeaderCell10)
        Me.ColumnHeaderSection1.Cells.Add(Me.HeaderCell11)
        Me.ColumnHeaderSection1.Height = 21
        Me.ColumnHeaderSection1.Name = "ColumnHeaderSection1"
        '
        'HeaderCell1
        '
        Me.HeaderCell1.Location = New System.Drawing.Point(0, 0)
        Me.HeaderCell1.Name = "HeaderCell1"
        Me.HeaderCell1.Size = New System.Drawing.Size(35, 21)
        CellStyle1.BackColor = System.Drawing.Color.LightSteelBlue
        CellStyle1.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.HeaderCell1.Style = CellStyle1
        Me.HeaderCell1.TabIndex = 0
        '
        'HeaderCell2
        '
        Me.HeaderCell2.Location = New System.Drawing.Point(35, 0)
        Me.HeaderCell2.Name = "HeaderCell2"
        Me.HeaderCell2.Size = New System.Drawing.Size(100, 21)
        CellStyle2.BackColor = System.Drawing.Color.LightSteelBlue
        CellStyle2.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.HeaderCell2.Style = CellStyle2
        Me.HeaderCell2.TabIndex = 1
        '
        'HeaderCell3
        '
        Me.HeaderCell3.Location = New System.Drawing.Point(135, 0)
        Me.HeaderCell3.Name = "HeaderCell3"
        Me.HeaderCell3.Size = New System.Drawing.Size(100, 21)
        CellStyle3.BackColor = System.Drawing.Color.LightSteelBlue
        CellStyle3.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.HeaderCell3.Style = CellStyle3
        Me.HeaderCell3.TabIndex = 2
        '
        'HeaderCell4
        '
        Me.HeaderCell4.Location = New System.Drawing.Point(235, 0)
        Me.HeaderCell4.Name = "HeaderCell4"
        Me.HeaderCell4.Size = New System.Drawing.Size(100, 21)
        CellStyle4.BackColor = System.Drawing.Color.LightSteelBlue
        CellStyle4.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.HeaderCell4.Style = CellStyle4
        Me.HeaderCell4.TabIndex = 3
        '
        'HeaderCell5
        '
        Me.HeaderCell5.Location = New System.Drawing.Point(335, 0)
        Me.HeaderCell5.Name = "HeaderCell5"
        Me.HeaderCell5.Size = New System.Drawing.Size(100, 21)
        CellStyle5.BackColor = System.Drawing.Color.LightSteelBlue
        CellStyle5.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.HeaderCell5.Style = CellStyle5
        Me.HeaderCell5.TabIndex = 4
        '
        'HeaderCell6
        '
        Me.HeaderCell6.Location = New System.Drawing.Point(435, 0)
        Me.HeaderCell6.Name = "HeaderCell6"
        Me.HeaderCell6.Size = New System.Drawing.Size(100, 21)
        CellStyle6.BackColor = System.Drawing.Color.LightSteelBlue
        CellStyle6.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.HeaderCell6.Style = CellStyle6
        Me.HeaderCell6.TabIndex = 5
        '
        'HeaderCell7
        '
        Me.HeaderCell7.Location = New System.Drawing.Point(535, 0)
        Me.HeaderCell7.Name = "HeaderCell7"
        Me.HeaderCell7.Size = New System.Drawing.Size(100, 21)
        CellStyle7.BackColor = System.Drawing.Color.LightSteelBlue
        CellStyle7.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.HeaderCell7.Style = CellStyle7
        Me.HeaderCell7.TabIndex = 6
        '
        'HeaderCell8
        '
        Me.HeaderCell8.Location = New System.Drawing.Point(635, 0)
        Me.HeaderCell8.Name = "HeaderCell8"
        Me.HeaderCell8.Size = New System.Drawing.Size(100, 21)
        CellStyle8.BackColor = System.Drawing.Color.LightSteelBlue
        CellStyle8.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.HeaderCell8.Style = CellStyle8
        Me.HeaderCell8.TabIndex = 7
        '
        'HeaderCell9
        '
        Me.HeaderCell9.Location = New System.Drawing.Point(735, 0)
        Me.HeaderCell9.Name = "HeaderCell9"
        Me.HeaderCell9.Size = New System.Drawing.Size(100, 21)
        CellStyle9.BackColor = System.Drawing.Color.LightSteelBlue
        CellStyle9.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.HeaderCell9.Style = CellStyle9
        Me.HeaderCell9.TabIndex = 8
        '
        'HeaderCell10
        '
        Me.HeaderCell10.Location = New System.Drawing.Point(835, 0)
        Me.HeaderCell10.Name = "HeaderCell10"
        Me.HeaderCell10.Size = New System.Drawing.Size(100, 21)
        CellStyle10.BackColor = System.Drawing.Color.LightSteelBlue
        CellStyle10.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.HeaderCell10.Style = CellStyle10
        Me.HeaderCell10.TabIndex = 9
        '
        'HeaderCell11
        '
        Me.HeaderCell11.Location = New System.Drawing.Point(935, 0)
        Me.HeaderCell11.Name = "HeaderCell11"
        Me.HeaderCell11.Size = New System.Drawing.Size(40, 21)
        CellStyle11.BackColor = System.Drawing.Color.LightSteelBlue
        CellStyle11.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.HeaderCell11.Style = CellStyle11
        Me.HeaderCell11.TabIndex = 10
        '
        'Cbo_Cell2
        '
        Me.Cbo_Cell2.DataField = "Column9"
        Me.Cbo_Cell2.DropDownStyle = GrapeCity.Win.MultiRow.MultiRowComboBoxStyle.DropDownList
        Me.Cbo_Cell2.Location = New System.Drawing.Point(35, 0)
        Me.Cbo_Cell2.Name = "Cbo_Cell2"
        Me.Cbo_Cell2.Size = New System.Drawing.Size(100, 25)
        Me.Cbo_Cell2.TabIndex = 0
        '
        'Txt_Cell1
        '
        Me.Txt_Cell1.DataField = "Column1"
        Me.Txt_Cell1.Location = New System.Drawing.Point(0, 0)
        Me.Txt_Cell1.Name = "Txt_Cell1"
        Me.Txt_Cell1.Size = New System.Drawing.Size(35, 25)
        Me.Txt_Cell1.TabIndex = 1
        '
        'Txt_Cell2
        '
        Me.Txt_Cell2.DataField = "Column1"
        Me.Txt_Cell2.Location = New System.Drawing.Point(35, 0)
        Me.Txt_Cell2.Name = "Txt_Cell2"
        Me.Txt_Cell2.Size = New System.Drawing.Size(100, 25)
        Me.Txt_Cell2.TabIndex = 2
        '
        'Txt_Cell3
        '
        Me.Txt_Cell3.DataField = "Column1"
        Me.Txt_Cell3.Location = New System.Drawing.Point(135, 0)
        Me.Txt_Cell3.Name = "Txt_Cell3"
        Me.Txt_Cell3.Size = New System.Drawing.Size(100, 25)
        Me.Txt_Cell3.TabIndex = 3
        '
        'Txt_Cell4
        '
        Me.Txt_Cell4.DataField = "Column1"
        Me.Txt_Cell4.Location = New System.Drawing.Point(235, 0)
        Me.Txt_Cell4.Name = "Txt_Cell4"
        Me.Txt_Cell4.Size = New System.Drawing.Size(100, 25)
        Me.Txt_Cell4.TabIndex = 4
        '
        'Txt_Cell5
        '
        Me.Txt_Cell5.DataField = "Column1"
        Me.Txt_Cell5.Location = New System.Drawing.Point(335, 0)
        Me.Txt_Cell5.Name = "Txt_Cell5"
        Me.Txt_Cell5.Size = New System.Drawing.Size(100, 25)
        Me.Txt_Cell5.TabIndex = 5
        '
        'Txt_Cell6
        '
        Me.Txt_Cell6.DataField = "Column1"
        Me.Txt_Cell6.Location = New System.Drawing.Point(435, 0)
        Me.Txt_Cell6.Name = "Txt_Cell6"
        Me.Txt_Cell6.Size = New System.Drawing.Size(100, 25)
        Me.Txt_Cell6.TabIndex = 6
        '
        'Txt_Cell7
        '
        Me.Txt_Cell7.DataField = "Column1"
        Me.Txt_Cell7.Location = New System.Drawing.Point(535, 0)
        Me.Txt_Cell7.Name = "Txt_Cell7"
        Me.Txt_Cell7.Size = New System.Drawing.Size(100, 25)
        Me.Txt_Cell7.TabIndex = 7
        '
        'Txt_Cell8
        '
        Me.Txt_Cell8.DataField = "Column1"
        Me.Txt_Cell8.Location = New System.Drawing.Point(635, 0)
        Me.Txt_Cell8.Name = "Txt_Cell8"
        Me.Txt_Cell8.Size = New System.Drawing.Size(100, 25)
        Me.Txt_Cell8.TabIndex = 8
        '
        'Txt_Cell9
        '
        Me.Txt_Cell9.DataField = "Column1"
        Me.Txt_Cell9.Location = New System.Drawing.Point(735, 0)
        Me.Txt_Cell9.Name = "Txt_Cell9"
        Me.Txt_Cell9.Size = New System.Drawing.Size(100, 25)
        Me.Txt_Cell9.TabIndex = 9
        '
        'Txt_Cell10
        '
        Me.Txt_Cell10.DataField = "Column1"
        Me.Txt_Cell10.Location = New System.Drawing.Point(835, 0)
        Me.Txt_Cell10.Name = "Txt_Cell10"
        Me.Txt_Cell10.Size = New System.Drawing.Size(100, 25)
        Me.Txt_Cell10.TabIndex = 10
        '
        'Txt_Cell11
        '
        Me.Txt_Cell11.DataField = "Column1"
        Me.Txt_Cell11.Location = New System.Drawing.Point(935, 0)
        Me.Txt_Cell11.Name = "Txt_Cell11"
        Me.Txt_Cell11.Size = New System.Drawing.Size(40, 25)
        Me.Txt_Cell11.TabIndex = 11
        '
        'Btn_Cell11
        '
        Me.Btn_Cell11.DataField = "Column20"
        Me.Btn_Cell11.Location = New System.Drawing.Point(935, 0)
        Me.Btn_Cell11.Name = "Btn_Cell11"
        Me.Btn_Cell11.Size = New System.Drawing.Size(40, 25)
        Me.Btn_Cell11.TabIndex = 12
        '
        'Cbo_Cell3
        '
        Me.Cbo_Cell3.DataField = "Column9"
        Me.Cbo_Cell3.DropDownStyle = GrapeCity.Win.MultiRow.MultiRowComboBoxStyle.DropDownList
        Me.Cbo_Cell3.Location = New System.Drawing.Point(135, 0)
        Me.Cbo_Cell3.Name = "Cbo_Cell3"
        Me.Cbo_Cell3.Size = New System.Drawing.Size(100, 25)
        Me.Cbo_Cell3.TabIndex = 13
        '
        'Cbo_Cell4
        '
        Me.Cbo_Cell4.DataField = "Column9"
        Me.Cbo_Cell4.DropDownStyle = GrapeCity.Win.MultiRow.MultiRowComboBoxStyle.DropDownList
        Me.Cbo_Cell4.Location = New System.Drawing.Point(235, 0)
        Me.Cbo_Cell4.Name = "Cbo_Cell4"
        Me.Cbo_Cell4.Size = New System.Drawing.Size(100, 25)
        Me.Cbo_Cell4.TabIndex = 14
        '
        'Cbo_Cell5
        '
        Me.Cbo_Cell5.DataField = "Column9"
        Me.Cbo_Cell5.DropDownStyle = GrapeCity.Win.MultiRow.MultiRowComboBoxStyle.DropDownList
        Me.Cbo_Cell5.Location = New System.Drawing.Point(335, 0)
        Me.Cbo_Cell5.Name = "Cbo_Cell5"
        Me.Cbo_Cell5.Size = New System.Drawing.Size(100, 25)
        Me.Cbo_Cell5.TabIndex = 15
        '
        'Cbo_Cell6
        '
        Me.Cbo_Cell6.DataField = "Column9"
        Me.Cbo_Cell6.DropDownStyle = GrapeCity.Win.MultiRow.MultiRowComboBoxStyle.DropDownList
        Me.Cbo_Cell6.Location = New System.Drawing.Point(435, 0)
        Me.Cbo_Cell6.Name = "Cbo_Cell6"
        Me.Cbo_Cell6.Size = New System.Drawing.Size(100, 25)
        Me.Cbo_Cell6.TabIndex = 16
        '
        'Cbo_Cell7
        '
        Me.Cbo_Cell7.DataField = "Column9"
        Me.Cbo_Cell7.DropDownStyle = GrapeCity.Win.MultiRow.MultiRowComboBoxStyle.DropDownList
        Me.Cbo_Cell7.Location = New System.Drawing.Point(535, 0)
        Me.Cbo_Cell7.Name = "Cbo_Cell7"
        Me.Cbo_Cell7.Size = New System.Drawing.Size(100, 25)
        Me.Cbo_Cell7.TabIndex = 17
        '
        'Cbo_Cell8
        '
        Me.Cbo_Cell8.DataField = "Column9"
        Me.Cbo_Cell8.DropDownStyle = GrapeCity.Win.MultiRow.MultiRowComboBoxStyle.DropDownList
        Me.Cbo_Cell8.Location = New System.Drawing.Point(635, 0)
        Me.Cbo_Cell8.Name = "Cbo_Cell8"
        Me.Cbo_Cell8.Size = New System.Drawing.Size(100, 25)
        Me.Cbo_Cell8.TabIndex = 18
        '
        'Cbo_Cell9
        '
        Me.Cbo_Cell9.DataField = "Column9"
        Me.Cbo_Cell9.DropDownStyle = GrapeCity.Win.MultiRow.MultiRowComboBoxStyle.DropDownList
        Me.Cbo_Cell9.Location = New System.Drawing.Point(735, 0)
        Me.Cbo_Cell9.Name = "Cbo_Cell9"
        Me.Cbo_Cell9.Size = New System.Drawing.Size(100, 25)
        Me.Cbo_Cell9.TabIndex = 19
        '
        'Cbo_Cell10
        '
        Me.Cbo_Cell10.DataField = "Column9"
        Me.Cbo_Cell10.DropDownStyle = GrapeCity.Win.MultiRow.MultiRowComboBoxStyle.DropDownList
        Me.Cbo_Cell10.Location = New System.Drawing.Point(835, 0)
        Me.Cbo_Cell10.Name = "Cbo_Cell10"
        Me.Cbo_Cell10.Size = New System.Drawing.Size(100, 25)
        Me.Cbo_Cell10.TabIndex = 20
        '
        'mrTmpl_StoreInfo
        '
        Me.ColumnHeaders.AddRange(New GrapeCity.Win.MultiRow.ColumnHeaderSection() {Me.ColumnHeaderSection1})
        Me.Width = 975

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
    Friend WithEvents Cbo_Cell2 As GrapeCity.Win.MultiRow.ComboBoxCell
    Friend WithEvents Txt_Cell1 As GrapeCity.Win.MultiRow.TextBoxCell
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
    Friend WithEvents Btn_Cell11 As GrapeCity.Win.MultiRow.ButtonCell
    Friend WithEvents Cbo_Cell3 As GrapeCity.Win.MultiRow.ComboBoxCell
    Friend WithEvents Cbo_Cell4 As GrapeCity.Win.MultiRow.ComboBoxCell
    Friend WithEvents Cbo_Cell5 As GrapeCity.Win.MultiRow.ComboBoxCell
    Friend WithEvents Cbo_Cell6 As GrapeCity.Win.MultiRow.ComboBoxCell
    Friend WithEvents Cbo_Cell7 As GrapeCity.Win.MultiRow.ComboBoxCell
    Friend WithEvents Cbo_Cell8 As GrapeCity.Win.MultiRow.ComboBoxCell
    Friend WithEvents Cbo_Cell9 As GrapeCity.Win.MultiRow.ComboBoxCell
    Friend WithEvents Cbo_Cell10 As GrapeCity.Win.MultiRow.ComboBoxCell

End Class
