Imports System.Drawing.Printing

Namespace IT2PrintCtl
    ''' <summary>帳票ごとの印刷設定画面（プリンタと部数）。設定は帳票の設定XML（clsGeneralXml）に 帳票ID/PRINTER, 帳票ID/COPIES で保存する</summary>
    Public Class ClsPrintSub
        Inherits Form

        ''' <summary>
        ''' DropDownList allows only listed names; a saved printer that is not installed is added to
        ''' the list below so it can still be selected.
        ''' </summary>
        Private ReadOnly cboPrinter As New ComboBox With {.DropDownStyle = ComboBoxStyle.DropDownList, .Location = New Point(90, 16), .Size = New Size(250, 20)}
        Private ReadOnly numCopies As New NumericUpDown With {.Minimum = 1, .Maximum = 99, .Location = New Point(90, 48), .Size = New Size(60, 20)}
        ''' <summary>
        ''' PrinterName and Copies are filled only when the form closes; the caller reads them after
        ''' ShowDialog.
        ''' </summary>
        Public PrinterName As String
        Public Copies As Integer

        Public Sub New(ByVal title As String, ByVal paraPrinter As String, ByVal paraCopies As Integer)
            Text = title & " 印刷設定"
            FormBorderStyle = FormBorderStyle.FixedDialog
            MaximizeBox = False : MinimizeBox = False
            StartPosition = FormStartPosition.CenterParent
            ClientSize = New Size(360, 120)
            For Each p As String In PrinterSettings.InstalledPrinters
                cboPrinter.Items.Add(p)
            Next
            If paraPrinter <> String.Empty AndAlso Not cboPrinter.Items.Contains(paraPrinter) Then cboPrinter.Items.Add(paraPrinter)
            If paraPrinter <> String.Empty Then
                cboPrinter.SelectedItem = paraPrinter
            ElseIf cboPrinter.Items.Count > 0 Then
                cboPrinter.SelectedItem = New PrinterSettings().PrinterName
                If cboPrinter.SelectedIndex < 0 Then cboPrinter.SelectedIndex = 0
            End If
            ' Clamped to the control's 1–99 range before assignment, so a stored 0 becomes 1 and
            ' 150 becomes 99.
            numCopies.Value = Math.Max(1, Math.Min(99, paraCopies))
            Dim ok As New Button With {.Text = "OK", .DialogResult = DialogResult.OK, .Location = New Point(184, 84), .Size = New Size(75, 26)}
            Dim cancel As New Button With {.Text = "キャンセル", .DialogResult = DialogResult.Cancel, .Location = New Point(265, 84), .Size = New Size(75, 26)}
            Controls.AddRange(New Control() {New Label With {.Text = "プリンタ", .Location = New Point(16, 19), .AutoSize = True}, cboPrinter,
                                             New Label With {.Text = "部数", .Location = New Point(16, 51), .AutoSize = True}, numCopies, ok, cancel})
            AcceptButton = ok : CancelButton = cancel
        End Sub

        ''' <summary>
        ''' Values are copied on every close, Cancel included; the caller decides by DialogResult
        ''' whether to use them. With no selection PrinterName is empty.
        ''' </summary>
        Protected Overrides Sub OnFormClosing(ByVal e As FormClosingEventArgs)
            PrinterName = If(cboPrinter.SelectedItem, "").ToString
            Copies = CInt(numCopies.Value)
            MyBase.OnFormClosing(e)
        End Sub
    End Class
End Namespace
