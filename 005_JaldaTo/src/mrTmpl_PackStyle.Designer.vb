<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
<Global.System.ComponentModel.ToolboxItem(True)> _
Partial Public Class mrTmpl_PackStyle
    Inherits GrapeCity.Win.MultiRow.Template

    
    Friend WithEvents ColumnHeaderSection1 As GrapeCity.Win.MultiRow.ColumnHeaderSection

    Friend WithEvents HeaderCell1 As GrapeCity.Win.MultiRow.ColumnHeaderCell

    Friend WithEvents Btn_Cell1 As GrapeCity.Win.MultiRow.ButtonCell

    Friend WithEvents Cbo_Cell3 As GrapeCity.Win.MultiRow.ComboBoxCell

    Friend WithEvents Txt_Cell2 As GrapeCity.Win.MultiRow.TextBoxCell

    Friend WithEvents Txt_Cell4 As GrapeCity.Win.MultiRow.TextBoxCell

    Friend WithEvents Txt_Cell5 As GrapeCity.Win.MultiRow.TextBoxCell

    Friend WithEvents Txt_Cell6 As GrapeCity.Win.MultiRow.TextBoxCell

    Friend WithEvents Txt_Cell7 As GrapeCity.Win.MultiRow.TextBoxCell

    Friend WithEvents Txt_Cell8 As GrapeCity.Win.MultiRow.TextBoxCell

    Friend WithEvents Txt_Cell9 As GrapeCity.Win.MultiRow.TextBoxCell

    Friend WithEvents HeaderCell2 As GrapeCity.Win.MultiRow.ColumnHeaderCell

    Friend WithEvents HeaderCell3 As GrapeCity.Win.MultiRow.ColumnHeaderCell

    Friend WithEvents HeaderCell4 As GrapeCity.Win.MultiRow.ColumnHeaderCell

    Friend WithEvents HeaderCell5 As GrapeCity.Win.MultiRow.ColumnHeaderCell

    Friend WithEvents HeaderCell6 As GrapeCity.Win.MultiRow.ColumnHeaderCell

    Friend WithEvents HeaderCell7 As GrapeCity.Win.MultiRow.ColumnHeaderCell

    Friend WithEvents HeaderCell8 As GrapeCity.Win.MultiRow.ColumnHeaderCell

    Friend WithEvents HeaderCell9 As GrapeCity.Win.MultiRow.ColumnHeaderCell

    Public Sub New()
        MyBase.New()

        'この呼び出しはデザイナで必要です。
        InitializeComponent()

        'InitializeComponent() 呼び出しの後で初期化を追加します。

    End Sub
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'デザイナで必要です。
    Private components As System.ComponentModel.IContainer

    'メモ: 以下のプロシージャはデザイナで必要です。
    'デザイナを使用して変更できます。  
    'コード エディタを使って変更しないでください。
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
        Me.ColumnHeaderSection1 = New GrapeCity.Win.MultiRow.ColumnHeaderSection
        Me.HeaderCell1 = New GrapeCity.Win.MultiRow.ColumnHeaderCell
        Me.HeaderCell2 = New GrapeCity.Win.MultiRow.ColumnHeaderCell
        Me.HeaderCell3 = New GrapeCity.Win.MultiRow.ColumnHeaderCell
        Me.HeaderCell4 = New GrapeCity.Win.MultiRow.ColumnHeaderCell
        Me.HeaderCell5 = New GrapeCity.Win.MultiRow.ColumnHeaderCell
        Me.HeaderCell6 = New GrapeCity.Win.MultiRow.ColumnHeaderCell
        Me.HeaderCell7 = New GrapeCity.Win.MultiRow.ColumnHeaderCell
        Me.HeaderCell8 = New GrapeCity.Win.MultiRow.ColumnHeaderCell
        Me.HeaderCell9 = New GrapeCity.Win.MultiRow.ColumnHeaderCell
        Me.Btn_Cell1 = New GrapeCity.Win.MultiRow.ButtonCell
        Me.Cbo_Cell3 = New GrapeCity.Win.MultiRow.ComboBoxCell
        Me.Txt_Cell2 = New GrapeCity.Win.MultiRow.TextBoxCell
        Me.Txt_Cell4 = New GrapeCity.Win.MultiRow.TextBoxCell
        Me.Txt_Cell5 = New GrapeCity.Win.MultiRow.TextBoxCell
        Me.Txt_Cell6 = New GrapeCity.Win.MultiRow.TextBoxCell
        Me.Txt_Cell7 = New GrapeCity.Win.MultiRow.TextBoxCell
        Me.Txt_Cell8 = New GrapeCity.Win.MultiRow.TextBoxCell
        Me.Txt_Cell9 = New GrapeCity.Win.MultiRow.TextBoxCell
        CType(Me.Row, GrapeCity.Win.MultiRow.Section).Cells.Add(Me.Btn_Cell1)
        CType(Me.Row, GrapeCity.Win.MultiRow.Section).Cells.Add(Me.Txt_Cell2)
        CType(Me.Row, GrapeCity.Win.MultiRow.Section).Cells.Add(Me.Cbo_Cell3)
        CType(Me.Row, GrapeCity.Win.MultiRow.Section).Cells.Add(Me.Txt_Cell4)
        CType(Me.Row, GrapeCity.Win.MultiRow.Section).Cells.Add(Me.Txt_Cell5)
        CType(Me.Row, GrapeCity.Win.MultiRow.Section).Cells.Add(Me.Txt_Cell6)
        CType(Me.Row, GrapeCity.Win.MultiRow.Section).Cells.Add(Me.Txt_Cell7)
        CType(Me.Row, GrapeCity.Win.MultiRow.Section).Cells.Add(Me.Txt_Cell8)
        CType(Me.Row, GrapeCity.Win.MultiRow.Section).Cells.Add(Me.Txt_Cell9)
        CellStyle1.SelectionBackColor = System.Drawing.Color.Transparent
        CType(Me.Row, GrapeCity.Win.MultiRow.Section).DefaultCellStyle = CellStyle1
        Me.Row.Height = 21
        CType(Me.ColumnHeaderSection1, GrapeCity.Win.MultiRow.Section).Cells.Add(Me.HeaderCell1)
        CType(Me.ColumnHeaderSection1, GrapeCity.Win.MultiRow.Section).Cells.Add(Me.HeaderCell2)
        CType(Me.ColumnHeaderSection1, GrapeCity.Win.MultiRow.Section).Cells.Add(Me.HeaderCell3)
        CType(Me.ColumnHeaderSection1, GrapeCity.Win.MultiRow.Section).Cells.Add(Me.HeaderCell4)
        CType(Me.ColumnHeaderSection1, GrapeCity.Win.MultiRow.Section).Cells.Add(Me.HeaderCell5)
        CType(Me.ColumnHeaderSection1, GrapeCity.Win.MultiRow.Section).Cells.Add(Me.HeaderCell6)
        CType(Me.ColumnHeaderSection1, GrapeCity.Win.MultiRow.Section).Cells.Add(Me.HeaderCell7)
        CType(Me.ColumnHeaderSection1, GrapeCity.Win.MultiRow.Section).Cells.Add(Me.HeaderCell8)
        CType(Me.ColumnHeaderSection1, GrapeCity.Win.MultiRow.Section).Cells.Add(Me.HeaderCell9)
        CellStyle2.SelectionBackColor = System.Drawing.Color.Transparent
        CType(Me.ColumnHeaderSection1, GrapeCity.Win.MultiRow.Section).DefaultCellStyle = CellStyle2
        CType(Me.ColumnHeaderSection1, GrapeCity.Win.MultiRow.Section).Height = 21
        Me.ColumnHeaderSection1.Name = "ColumnHeaderSection1"
        Me.HeaderCell1.Location = New System.Drawing.Point(0, 0)
        Me.HeaderCell1.Name = "HeaderCell1"
        Me.HeaderCell1.Size = New System.Drawing.Size(60, 21)
        CellStyle3.BackColor = System.Drawing.Color.LightSteelBlue
        Me.HeaderCell1.Style = CellStyle3
        Me.HeaderCell1.TabIndex = 0
        Me.HeaderCell2.Location = New System.Drawing.Point(60, 0)
        Me.HeaderCell2.Name = "HeaderCell2"
        Me.HeaderCell2.Size = New System.Drawing.Size(105, 21)
        CellStyle4.BackColor = System.Drawing.Color.LightSteelBlue
        Me.HeaderCell2.Style = CellStyle4
        Me.HeaderCell2.TabIndex = 1
        Me.HeaderCell3.Location = New System.Drawing.Point(165, 0)
        Me.HeaderCell3.Name = "HeaderCell3"
        Me.HeaderCell3.Size = New System.Drawing.Size(85, 21)
        CellStyle5.BackColor = System.Drawing.Color.LightSteelBlue
        Me.HeaderCell3.Style = CellStyle5
        Me.HeaderCell3.TabIndex = 2
        Me.HeaderCell4.Location = New System.Drawing.Point(250, 0)
        Me.HeaderCell4.Name = "HeaderCell4"
        Me.HeaderCell4.Size = New System.Drawing.Size(65, 21)
        CellStyle6.BackColor = System.Drawing.Color.LightSteelBlue
        Me.HeaderCell4.Style = CellStyle6
        Me.HeaderCell4.TabIndex = 3
        Me.HeaderCell5.Location = New System.Drawing.Point(315, 0)
        Me.HeaderCell5.Name = "HeaderCell5"
        Me.HeaderCell5.Size = New System.Drawing.Size(65, 21)
        CellStyle7.BackColor = System.Drawing.Color.LightSteelBlue
        Me.HeaderCell5.Style = CellStyle7
        Me.HeaderCell5.TabIndex = 4
        Me.HeaderCell6.Location = New System.Drawing.Point(380, 0)
        Me.HeaderCell6.Name = "HeaderCell6"
        Me.HeaderCell6.Size = New System.Drawing.Size(75, 21)
        CellStyle8.BackColor = System.Drawing.Color.LightSteelBlue
        Me.HeaderCell6.Style = CellStyle8
        Me.HeaderCell6.TabIndex = 5
        Me.HeaderCell7.Location = New System.Drawing.Point(455, 0)
        Me.HeaderCell7.Name = "HeaderCell7"
        Me.HeaderCell7.Size = New System.Drawing.Size(75, 21)
        CellStyle9.BackColor = System.Drawing.Color.LightSteelBlue
        Me.HeaderCell7.Style = CellStyle9
        Me.HeaderCell7.TabIndex = 6
        Me.HeaderCell8.Location = New System.Drawing.Point(530, 0)
        Me.HeaderCell8.Name = "HeaderCell8"
        Me.HeaderCell8.Size = New System.Drawing.Size(75, 21)
        CellStyle10.BackColor = System.Drawing.Color.LightSteelBlue
        Me.HeaderCell8.Style = CellStyle10
        Me.HeaderCell8.TabIndex = 7
        Me.HeaderCell9.Location = New System.Drawing.Point(605, 0)
        Me.HeaderCell9.Name = "HeaderCell9"
        Me.HeaderCell9.Size = New System.Drawing.Size(105, 21)
        CellStyle11.BackColor = System.Drawing.Color.LightSteelBlue
        Me.HeaderCell9.Style = CellStyle11
        Me.HeaderCell9.TabIndex = 8
        Me.Btn_Cell1.Location = New System.Drawing.Point(0, 0)
        Me.Btn_Cell1.Name = "Btn_Cell1"
        Me.Btn_Cell1.Size = New System.Drawing.Size(60, 21)
        CellStyle12.BackColor = System.Drawing.SystemColors.Control
        CellStyle12.DisabledForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        CellStyle12.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        CellStyle12.ForeColor = System.Drawing.Color.Black
        CellStyle12.ImeMode = System.Windows.Forms.ImeMode.Off
        CellStyle12.PatternColor = System.Drawing.Color.Cyan
        CellStyle12.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        CellStyle12.SelectionForeColor = System.Drawing.SystemColors.ActiveCaptionText
        CellStyle12.TextAlign = GrapeCity.Win.MultiRow.MultiRowContentAlignment.MiddleCenter
        Me.Btn_Cell1.Style = CellStyle12
        Me.Btn_Cell1.TabIndex = 0
        Me.Btn_Cell1.Value = "削除"
        Me.Cbo_Cell3.DataField = "Column3"
        Me.Cbo_Cell3.Location = New System.Drawing.Point(165, 0)
        Me.Cbo_Cell3.Name = "Cbo_Cell3"
        Me.Cbo_Cell3.Size = New System.Drawing.Size(85, 21)
        Me.Cbo_Cell3.TabIndex = 1
        Me.Txt_Cell2.DataField = "Column2"
        Me.Txt_Cell2.Location = New System.Drawing.Point(60, 0)
        Me.Txt_Cell2.Name = "Txt_Cell2"
        Me.Txt_Cell2.Size = New System.Drawing.Size(105, 21)
        CellStyle13.Format = "C2"
        CellStyle13.UseCompatibleTextRendering = GrapeCity.Win.MultiRow.MultiRowTriState.True
        Me.Txt_Cell2.Style = CellStyle13
        Me.Txt_Cell2.TabIndex = 2
        Me.Txt_Cell4.DataField = "Column4"
        Me.Txt_Cell4.Location = New System.Drawing.Point(250, 0)
        Me.Txt_Cell4.Name = "Txt_Cell4"
        Me.Txt_Cell4.Size = New System.Drawing.Size(65, 21)
        CellStyle14.Format = "C2"
        CellStyle14.UseCompatibleTextRendering = GrapeCity.Win.MultiRow.MultiRowTriState.True
        Me.Txt_Cell4.Style = CellStyle14
        Me.Txt_Cell4.TabIndex = 3
        Me.Txt_Cell5.DataField = "Column5"
        Me.Txt_Cell5.Location = New System.Drawing.Point(315, 0)
        Me.Txt_Cell5.Name = "Txt_Cell5"
        Me.Txt_Cell5.Size = New System.Drawing.Size(65, 21)
        CellStyle15.Format = "C2"
        CellStyle15.UseCompatibleTextRendering = GrapeCity.Win.MultiRow.MultiRowTriState.True
        Me.Txt_Cell5.Style = CellStyle15
        Me.Txt_Cell5.TabIndex = 4
        Me.Txt_Cell6.DataField = "Column6"
        Me.Txt_Cell6.Location = New System.Drawing.Point(380, 0)
        Me.Txt_Cell6.Name = "Txt_Cell6"
        Me.Txt_Cell6.Size = New System.Drawing.Size(75, 21)
        CellStyle16.Format = "C2"
        CellStyle16.UseCompatibleTextRendering = GrapeCity.Win.MultiRow.MultiRowTriState.True
        Me.Txt_Cell6.Style = CellStyle16
        Me.Txt_Cell6.TabIndex = 5
        Me.Txt_Cell7.DataField = "Column7"
        Me.Txt_Cell7.Location = New System.Drawing.Point(455, 0)
        Me.Txt_Cell7.Name = "Txt_Cell7"
        Me.Txt_Cell7.Size = New System.Drawing.Size(75, 21)
        CellStyle17.Format = "C2"
        CellStyle17.UseCompatibleTextRendering = GrapeCity.Win.MultiRow.MultiRowTriState.True
        Me.Txt_Cell7.Style = CellStyle17
        Me.Txt_Cell7.TabIndex = 6
        Me.Txt_Cell8.DataField = "Column8"
        Me.Txt_Cell8.Location = New System.Drawing.Point(530, 0)
        Me.Txt_Cell8.Name = "Txt_Cell8"
        Me.Txt_Cell8.Size = New System.Drawing.Size(75, 21)
        CellStyle18.Format = "C2"
        CellStyle18.UseCompatibleTextRendering = GrapeCity.Win.MultiRow.MultiRowTriState.True
        Me.Txt_Cell8.Style = CellStyle18
        Me.Txt_Cell8.TabIndex = 7
        Me.Txt_Cell9.DataField = "Column9"
        Me.Txt_Cell9.Location = New System.Drawing.Point(605, 0)
        Me.Txt_Cell9.Name = "Txt_Cell9"
        Me.Txt_Cell9.Size = New System.Drawing.Size(105, 21)
        CellStyle19.Format = "C2"
        CellStyle19.UseCompatibleTextRendering = GrapeCity.Win.MultiRow.MultiRowTriState.True
        Me.Txt_Cell9.Style = CellStyle19
        Me.Txt_Cell9.TabIndex = 8
        Me.ColumnHeaders.AddRange(New GrapeCity.Win.MultiRow.ColumnHeaderSection() {Me.ColumnHeaderSection1})
        Me.Width = 710

    End Sub

End Class
