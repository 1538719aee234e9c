Imports GrapeCity.Win.MultiRow

''' <summary>
''' The template is 372 wide: three 100-wide currency text cells plus a 72-wide button. Each header
''' cell uses the same x position and width as the row cell below it.
''' </summary>
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
<System.ComponentModel.ToolboxItem(True)> _
Public Class mrTmpl_HojinList
    Inherits GrapeCity.Win.MultiRow.Template

    ''' <summary>
    ''' Builds every cell, style and the header section through InitializeComponent, so the Friend
    ''' cell fields are Nothing until that call returns.
    ''' </summary>
    Public Sub New()

        ' この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()

        ' InitializeComponent() 呼び出しの後で初期化処理を追加します。

    End Sub

    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' components stays Nothing until the designer adds a component. It is released only on
        ' explicit disposal, not from a finalizer.
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        ' The base template is disposed whether or not disposal is explicit, and only after the
        ' components container has been released.
        MyBase.Dispose(disposing)
    End Sub

    'コンポーネント デザイナで必要です。
    Private components As System.ComponentModel.IContainer

    'メモ: 以下のプロシージャはコンポーネント デザイナで必要です。
    'コンポーネント デザイナを使用して変更できます。  
    'コード エディタを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim CellStyle4 As GrapeCity.Win.MultiRow.CellStyle = New GrapeCity.Win.MultiRow.CellStyle()
        Dim CellStyle14 As GrapeCity.Win.MultiRow.CellStyle = New GrapeCity.Win.MultiRow.CellStyle()
        Dim CellStyle5 As GrapeCity.Win.MultiRow.CellStyle = New GrapeCity.Win.MultiRow.CellStyle()
        Dim CellStyle8 As GrapeCity.Win.MultiRow.CellStyle = New GrapeCity.Win.MultiRow.CellStyle()
        Dim CellStyle13 As GrapeCity.Win.MultiRow.CellStyle = New GrapeCity.Win.MultiRow.CellStyle()
        Dim CellStyle15 As GrapeCity.Win.MultiRow.CellStyle = New GrapeCity.Win.MultiRow.CellStyle()
        Dim CellStyle21 As GrapeCity.Win.MultiRow.CellStyle = New GrapeCity.Win.MultiRow.CellStyle()
        Dim CellStyle22 As GrapeCity.Win.MultiRow.CellStyle = New GrapeCity.Win.MultiRow.CellStyle()
        Dim CellStyle23 As GrapeCity.Win.MultiRow.CellStyle = New GrapeCity.Win.MultiRow.CellStyle()
        Me.ColumnHeaderSection1 = New GrapeCity.Win.MultiRow.ColumnHeaderSection()
        Me.HeaderCell1 = New GrapeCity.Win.MultiRow.HeaderCell()
        Me.HeaderCell2 = New GrapeCity.Win.MultiRow.HeaderCell()
        Me.HeaderCell3 = New GrapeCity.Win.MultiRow.HeaderCell()
        Me.HeaderCell4 = New GrapeCity.Win.MultiRow.HeaderCell()
        Me.Txt_Cell1 = New GrapeCity.Win.MultiRow.TextBoxCell()
        Me.Txt_Cell2 = New GrapeCity.Win.MultiRow.TextBoxCell()
        Me.Txt_Cell3 = New GrapeCity.Win.MultiRow.TextBoxCell()
        Me.Btn_Cell4 = New GrapeCity.Win.MultiRow.ButtonCell()
        Me.Row.Cells.Add(Me.Txt_Cell1)
        Me.Row.Cells.Add(Me.Txt_Cell2)
        Me.Row.Cells.Add(Me.Txt_Cell3)
        Me.Row.Cells.Add(Me.Btn_Cell4)
        CellStyle4.SelectionBackColor = System.Drawing.Color.Transparent
        Me.Row.DefaultCellStyle = CellStyle4
        Me.Row.Height = 21
        Me.ColumnHeaderSection1.Cells.Add(Me.HeaderCell1)
        Me.ColumnHeaderSection1.Cells.Add(Me.HeaderCell2)
        Me.ColumnHeaderSection1.Cells.Add(Me.HeaderCell3)
        Me.ColumnHeaderSection1.Cells.Add(Me.HeaderCell4)
        CellStyle14.SelectionBackColor = System.Drawing.Color.Transparent
        Me.ColumnHeaderSection1.DefaultCellStyle = CellStyle14
        Me.ColumnHeaderSection1.Height = 21
        Me.ColumnHeaderSection1.Name = "ColumnHeaderSection1"
        Me.HeaderCell1.Location = New System.Drawing.Point(0, 0)
        Me.HeaderCell1.Name = "HeaderCell1"
        Me.HeaderCell1.Size = New System.Drawing.Size(100, 21)
        CellStyle5.BackColor = System.Drawing.Color.LightSteelBlue
        Me.HeaderCell1.Style = CellStyle5
        Me.HeaderCell1.TabIndex = 0
        Me.HeaderCell2.Location = New System.Drawing.Point(100, 0)
        Me.HeaderCell2.Name = "HeaderCell2"
        Me.HeaderCell2.Size = New System.Drawing.Size(100, 21)
        CellStyle8.BackColor = System.Drawing.Color.LightSteelBlue
        Me.HeaderCell2.Style = CellStyle8
        Me.HeaderCell2.TabIndex = 1
        Me.HeaderCell3.Location = New System.Drawing.Point(200, 0)
        Me.HeaderCell3.Name = "HeaderCell3"
        Me.HeaderCell3.Size = New System.Drawing.Size(100, 21)
        CellStyle13.BackColor = System.Drawing.Color.LightSteelBlue
        Me.HeaderCell3.Style = CellStyle13
        Me.HeaderCell3.TabIndex = 2
        Me.HeaderCell4.Location = New System.Drawing.Point(300, 0)
        Me.HeaderCell4.Name = "HeaderCell4"
        Me.HeaderCell4.Size = New System.Drawing.Size(72, 21)
        CellStyle15.BackColor = System.Drawing.Color.LightSteelBlue
        Me.HeaderCell4.Style = CellStyle15
        Me.HeaderCell4.TabIndex = 3
        Me.Txt_Cell1.DataField = "Column1"
        Me.Txt_Cell1.Location = New System.Drawing.Point(0, 0)
        Me.Txt_Cell1.Name = "Txt_Cell1"
        Me.Txt_Cell1.Size = New System.Drawing.Size(100, 21)
        CellStyle21.Format = "C2"
        CellStyle21.UseCompatibleTextRendering = GrapeCity.Win.MultiRow.MultiRowTriState.[True]
        Me.Txt_Cell1.Style = CellStyle21
        Me.Txt_Cell1.TabIndex = 1
        Me.Txt_Cell2.DataField = "Column2"
        Me.Txt_Cell2.Location = New System.Drawing.Point(100, 0)
        Me.Txt_Cell2.Name = "Txt_Cell2"
        Me.Txt_Cell2.Size = New System.Drawing.Size(100, 21)
        CellStyle22.Format = "C2"
        CellStyle22.UseCompatibleTextRendering = GrapeCity.Win.MultiRow.MultiRowTriState.[True]
        Me.Txt_Cell2.Style = CellStyle22
        Me.Txt_Cell2.TabIndex = 2
        Me.Txt_Cell3.DataField = "Column3"
        Me.Txt_Cell3.Location = New System.Drawing.Point(200, 0)
        Me.Txt_Cell3.Name = "Txt_Cell3"
        Me.Txt_Cell3.Size = New System.Drawing.Size(100, 21)
        CellStyle23.Format = "C2"
        CellStyle23.UseCompatibleTextRendering = GrapeCity.Win.MultiRow.MultiRowTriState.[True]
        Me.Txt_Cell3.Style = CellStyle23
        Me.Txt_Cell3.TabIndex = 3
        Me.Btn_Cell4.Location = New System.Drawing.Point(300, 0)
        Me.Btn_Cell4.Name = "Btn_Cell4"
        Me.Btn_Cell4.Size = New System.Drawing.Size(72, 21)
        Me.Btn_Cell4.TabIndex = 4
        Me.ColumnHeaders.AddRange(New GrapeCity.Win.MultiRow.ColumnHeaderSection() {Me.ColumnHeaderSection1})
        Me.Width = 372

    End Sub

    Private ColumnHeaderSection1 As GrapeCity.Win.MultiRow.ColumnHeaderSection
    ''' <summary>
    ''' Txt_Cell1 to Txt_Cell3 bind by DataField to Column1, Column2 and Column3 and display values
    ''' with the C2 format: currency, two decimals, in the current culture.
    ''' </summary>
    Friend WithEvents Txt_Cell1 As GrapeCity.Win.MultiRow.TextBoxCell
    Friend WithEvents Txt_Cell2 As GrapeCity.Win.MultiRow.TextBoxCell
    Friend WithEvents Txt_Cell3 As GrapeCity.Win.MultiRow.TextBoxCell
    Friend WithEvents HeaderCell1 As GrapeCity.Win.MultiRow.HeaderCell
    ''' <summary>
    ''' Btn_Cell4 has no DataField, so it shows no bound value; WithEvents lets a form attach
    ''' handlers with Handles.
    ''' </summary>
    Friend WithEvents Btn_Cell4 As GrapeCity.Win.MultiRow.ButtonCell
    Friend WithEvents HeaderCell2 As GrapeCity.Win.MultiRow.HeaderCell
    Friend WithEvents HeaderCell3 As GrapeCity.Win.MultiRow.HeaderCell
    Friend WithEvents HeaderCell4 As GrapeCity.Win.MultiRow.HeaderCell
End Class
